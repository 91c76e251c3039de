Partial Class frmPriceBookSetUp
    Inherits Calritro.View.Common.frmBase

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Protected Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnNavigateNext As System.Windows.Forms.Button
    Friend WithEvents btnNavigatePrevious As System.Windows.Forms.Button
    Protected Friend WithEvents tsNew As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsNewBlank As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsNewCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlTopSeperator As System.Windows.Forms.Panel
    Friend WithEvents lblSeperator As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Protected Friend WithEvents btnSave As System.Windows.Forms.Button
    Protected Friend WithEvents btnCommissionMatrix As System.Windows.Forms.Button
    Protected Friend WithEvents btnProductCommission As System.Windows.Forms.Button
    Protected Friend WithEvents btnPublish As System.Windows.Forms.Button
    Protected Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents pnlBottomSeperator As System.Windows.Forms.Panel
    Friend WithEvents lblBottomSeperator As System.Windows.Forms.Label
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboNetwork As System.Windows.Forms.ComboBox
    Friend WithEvents cboPriceBookCategory As System.Windows.Forms.ComboBox
    Friend WithEvents txtPriceBookName As System.Windows.Forms.TextBox
    Friend WithEvents dtpEffectiveDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents grpWithinResults As System.Windows.Forms.GroupBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblOnlyActive As System.Windows.Forms.Label
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents pnlCenter As System.Windows.Forms.Panel
    Friend WithEvents chkPrepay As System.Windows.Forms.CheckBox
    Friend WithEvents chkMigrate As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpgrade As System.Windows.Forms.CheckBox
    Friend WithEvents chkNew As System.Windows.Forms.CheckBox
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents lblProductDepartment As System.Windows.Forms.Label
    Friend WithEvents cboProductDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents cboConnectionType As System.Windows.Forms.ComboBox
    Friend WithEvents lblConnectionType As System.Windows.Forms.Label
    Friend WithEvents btnWithinResult As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblSavePublishConfirmation As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents llAdvance As System.Windows.Forms.LinkLabel
    Protected Friend WithEvents btnAddRemoveProducts As System.Windows.Forms.Button
    Friend WithEvents llCollapseAll As System.Windows.Forms.LinkLabel
    Friend WithEvents llExpandAll As System.Windows.Forms.LinkLabel
    Friend WithEvents grpSetValues As System.Windows.Forms.GroupBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboCommRetentionRuleApply As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
