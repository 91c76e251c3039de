<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuickLinkSetup
    Inherits Calritro.View.Common.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblQuickLinkType = New System.Windows.Forms.Label()
        Me.cmbQuickLinkType = New System.Windows.Forms.ComboBox()
        Me.dgvQuickLinks = New System.Windows.Forms.DataGridView()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colShortcutKey = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFunctionKey = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colObjectID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnIcon = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvQuickLinks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblQuickLinkType
        '
        Me.lblQuickLinkType.AutoSize = True
        Me.lblQuickLinkType.Location = New System.Drawing.Point(12, 15)
        Me.lblQuickLinkType.Name = "lblQuickLinkType"
        Me.lblQuickLinkType.Text = "Quick Link Type"
        '
        'cmbQuickLinkType
        '
        Me.cmbQuickLinkType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQuickLinkType.Location = New System.Drawing.Point(110, 12)
        Me.cmbQuickLinkType.Name = "cmbQuickLinkType"
        Me.cmbQuickLinkType.Size = New System.Drawing.Size(240, 21)
        Me.cmbQuickLinkType.TabIndex = 0
        '
        'dgvQuickLinks
        '
        Me.dgvQuickLinks.AllowUserToAddRows = False
        Me.dgvQuickLinks.AllowUserToDeleteRows = False
        Me.dgvQuickLinks.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colName, Me.colShortcutKey, Me.colFunctionKey, Me.colObjectID})
        Me.dgvQuickLinks.Location = New System.Drawing.Point(12, 42)
        Me.dgvQuickLinks.Name = "dgvQuickLinks"
        Me.dgvQuickLinks.RowHeadersVisible = False
        Me.dgvQuickLinks.Size = New System.Drawing.Size(520, 260)
        Me.dgvQuickLinks.TabIndex = 1
        '
        'colName
        '
        Me.colName.DataPropertyName = "QuicklinkName"
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.Width = 200
        '
        'colShortcutKey
        '
        Me.colShortcutKey.DataPropertyName = "QuicklinkShortcutKey"
        Me.colShortcutKey.HeaderText = "Shortcut Key"
        Me.colShortcutKey.Name = "colShortcutKey"
        Me.colShortcutKey.Width = 100
        '
        'colFunctionKey
        '
        Me.colFunctionKey.DataPropertyName = "FunctionKey"
        Me.colFunctionKey.HeaderText = "Function Key"
        Me.colFunctionKey.Name = "colFunctionKey"
        Me.colFunctionKey.Width = 100
        '
        'colObjectID
        '
        Me.colObjectID.DataPropertyName = "ObjectID"
        Me.colObjectID.HeaderText = "Object ID"
        Me.colObjectID.Name = "colObjectID"
        Me.colObjectID.Width = 90
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(12, 310)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 25)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add"
        '
        'btnIcon
        '
        Me.btnIcon.Location = New System.Drawing.Point(93, 310)
        Me.btnIcon.Name = "btnIcon"
        Me.btnIcon.Size = New System.Drawing.Size(75, 25)
        Me.btnIcon.TabIndex = 3
        Me.btnIcon.Text = "Icon"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(376, 310)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(457, 310)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'frmQuickLinkSetup
        '
        Me.ClientSize = New System.Drawing.Size(544, 344)
        Me.Controls.Add(Me.lblQuickLinkType)
        Me.Controls.Add(Me.cmbQuickLinkType)
        Me.Controls.Add(Me.dgvQuickLinks)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnIcon)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmQuickLinkSetup"
        Me.Text = "Quick Link Setup"
        CType(Me.dgvQuickLinks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblQuickLinkType As System.Windows.Forms.Label
    Friend WithEvents cmbQuickLinkType As System.Windows.Forms.ComboBox
    Friend WithEvents dgvQuickLinks As System.Windows.Forms.DataGridView
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colShortcutKey As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFunctionKey As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colObjectID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnIcon As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
