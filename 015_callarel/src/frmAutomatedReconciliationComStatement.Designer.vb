Partial Class frmAutomatedReconciliationComStatement
    Inherits callarel.frmBase

    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpMainPeriodEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNotPaid As System.Windows.Forms.TextBox
    Friend WithEvents lblNotPaidCount As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtFullyPaid As System.Windows.Forms.TextBox
    Friend WithEvents lblFullyPaidCount As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents dtpCutOffDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtDiscrepancy As System.Windows.Forms.TextBox
    Friend WithEvents txtCommissionPaid As System.Windows.Forms.TextBox
    Friend WithEvents txtCommissionDue As System.Windows.Forms.TextBox
    Friend WithEvents txtAdvancePaid As System.Windows.Forms.TextBox
    Friend WithEvents lblAdvancePaidCount As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblCommissionPaid As System.Windows.Forms.Label
    Friend WithEvents lblDiscrepancy As System.Windows.Forms.Label
    Friend WithEvents lblCommissionDue As System.Windows.Forms.Label
    Friend WithEvents btnDispute As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblDiscrepancyCount As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblTotCount As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblUnrecognise As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblCommissionPaidForThePeriod As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents chkbusiness As System.Windows.Forms.RadioButton
    Friend WithEvents chkConsumer As System.Windows.Forms.RadioButton
    Friend WithEvents chkAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cmbElementType As System.Windows.Forms.ComboBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
End Class
