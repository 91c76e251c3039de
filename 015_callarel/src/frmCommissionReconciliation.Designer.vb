Partial Class frmCommissionReconciliation
    Inherits frmBase

    Friend WithEvents btnExpectedPaid As System.Windows.Forms.Button
    Friend WithEvents dtpStatementDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSetUnderPaid As System.Windows.Forms.Button
    Friend WithEvents btnRegisterUnrecognised As System.Windows.Forms.Button
    Friend WithEvents btnFullyPaid As System.Windows.Forms.Button
    Friend WithEvents btnEnterPayments As System.Windows.Forms.Button
    Friend WithEvents txtStatementRef As System.Windows.Forms.TextBox
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents lnkSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents chkOutStanding As System.Windows.Forms.CheckBox
    Friend WithEvents chkView As System.Windows.Forms.CheckBox
    Friend WithEvents lblFilterPeriod As System.Windows.Forms.Label
    Friend WithEvents btnSearchStatement As System.Windows.Forms.Button
    Friend WithEvents btnNewStatement As System.Windows.Forms.Button
    Friend WithEvents ttpReconciliation As Calritro.View.Common.ToolTip
    Friend WithEvents lblout As System.Windows.Forms.Label
    Friend WithEvents lblde As System.Windows.Forms.Label
    Friend WithEvents lblpaid As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lbltot As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ctxtDiscrepancy As callarel.CurrencyTextBox
    Friend WithEvents ctxtOutstanding As callarel.CurrencyTextBox
    Friend WithEvents ctxtTotal As callarel.CurrencyTextBox
    Friend WithEvents ctxtPaid2 As callarel.CurrencyTextBox
    Friend WithEvents ctxtExpected As callarel.CurrencyTextBox
    Friend WithEvents ctxtPaid1 As callarel.CurrencyTextBox
    Friend WithEvents ilDisconnectIcon As System.Windows.Forms.ImageList
    Friend WithEvents btnClawBack As System.Windows.Forms.Button
    Friend WithEvents dgConnection As System.Windows.Forms.DataGridView
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnConnectionView As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkEnableStatement As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btnSearchCommStatement As System.Windows.Forms.Button
    Friend WithEvents dtpCSStatementDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnNewCSStatement As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtCSStatementRef As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtCSNote As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label

End Class
