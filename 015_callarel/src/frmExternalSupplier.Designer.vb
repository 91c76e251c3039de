<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExternalSupplier
    Inherits frmBase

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExternalSupplier))
        Me.pnlInvoiceAddress = New System.Windows.Forms.Panel()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboSupplierName = New System.Windows.Forms.ComboBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtSystemIdentifier = New System.Windows.Forms.TextBox()
        Me.lblSystemIdentifier = New System.Windows.Forms.Label()
        Me.txtServiceAddr = New System.Windows.Forms.TextBox()
        Me.lblServiceAddr = New System.Windows.Forms.Label()
        Me.lblSupplierName = New System.Windows.Forms.Label()
        Me.cboIntegrationType = New System.Windows.Forms.ComboBox()
        Me.lblIntegrationType = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtLicenseNo = New System.Windows.Forms.TextBox()
        Me.txtAccountCode = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblLicenseNo = New System.Windows.Forms.Label()
        Me.lblAccountCode = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.pnlInvoiceAddress.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlInvoiceAddress
        '
        Me.pnlInvoiceAddress.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlInvoiceAddress.Controls.Add(Me.txtPort)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblPort)
        Me.pnlInvoiceAddress.Controls.Add(Me.btnDelete)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label1)
        Me.pnlInvoiceAddress.Controls.Add(Me.cboSupplierName)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtPassword)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblPassword)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtSystemIdentifier)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblSystemIdentifier)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtServiceAddr)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblServiceAddr)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblSupplierName)
        Me.pnlInvoiceAddress.Controls.Add(Me.cboIntegrationType)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblIntegrationType)
        Me.pnlInvoiceAddress.Controls.Add(Me.GroupBox3)
        Me.pnlInvoiceAddress.Controls.Add(Me.btnOK)
        Me.pnlInvoiceAddress.Controls.Add(Me.btnCancel)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtLicenseNo)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtAccountCode)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label7)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtUserName)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtDescription)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblUserName)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblLicenseNo)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblAccountCode)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblDescription)
        Me.pnlInvoiceAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInvoiceAddress.Location = New System.Drawing.Point(0, 0)
        Me.pnlInvoiceAddress.Name = "pnlInvoiceAddress"
        Me.pnlInvoiceAddress.Size = New System.Drawing.Size(342, 346)
        Me.pnlInvoiceAddress.TabIndex = 116
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(98, 159)
        Me.txtPort.MaxLength = 50
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(216, 21)
        Me.txtPort.TabIndex = 243
        '
        'lblPort
        '
        Me.lblPort.Location = New System.Drawing.Point(3, 161)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(93, 16)
        Me.lblPort.TabIndex = 242
        Me.lblPort.Text = "Port No:"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDelete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = WinResourceFile.ss_sub_delete
        Me.btnDelete.Location = New System.Drawing.Point(60, 308)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 38)
        Me.btnDelete.TabIndex = 12
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(320, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 17)
        Me.Label1.TabIndex = 241
        Me.Label1.Text = "*"
        '
        'cboSupplierName
        '
        Me.cboSupplierName.Location = New System.Drawing.Point(98, 51)
        Me.cboSupplierName.Name = "cboSupplierName"
        Me.cboSupplierName.Size = New System.Drawing.Size(216, 21)
        Me.cboSupplierName.TabIndex = 2
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(98, 267)
        Me.txtPassword.MaxLength = 50
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(216, 21)
        Me.txtPassword.TabIndex = 9
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(3, 269)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(93, 16)
        Me.lblPassword.TabIndex = 240
        Me.lblPassword.Text = "Password:"
        '
        'txtSystemIdentifier
        '
        Me.txtSystemIdentifier.Location = New System.Drawing.Point(98, 132)
        Me.txtSystemIdentifier.MaxLength = 100
        Me.txtSystemIdentifier.Name = "txtSystemIdentifier"
        Me.txtSystemIdentifier.Size = New System.Drawing.Size(216, 21)
        Me.txtSystemIdentifier.TabIndex = 5
        '
        'lblSystemIdentifier
        '
        Me.lblSystemIdentifier.Location = New System.Drawing.Point(3, 134)
        Me.lblSystemIdentifier.Name = "lblSystemIdentifier"
        Me.lblSystemIdentifier.Size = New System.Drawing.Size(93, 16)
        Me.lblSystemIdentifier.TabIndex = 239
        Me.lblSystemIdentifier.Text = "System Identifier: "
        '
        'txtServiceAddr
        '
        Me.txtServiceAddr.Location = New System.Drawing.Point(98, 105)
        Me.txtServiceAddr.MaxLength = 100
        Me.txtServiceAddr.Name = "txtServiceAddr"
        Me.txtServiceAddr.Size = New System.Drawing.Size(216, 21)
        Me.txtServiceAddr.TabIndex = 4
        '
        'lblServiceAddr
        '
        Me.lblServiceAddr.Location = New System.Drawing.Point(3, 107)
        Me.lblServiceAddr.Name = "lblServiceAddr"
        Me.lblServiceAddr.Size = New System.Drawing.Size(93, 16)
        Me.lblServiceAddr.TabIndex = 238
        Me.lblServiceAddr.Text = "Service Address: "
        '
        'lblSupplierName
        '
        Me.lblSupplierName.Location = New System.Drawing.Point(3, 53)
        Me.lblSupplierName.Name = "lblSupplierName"
        Me.lblSupplierName.Size = New System.Drawing.Size(93, 16)
        Me.lblSupplierName.TabIndex = 237
        Me.lblSupplierName.Text = "Supplier Name:"
        '
        'cboIntegrationType
        '
        Me.cboIntegrationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIntegrationType.Location = New System.Drawing.Point(98, 12)
        Me.cboIntegrationType.Name = "cboIntegrationType"
        Me.cboIntegrationType.Size = New System.Drawing.Size(216, 21)
        Me.cboIntegrationType.TabIndex = 1
        '
        'lblIntegrationType
        '
        Me.lblIntegrationType.Location = New System.Drawing.Point(1, 14)
        Me.lblIntegrationType.Name = "lblIntegrationType"
        Me.lblIntegrationType.Size = New System.Drawing.Size(104, 16)
        Me.lblIntegrationType.TabIndex = 233
        Me.lblIntegrationType.Text = "Integration Type:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 301)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(378, 1)
        Me.GroupBox3.TabIndex = 232
        Me.GroupBox3.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(156, 308)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "&OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(251, 308)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "&Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtLicenseNo
        '
        Me.txtLicenseNo.Location = New System.Drawing.Point(98, 213)
        Me.txtLicenseNo.MaxLength = 50
        Me.txtLicenseNo.Name = "txtLicenseNo"
        Me.txtLicenseNo.Size = New System.Drawing.Size(216, 21)
        Me.txtLicenseNo.TabIndex = 7
        '
        'txtAccountCode
        '
        Me.txtAccountCode.Location = New System.Drawing.Point(98, 186)
        Me.txtAccountCode.MaxLength = 50
        Me.txtAccountCode.Name = "txtAccountCode"
        Me.txtAccountCode.Size = New System.Drawing.Size(216, 21)
        Me.txtAccountCode.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(319, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(11, 17)
        Me.Label7.TabIndex = 103
        Me.Label7.Text = "*"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(98, 240)
        Me.txtUserName.MaxLength = 50
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(216, 21)
        Me.txtUserName.TabIndex = 8
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(98, 78)
        Me.txtDescription.MaxLength = 100
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(216, 21)
        Me.txtDescription.TabIndex = 3
        '
        'lblUserName
        '
        Me.lblUserName.Location = New System.Drawing.Point(3, 242)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(93, 16)
        Me.lblUserName.TabIndex = 8
        Me.lblUserName.Text = "User Name:"
        '
        'lblLicenseNo
        '
        Me.lblLicenseNo.Location = New System.Drawing.Point(3, 215)
        Me.lblLicenseNo.Name = "lblLicenseNo"
        Me.lblLicenseNo.Size = New System.Drawing.Size(93, 16)
        Me.lblLicenseNo.TabIndex = 6
        Me.lblLicenseNo.Text = "License Number:"
        '
        'lblAccountCode
        '
        Me.lblAccountCode.Location = New System.Drawing.Point(3, 188)
        Me.lblAccountCode.Name = "lblAccountCode"
        Me.lblAccountCode.Size = New System.Drawing.Size(93, 16)
        Me.lblAccountCode.TabIndex = 5
        Me.lblAccountCode.Text = "Account Code:"
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(3, 80)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(93, 16)
        Me.lblDescription.TabIndex = 3
        Me.lblDescription.Text = "Description: "
        '
        'frmExternalSupplier
        '
        Me.ClientSize = New System.Drawing.Size(342, 346)
        Me.Controls.Add(Me.pnlInvoiceAddress)
        Me.Name = "frmExternalSupplier"
        Me.Text = "external supplier"
        Me.pnlInvoiceAddress.ResumeLayout(False)
        Me.pnlInvoiceAddress.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlInvoiceAddress As System.Windows.Forms.Panel
    Friend WithEvents lblSupplierName As System.Windows.Forms.Label
    Friend WithEvents cboIntegrationType As System.Windows.Forms.ComboBox
    Friend WithEvents lblIntegrationType As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtLicenseNo As System.Windows.Forms.TextBox
    Friend WithEvents txtAccountCode As System.Windows.Forms.TextBox
    Friend WithEvents txtSystemIdentifier As System.Windows.Forms.TextBox
    Friend WithEvents cboSupplierName As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtServiceAddr As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents lblLicenseNo As System.Windows.Forms.Label
    Friend WithEvents lblAccountCode As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblServiceAddr As System.Windows.Forms.Label
    Friend WithEvents lblSystemIdentifier As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
End Class
