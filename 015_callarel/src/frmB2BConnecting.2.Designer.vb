Partial Class frmB2BConnecting
    Inherits frmBase

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboNetworks As System.Windows.Forms.ComboBox
    Friend WithEvents dtpConnectionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents chkPendingConnection As System.Windows.Forms.CheckBox
    Friend WithEvents btnCustomer As System.Windows.Forms.Button
    Friend WithEvents txtCustomer As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents btnNote As System.Windows.Forms.Button
    Friend WithEvents txtSaleOrderRef As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents tvMap As System.Windows.Forms.TreeView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmsNodeActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiTobeConnected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNotToBeConnected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiEditUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiEditPacNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imlActionImages As System.Windows.Forms.ImageList
    Friend WithEvents tsmiEditPhoneNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChangeHandset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChangeSimCard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dtpRenewalDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents label As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents tsmiHeaderToConnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHeaderDonotConnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHeaderUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHeaderPac As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHeaderPhoneNO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHeaderHandset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHeaderSim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAgreementReference As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUpgradeReference As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHeaderAgreementReference As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHeaderUpgradeReference As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents pnlSelectOptions As System.Windows.Forms.Panel
    Friend WithEvents lnkSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Protected Friend WithEvents tsExport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsExportSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsExportAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Protected Friend WithEvents tsConnect As System.Windows.Forms.ToolStripSplitButton
End Class
