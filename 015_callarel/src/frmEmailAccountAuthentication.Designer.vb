<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailAccountAuthentication
  Inherits callarel.frmBase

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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailAccountAuthentication))
    Me.pnlFooter = New System.Windows.Forms.Panel
    Me.GroupBox3 = New System.Windows.Forms.GroupBox
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.pnlHeader = New System.Windows.Forms.Panel
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.btnAdvanced = New System.Windows.Forms.Button
    Me.pnlKeyboard = New System.Windows.Forms.Panel
    Me.txtUserName = New System.Windows.Forms.TextBox
    Me.chkBlankPassword = New System.Windows.Forms.CheckBox
    Me.UsernameLabel = New System.Windows.Forms.Label
    Me.txtPassword = New System.Windows.Forms.TextBox
    Me.PasswordLabel = New System.Windows.Forms.Label
    Me.Label4 = New System.Windows.Forms.Label
    Me.pnlBarcode = New System.Windows.Forms.Panel
    Me.Label1 = New System.Windows.Forms.Label
    Me.txtBarcode = New System.Windows.Forms.TextBox
    Me.Label3 = New System.Windows.Forms.Label
    Me.pnlAdvanced = New System.Windows.Forms.Panel
    Me.txtBccEmail = New System.Windows.Forms.TextBox
    Me.lblBccEmail = New System.Windows.Forms.Label
    Me.lblPort = New System.Windows.Forms.Label
    Me.txtOutgoingServer = New System.Windows.Forms.TextBox
    Me.txtPort = New System.Windows.Forms.TextBox
    Me.chkSSL = New System.Windows.Forms.CheckBox
    Me.Label37 = New System.Windows.Forms.Label
    Me.lblOutgoingServer = New System.Windows.Forms.Label
    Me.pnlFooter.SuspendLayout()
    Me.pnlHeader.SuspendLayout()
    Me.Panel1.SuspendLayout()
    Me.pnlKeyboard.SuspendLayout()
    Me.pnlBarcode.SuspendLayout()
    Me.pnlAdvanced.SuspendLayout()
    Me.SuspendLayout()
    '
    'pnlFooter
    '
    Me.pnlFooter.BackColor = My.MySettings.Default.PanelBackColor
    Me.pnlFooter.Controls.Add(Me.GroupBox3)
    Me.pnlFooter.Controls.Add(Me.btnOK)
    Me.pnlFooter.Controls.Add(Me.btnCancel)
    Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.pnlFooter.Location = New System.Drawing.Point(10, 234)
    Me.pnlFooter.Name = "pnlFooter"
    Me.pnlFooter.Size = New System.Drawing.Size(394, 51)
    Me.pnlFooter.TabIndex = 2
    Me.pnlFooter.TabStop = True
    '
    'GroupBox3
    '
    Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
    Me.GroupBox3.Location = New System.Drawing.Point(0, 1)
    Me.GroupBox3.Name = "GroupBox3"
    Me.GroupBox3.Size = New System.Drawing.Size(373, 2)
    Me.GroupBox3.TabIndex = 45
    Me.GroupBox3.TabStop = False
    '
    'btnOK
    '
    Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
    Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
    Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
    Me.btnOK.Image = WinResourceFile.ss_sub_ok
    Me.btnOK.Location = New System.Drawing.Point(202, 9)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(80, 35)
    Me.btnOK.TabIndex = 2
    Me.btnOK.Text = "&OK"
    Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.btnOK.UseVisualStyleBackColor = True
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
    Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
    Me.btnCancel.Image = WinResourceFile.ss_sub_cancel
    Me.btnCancel.Location = New System.Drawing.Point(292, 9)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(80, 35)
    Me.btnCancel.TabIndex = 3
    Me.btnCancel.Text = "&Cancel"
    Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'pnlHeader
    '
    Me.pnlHeader.BackColor = My.MySettings.Default.PanelBackColor
    Me.pnlHeader.Controls.Add(Me.Panel1)
    Me.pnlHeader.Controls.Add(Me.pnlAdvanced)
    Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnlHeader.Location = New System.Drawing.Point(10, 10)
    Me.pnlHeader.Name = "pnlHeader"
    Me.pnlHeader.Size = New System.Drawing.Size(394, 275)
    Me.pnlHeader.TabIndex = 1
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.btnAdvanced)
    Me.Panel1.Controls.Add(Me.pnlKeyboard)
    Me.Panel1.Controls.Add(Me.pnlBarcode)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(394, 116)
    Me.Panel1.TabIndex = 27
    '
    'btnAdvanced
    '
    Me.btnAdvanced.BackgroundImage = CType(resources.GetObject("btnAdvanced.BackgroundImage"), System.Drawing.Image)
    Me.btnAdvanced.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
    Me.btnAdvanced.FlatStyle = My.MySettings.Default.ButtonFlatStyle
    Me.btnAdvanced.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnAdvanced.Location = New System.Drawing.Point(10, 90)
    Me.btnAdvanced.Name = "btnAdvanced"
    Me.btnAdvanced.Size = New System.Drawing.Size(137, 22)
    Me.btnAdvanced.TabIndex = 24
    Me.btnAdvanced.Text = "Advance Settings >>"
    Me.btnAdvanced.UseVisualStyleBackColor = True
    '
    'pnlKeyboard
    '
    Me.pnlKeyboard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pnlKeyboard.BackColor = My.MySettings.Default.PanelBackColor
    Me.pnlKeyboard.Controls.Add(Me.txtUserName)
    Me.pnlKeyboard.Controls.Add(Me.chkBlankPassword)
    Me.pnlKeyboard.Controls.Add(Me.UsernameLabel)
    Me.pnlKeyboard.Controls.Add(Me.txtPassword)
    Me.pnlKeyboard.Controls.Add(Me.PasswordLabel)
    Me.pnlKeyboard.Controls.Add(Me.Label4)
    Me.pnlKeyboard.Location = New System.Drawing.Point(3, 2)
    Me.pnlKeyboard.Name = "pnlKeyboard"
    Me.pnlKeyboard.Size = New System.Drawing.Size(385, 86)
    Me.pnlKeyboard.TabIndex = 1
    Me.pnlKeyboard.TabStop = True
    '
    'txtUserName
    '
    Me.txtUserName.Location = New System.Drawing.Point(119, 9)
    Me.txtUserName.MaxLength = 100
    Me.txtUserName.Name = "txtUserName"
    Me.txtUserName.Size = New System.Drawing.Size(249, 21)
    Me.txtUserName.TabIndex = 35
    '
    'chkBlankPassword
    '
    Me.chkBlankPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.chkBlankPassword.AutoSize = True
    Me.chkBlankPassword.Location = New System.Drawing.Point(119, 65)
    Me.chkBlankPassword.Name = "chkBlankPassword"
    Me.chkBlankPassword.Size = New System.Drawing.Size(100, 17)
    Me.chkBlankPassword.TabIndex = 34
    Me.chkBlankPassword.Text = "Blank Password"
    Me.chkBlankPassword.UseVisualStyleBackColor = True
    '
    'UsernameLabel
    '
    Me.UsernameLabel.Location = New System.Drawing.Point(4, 12)
    Me.UsernameLabel.Name = "UsernameLabel"
    Me.UsernameLabel.Size = New System.Drawing.Size(85, 13)
    Me.UsernameLabel.TabIndex = 9
    Me.UsernameLabel.Text = "&User name:"
    Me.UsernameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'txtPassword
    '
    Me.txtPassword.Location = New System.Drawing.Point(119, 36)
    Me.txtPassword.MaxLength = 50
    Me.txtPassword.Name = "txtPassword"
    Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtPassword.Size = New System.Drawing.Size(249, 21)
    Me.txtPassword.TabIndex = 2
    '
    'PasswordLabel
    '
    Me.PasswordLabel.Location = New System.Drawing.Point(4, 39)
    Me.PasswordLabel.Name = "PasswordLabel"
    Me.PasswordLabel.Size = New System.Drawing.Size(62, 13)
    Me.PasswordLabel.TabIndex = 10
    Me.PasswordLabel.Text = "&Password:"
    Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(0, 149)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(90, 13)
    Me.Label4.TabIndex = 25
    Me.Label4.Text = "Outgoing Server:"
    '
    'pnlBarcode
    '
    Me.pnlBarcode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pnlBarcode.Controls.Add(Me.Label1)
    Me.pnlBarcode.Controls.Add(Me.txtBarcode)
    Me.pnlBarcode.Controls.Add(Me.Label3)
    Me.pnlBarcode.Location = New System.Drawing.Point(106, 2)
    Me.pnlBarcode.Name = "pnlBarcode"
    Me.pnlBarcode.Size = New System.Drawing.Size(285, 86)
    Me.pnlBarcode.TabIndex = 22
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(14, 47)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(58, 13)
    Me.Label1.TabIndex = 20
    Me.Label1.Text = "&User name"
    '
    'txtBarcode
    '
    Me.txtBarcode.Location = New System.Drawing.Point(16, 23)
    Me.txtBarcode.Name = "txtBarcode"
    Me.txtBarcode.Size = New System.Drawing.Size(215, 21)
    Me.txtBarcode.TabIndex = 17
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(13, 6)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(49, 13)
    Me.Label3.TabIndex = 18
    Me.Label3.Text = "&Bar code"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'pnlAdvanced
    '
    Me.pnlAdvanced.Controls.Add(Me.txtBccEmail)
    Me.pnlAdvanced.Controls.Add(Me.lblBccEmail)
    Me.pnlAdvanced.Controls.Add(Me.lblPort)
    Me.pnlAdvanced.Controls.Add(Me.txtOutgoingServer)
    Me.pnlAdvanced.Controls.Add(Me.txtPort)
    Me.pnlAdvanced.Controls.Add(Me.chkSSL)
    Me.pnlAdvanced.Controls.Add(Me.Label37)
    Me.pnlAdvanced.Controls.Add(Me.lblOutgoingServer)
    Me.pnlAdvanced.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnlAdvanced.Location = New System.Drawing.Point(0, 0)
    Me.pnlAdvanced.Name = "pnlAdvanced"
    Me.pnlAdvanced.Size = New System.Drawing.Size(394, 275)
    Me.pnlAdvanced.TabIndex = 2
    Me.pnlAdvanced.TabStop = True
    '
    'txtBccEmail
    '
    Me.txtBccEmail.Location = New System.Drawing.Point(119, 196)
    Me.txtBccEmail.MaxLength = 100
    Me.txtBccEmail.Name = "txtBccEmail"
    Me.txtBccEmail.Size = New System.Drawing.Size(249, 21)
    Me.txtBccEmail.TabIndex = 88
    '
    'lblBccEmail
    '
    Me.lblBccEmail.AutoSize = True
    Me.lblBccEmail.Location = New System.Drawing.Point(7, 200)
    Me.lblBccEmail.Name = "lblBccEmail"
    Me.lblBccEmail.Size = New System.Drawing.Size(99, 13)
    Me.lblBccEmail.TabIndex = 87
    Me.lblBccEmail.Text = "Bcc Email  Address:"
    '
    'lblPort
    '
    Me.lblPort.AutoSize = True
    Me.lblPort.Location = New System.Drawing.Point(7, 173)
    Me.lblPort.Name = "lblPort"
    Me.lblPort.Size = New System.Drawing.Size(31, 13)
    Me.lblPort.TabIndex = 86
    Me.lblPort.Text = "Port:"
    Me.lblPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'txtOutgoingServer
    '
    Me.txtOutgoingServer.Location = New System.Drawing.Point(119, 122)
    Me.txtOutgoingServer.MaxLength = 100
    Me.txtOutgoingServer.Name = "txtOutgoingServer"
    Me.txtOutgoingServer.Size = New System.Drawing.Size(249, 21)
    Me.txtOutgoingServer.TabIndex = 85
    '
    'txtPort
    '
    Me.txtPort.Location = New System.Drawing.Point(119, 169)
    Me.txtPort.MaxLength = 10
    Me.txtPort.Name = "txtPort"
    Me.txtPort.Size = New System.Drawing.Size(82, 21)
    Me.txtPort.TabIndex = 84
    '
    'chkSSL
    '
    Me.chkSSL.AutoSize = True
    Me.chkSSL.Location = New System.Drawing.Point(119, 149)
    Me.chkSSL.Name = "chkSSL"
    Me.chkSSL.Size = New System.Drawing.Size(43, 17)
    Me.chkSSL.TabIndex = 82
    Me.chkSSL.Text = "SSL"
    Me.chkSSL.UseVisualStyleBackColor = True
    '
    'Label37
    '
    Me.Label37.AutoSize = True
    Me.Label37.ForeColor = System.Drawing.Color.Red
    Me.Label37.Location = New System.Drawing.Point(374, 126)
    Me.Label37.Name = "Label37"
    Me.Label37.Size = New System.Drawing.Size(13, 13)
    Me.Label37.TabIndex = 80
    Me.Label37.Text = "*"
    '
    'lblOutgoingServer
    '
    Me.lblOutgoingServer.AutoSize = True
    Me.lblOutgoingServer.Location = New System.Drawing.Point(7, 126)
    Me.lblOutgoingServer.Name = "lblOutgoingServer"
    Me.lblOutgoingServer.Size = New System.Drawing.Size(90, 13)
    Me.lblOutgoingServer.TabIndex = 25
    Me.lblOutgoingServer.Text = "Outgoing Server:"
    '
    'frmEmailAccountAuthentication
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(414, 295)
    Me.Controls.Add(Me.pnlFooter)
    Me.Controls.Add(Me.pnlHeader)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmEmailAccountAuthentication"
    Me.Padding = New System.Windows.Forms.Padding(10)
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "email account settings"
    Me.pnlFooter.ResumeLayout(False)
    Me.pnlHeader.ResumeLayout(False)
    Me.Panel1.ResumeLayout(False)
    Me.pnlKeyboard.ResumeLayout(False)
    Me.pnlKeyboard.PerformLayout()
    Me.pnlBarcode.ResumeLayout(False)
    Me.pnlBarcode.PerformLayout()
    Me.pnlAdvanced.ResumeLayout(False)
    Me.pnlAdvanced.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents pnlFooter As System.Windows.Forms.Panel
  Friend WithEvents pnlHeader As System.Windows.Forms.Panel
  Friend WithEvents pnlAdvanced As System.Windows.Forms.Panel
  Friend WithEvents pnlBarcode As System.Windows.Forms.Panel
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents pnlKeyboard As System.Windows.Forms.Panel
  Friend WithEvents UsernameLabel As System.Windows.Forms.Label
  Friend WithEvents txtPassword As System.Windows.Forms.TextBox
  Friend WithEvents PasswordLabel As System.Windows.Forms.Label
  Friend WithEvents lblOutgoingServer As System.Windows.Forms.Label
  Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
  Friend WithEvents Label37 As System.Windows.Forms.Label
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents chkBlankPassword As System.Windows.Forms.CheckBox
  Friend WithEvents txtPort As System.Windows.Forms.TextBox
  Friend WithEvents chkSSL As System.Windows.Forms.CheckBox
  Friend WithEvents txtOutgoingServer As System.Windows.Forms.TextBox
  Friend WithEvents txtBccEmail As System.Windows.Forms.TextBox
  Friend WithEvents lblBccEmail As System.Windows.Forms.Label
  Friend WithEvents lblPort As System.Windows.Forms.Label
  Friend WithEvents txtUserName As System.Windows.Forms.TextBox
  Friend WithEvents btnAdvanced As System.Windows.Forms.Button
  Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
