Partial Class frmConnectionView
    Inherits callarel.frmBase

    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlComponentsInGrid As System.Windows.Forms.Panel
    Friend WithEvents pnlComponents As System.Windows.Forms.Panel
    Friend WithEvents pnlCusAndCon As System.Windows.Forms.Panel
    Friend WithEvents pnlCustomer As System.Windows.Forms.Panel
    Friend WithEvents pnlConnection As System.Windows.Forms.Panel
    Friend WithEvents pnlGP As System.Windows.Forms.Panel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblConnectionStatus As System.Windows.Forms.Label
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblSalesPerson As System.Windows.Forms.Label
    Friend WithEvents llblInvoice As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents llblSaleOrder As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents llblCustomer As System.Windows.Forms.LinkLabel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCreditCheckRef As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDisconnectionDate As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDuration As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtConnectionDate As System.Windows.Forms.TextBox
    Friend WithEvents lblRenewalDate As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSite As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSalesPerson As System.Windows.Forms.TextBox
    Friend WithEvents llblSIMSerial As System.Windows.Forms.LinkLabel
    Friend WithEvents llblIMEI As System.Windows.Forms.LinkLabel
    Friend WithEvents txtHandset As System.Windows.Forms.TextBox
    Friend WithEvents txtSIM As System.Windows.Forms.TextBox
    Friend WithEvents txtTariff As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblEquipmentPrice As System.Windows.Forms.Label
    Friend WithEvents lblEquipmentPriceProtection As System.Windows.Forms.Label
    Friend WithEvents lblEquipmentCost As System.Windows.Forms.Label
    Friend WithEvents lblCommissionPaid As System.Windows.Forms.Label
    Friend WithEvents lblCommissionExpected As System.Windows.Forms.Label
    Friend WithEvents lblDisputeStatus As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblEquipmentTotal As System.Windows.Forms.Label
    Friend WithEvents lblCommissionTotal As System.Windows.Forms.Label
    Friend WithEvents lblGPTotal As System.Windows.Forms.Label
    Protected Friend WithEvents btnProofPreview As System.Windows.Forms.Button
    Protected Friend WithEvents btnChangeTariff As System.Windows.Forms.Button
    Protected Friend WithEvents btnModifyConnection As System.Windows.Forms.Button
    Friend WithEvents txtRenewalDate As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
