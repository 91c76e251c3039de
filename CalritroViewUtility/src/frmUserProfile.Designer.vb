<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserProfile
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
        Me.lblProfile = New System.Windows.Forms.Label()
        Me.cmbProfile = New System.Windows.Forms.ComboBox()
        Me.lblProfileName = New System.Windows.Forms.Label()
        Me.txtProfileName = New System.Windows.Forms.TextBox()
        Me.lblObjectType = New System.Windows.Forms.Label()
        Me.cmbObjectType = New System.Windows.Forms.ComboBox()
        Me.tcProfile = New System.Windows.Forms.TabControl()
        Me.tpOptions = New System.Windows.Forms.TabPage()
        Me.dgvOptions = New System.Windows.Forms.DataGridView()
        Me.colOption = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tpQuickLinks = New System.Windows.Forms.TabPage()
        Me.chkQuickLinks = New System.Windows.Forms.CheckedListBox()
        Me.tpUsers = New System.Windows.Forms.TabPage()
        Me.dgvUsers = New System.Windows.Forms.DataGridView()
        Me.colUserID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUserName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAddUser = New System.Windows.Forms.Button()
        Me.btnRemoveUser = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.tcProfile.SuspendLayout()
        Me.tpOptions.SuspendLayout()
        Me.tpQuickLinks.SuspendLayout()
        Me.tpUsers.SuspendLayout()
        CType(Me.dgvOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblProfile
        '
        Me.lblProfile.AutoSize = True
        Me.lblProfile.Location = New System.Drawing.Point(12, 15)
        Me.lblProfile.Name = "lblProfile"
        Me.lblProfile.Text = "Profile"
        '
        'cmbProfile
        '
        Me.cmbProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProfile.Location = New System.Drawing.Point(100, 12)
        Me.cmbProfile.Name = "cmbProfile"
        Me.cmbProfile.Size = New System.Drawing.Size(240, 21)
        Me.cmbProfile.TabIndex = 0
        '
        'lblProfileName
        '
        Me.lblProfileName.AutoSize = True
        Me.lblProfileName.Location = New System.Drawing.Point(12, 42)
        Me.lblProfileName.Name = "lblProfileName"
        Me.lblProfileName.Text = "Name"
        '
        'txtProfileName
        '
        Me.txtProfileName.Location = New System.Drawing.Point(100, 39)
        Me.txtProfileName.Name = "txtProfileName"
        Me.txtProfileName.Size = New System.Drawing.Size(240, 20)
        Me.txtProfileName.TabIndex = 1
        '
        'lblObjectType
        '
        Me.lblObjectType.AutoSize = True
        Me.lblObjectType.Location = New System.Drawing.Point(12, 68)
        Me.lblObjectType.Name = "lblObjectType"
        Me.lblObjectType.Text = "Type"
        '
        'cmbObjectType
        '
        Me.cmbObjectType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObjectType.Location = New System.Drawing.Point(100, 65)
        Me.cmbObjectType.Name = "cmbObjectType"
        Me.cmbObjectType.Size = New System.Drawing.Size(240, 21)
        Me.cmbObjectType.TabIndex = 2
        '
        'tcProfile
        '
        Me.tcProfile.Controls.Add(Me.tpOptions)
        Me.tcProfile.Controls.Add(Me.tpQuickLinks)
        Me.tcProfile.Controls.Add(Me.tpUsers)
        Me.tcProfile.Location = New System.Drawing.Point(12, 95)
        Me.tcProfile.Name = "tcProfile"
        Me.tcProfile.SelectedIndex = 0
        Me.tcProfile.Size = New System.Drawing.Size(520, 300)
        Me.tcProfile.TabIndex = 3
        '
        'tpOptions
        '
        Me.tpOptions.Controls.Add(Me.dgvOptions)
        Me.tpOptions.Name = "tpOptions"
        Me.tpOptions.Text = "Settings"
        '
        'dgvOptions
        '
        Me.dgvOptions.AllowUserToAddRows = False
        Me.dgvOptions.AllowUserToDeleteRows = False
        Me.dgvOptions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOption, Me.colValue})
        Me.dgvOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvOptions.Name = "dgvOptions"
        Me.dgvOptions.RowHeadersVisible = False
        Me.dgvOptions.TabIndex = 0
        '
        'colOption
        '
        Me.colOption.HeaderText = "Option"
        Me.colOption.Name = "colOption"
        Me.colOption.ReadOnly = True
        Me.colOption.Width = 150
        '
        'colValue
        '
        Me.colValue.HeaderText = "Value"
        Me.colValue.Name = "colValue"
        Me.colValue.Width = 300
        '
        'tpQuickLinks
        '
        Me.tpQuickLinks.Controls.Add(Me.chkQuickLinks)
        Me.tpQuickLinks.Name = "tpQuickLinks"
        Me.tpQuickLinks.Text = "Quick Links"
        '
        'chkQuickLinks
        '
        Me.chkQuickLinks.CheckOnClick = True
        Me.chkQuickLinks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkQuickLinks.Name = "chkQuickLinks"
        Me.chkQuickLinks.TabIndex = 0
        '
        'tpUsers
        '
        Me.tpUsers.Controls.Add(Me.dgvUsers)
        Me.tpUsers.Controls.Add(Me.btnAddUser)
        Me.tpUsers.Controls.Add(Me.btnRemoveUser)
        Me.tpUsers.Name = "tpUsers"
        Me.tpUsers.Text = "Users"
        '
        'dgvUsers
        '
        Me.dgvUsers.AllowUserToAddRows = False
        Me.dgvUsers.AllowUserToDeleteRows = False
        Me.dgvUsers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colUserID, Me.colUserName})
        Me.dgvUsers.Location = New System.Drawing.Point(6, 6)
        Me.dgvUsers.Name = "dgvUsers"
        Me.dgvUsers.ReadOnly = True
        Me.dgvUsers.RowHeadersVisible = False
        Me.dgvUsers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvUsers.Size = New System.Drawing.Size(500, 226)
        Me.dgvUsers.TabIndex = 0
        '
        'colUserID
        '
        Me.colUserID.HeaderText = "User ID"
        Me.colUserID.Name = "colUserID"
        Me.colUserID.Width = 100
        '
        'colUserName
        '
        Me.colUserName.HeaderText = "Name"
        Me.colUserName.Name = "colUserName"
        Me.colUserName.Width = 350
        '
        'btnAddUser
        '
        Me.btnAddUser.Location = New System.Drawing.Point(350, 238)
        Me.btnAddUser.Name = "btnAddUser"
        Me.btnAddUser.Size = New System.Drawing.Size(75, 25)
        Me.btnAddUser.TabIndex = 1
        Me.btnAddUser.Text = "Add"
        '
        'btnRemoveUser
        '
        Me.btnRemoveUser.Location = New System.Drawing.Point(431, 238)
        Me.btnRemoveUser.Name = "btnRemoveUser"
        Me.btnRemoveUser.Size = New System.Drawing.Size(75, 25)
        Me.btnRemoveUser.TabIndex = 2
        Me.btnRemoveUser.Text = "Remove"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(295, 402)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 25)
        Me.btnNew.TabIndex = 4
        Me.btnNew.Text = "New"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(376, 402)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(457, 402)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'frmUserProfile
        '
        Me.ClientSize = New System.Drawing.Size(544, 436)
        Me.Controls.Add(Me.lblProfile)
        Me.Controls.Add(Me.cmbProfile)
        Me.Controls.Add(Me.lblProfileName)
        Me.Controls.Add(Me.txtProfileName)
        Me.Controls.Add(Me.lblObjectType)
        Me.Controls.Add(Me.cmbObjectType)
        Me.Controls.Add(Me.tcProfile)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmUserProfile"
        Me.Text = "User Profile"
        Me.tcProfile.ResumeLayout(False)
        Me.tpOptions.ResumeLayout(False)
        Me.tpQuickLinks.ResumeLayout(False)
        Me.tpUsers.ResumeLayout(False)
        CType(Me.dgvOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblProfile As System.Windows.Forms.Label
    Friend WithEvents cmbProfile As System.Windows.Forms.ComboBox
    Friend WithEvents lblProfileName As System.Windows.Forms.Label
    Friend WithEvents txtProfileName As System.Windows.Forms.TextBox
    Friend WithEvents lblObjectType As System.Windows.Forms.Label
    Friend WithEvents cmbObjectType As System.Windows.Forms.ComboBox
    Friend WithEvents tcProfile As System.Windows.Forms.TabControl
    Friend WithEvents tpOptions As System.Windows.Forms.TabPage
    Friend WithEvents dgvOptions As System.Windows.Forms.DataGridView
    Friend WithEvents colOption As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tpQuickLinks As System.Windows.Forms.TabPage
    Friend WithEvents chkQuickLinks As System.Windows.Forms.CheckedListBox
    Friend WithEvents tpUsers As System.Windows.Forms.TabPage
    Friend WithEvents dgvUsers As System.Windows.Forms.DataGridView
    Friend WithEvents colUserID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUserName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAddUser As System.Windows.Forms.Button
    Friend WithEvents btnRemoveUser As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
