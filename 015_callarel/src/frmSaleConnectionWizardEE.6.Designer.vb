Partial Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase

    Friend WithEvents lblExistingMobile As System.Windows.Forms.Label
    Public WithEvents chkExistingCustomerf As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblUpgradeType As System.Windows.Forms.Label
    Friend WithEvents txtCreditCheckResult As System.Windows.Forms.TextBox
    Friend WithEvents cmbUpgradeType As System.Windows.Forms.ComboBox

    Public WithEvents chkSharer As System.Windows.Forms.CheckBox

    Friend WithEvents gbExistingAccountInfo As System.Windows.Forms.GroupBox
    Friend WithEvents btnRecheck As System.Windows.Forms.Button
    Friend WithEvents pnlMultipleAddress As System.Windows.Forms.Panel
    Friend WithEvents gbMultipleAddress As System.Windows.Forms.GroupBox
    Friend WithEvents btnMultipleAddress As System.Windows.Forms.Button
    Friend WithEvents cmbMultipleAddress As System.Windows.Forms.ComboBox
    Friend WithEvents lblMultipleAddress As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents pnlDepositRequiredFromNetwork As System.Windows.Forms.Label
    Friend WithEvents txtAccountInfo As System.Windows.Forms.TextBox
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlExistingCustomerToNetwork As System.Windows.Forms.Panel
    Friend WithEvents pnlExistingMobile As System.Windows.Forms.Panel
    Friend WithEvents pnlUpgradeType As System.Windows.Forms.Panel
    Friend WithEvents lblMandUpgradeType As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlZShar As System.Windows.Forms.Panel
    Friend WithEvents pnlOwnsCreditCard As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lblMRC As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblValExistingPhone As System.Windows.Forms.Label
    Friend WithEvents lblValNewPhone As System.Windows.Forms.Label
    Friend WithEvents tmrCreditCheck As System.Windows.Forms.Timer
    Friend WithEvents pnlProductInformation As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lblValProductInformation As System.Windows.Forms.Label
    Friend WithEvents cboProductInformation As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCreditCheckValidityPeriodMessage As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents lblLines As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfLines As System.Windows.Forms.Label
    Friend WithEvents lblPreviousNetwork As System.Windows.Forms.Label
    Friend WithEvents lblDPreviousNetwork As System.Windows.Forms.Label
    Friend WithEvents pnlScan As System.Windows.Forms.Panel
    Friend WithEvents pnlScanProduct As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSacnProductCode As System.Windows.Forms.TextBox
    Friend WithEvents pnlScanSerialNo As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtScanSerial As System.Windows.Forms.TextBox
    Friend WithEvents pnlAddInsurance As System.Windows.Forms.Panel
    Friend WithEvents cmbPhoneSearch As System.Windows.Forms.ComboBox
    Friend WithEvents btnPhoneBrowse As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents pnlSIM As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbSIM As System.Windows.Forms.ComboBox
    Friend WithEvents pnlInsurance As System.Windows.Forms.Panel
    Friend WithEvents btnViewInsurance As System.Windows.Forms.Button
    Friend WithEvents cmbInsurance As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents pnlTrackableNumbers As System.Windows.Forms.Panel
    Friend WithEvents btnClearSIM As System.Windows.Forms.Button
    Friend WithEvents txtSelectedSIM As System.Windows.Forms.TextBox

End Class
