Partial Class frmCommissionReconciliationResolve
    Inherits frmBase

    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents ilDisconnectIcon As System.Windows.Forms.ImageList
    Friend WithEvents pnlReconcile As System.Windows.Forms.Panel
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents tsIgnoreClose As System.Windows.Forms.ToolStrip
    Protected Friend WithEvents tssbIgnoreClose As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiIgnoreClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPayExpected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsReviewPaymentDetails As System.Windows.Forms.ToolStrip
    Protected Friend WithEvents tssbReviewPaymentDetails As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiReviewPaymentDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiEnquireWithNetwork As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAwaitingPayment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPaymentAccept As System.Windows.Forms.Button
    Friend WithEvents btnMatchPayment As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnCopytoClipBoard As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlConnections As System.Windows.Forms.Panel
    Friend WithEvents btnConnectionView As System.Windows.Forms.Button
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lblDisputedAmount As System.Windows.Forms.Label
    Friend WithEvents lblde As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lnkSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents dgConnection As System.Windows.Forms.DataGridView
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents chkOnlyUnrecognizedPayments As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAmountAdjust As System.Windows.Forms.Button
    Friend WithEvents btnNoPaymentAdded As System.Windows.Forms.Button
    Friend WithEvents btnEnquireWithNetwok As System.Windows.Forms.Button
    Friend WithEvents btnAwaitingPayment As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents chkView As System.Windows.Forms.CheckBox
    Friend WithEvents lblFilterPeriod As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.Label
    Friend WithEvents dtpPeriodStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbview As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkPeriod As System.Windows.Forms.CheckBox
    Friend WithEvents btnToBegining As System.Windows.Forms.Button
    Friend WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Friend WithEvents cmbServiceProvider As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
