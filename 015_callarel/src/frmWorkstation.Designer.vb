<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWorkstation
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWorkstation))
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.lblWorkstationName = New System.Windows.Forms.Label()
        Me.txtWorkstationName = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.txtIPAddress = New System.Windows.Forms.TextBox()
        Me.lblIPAddress = New System.Windows.Forms.Label()
        Me.txtMACAddress = New System.Windows.Forms.TextBox()
        Me.lblMACAddress = New System.Windows.Forms.Label()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.lblDefaultSite = New System.Windows.Forms.Label()
        Me.cboDefaultSite = New System.Windows.Forms.ComboBox()
        Me.chkRoaming = New System.Windows.Forms.CheckBox()
        Me.txtOperatingSystem = New System.Windows.Forms.TextBox()
        Me.lblOperatingSystem = New System.Windows.Forms.Label()
        Me.txtVersion = New System.Windows.Forms.TextBox()
        Me.lblOperatingSystemVersion = New System.Windows.Forms.Label()
        Me.txtSystemInformation = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtUtilityUrl = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRegister
        '
        Me.btnRegister.BackColor = System.Drawing.Color.Transparent
        Me.btnRegister.BackgroundImage = CType(resources.GetObject("btnRegister.BackgroundImage"), System.Drawing.Image)
        Me.btnRegister.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRegister.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRegister.Image = WinResourceFile.btn_workstation_reg
        Me.btnRegister.Location = New System.Drawing.Point(330, 12)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(126, 46)
        Me.btnRegister.TabIndex = 11
        Me.btnRegister.Text = "Register"
        Me.btnRegister.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRegister.UseVisualStyleBackColor = False
        '
        'lblWorkstationName
        '
        Me.lblWorkstationName.AutoSize = True
        Me.lblWorkstationName.BackColor = System.Drawing.Color.Transparent
        Me.lblWorkstationName.Location = New System.Drawing.Point(7, 12)
        Me.lblWorkstationName.Name = "lblWorkstationName"
        Me.lblWorkstationName.Size = New System.Drawing.Size(127, 17)
        Me.lblWorkstationName.TabIndex = 1
        Me.lblWorkstationName.Text = "Workstation Name:"
        '
        'txtWorkstationName
        '
        Me.txtWorkstationName.Location = New System.Drawing.Point(206, 2)
        Me.txtWorkstationName.MaxLength = 50
        Me.txtWorkstationName.Name = "txtWorkstationName"
        Me.txtWorkstationName.Size = New System.Drawing.Size(140, 24)
        Me.txtWorkstationName.TabIndex = 0
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Location = New System.Drawing.Point(7, 58)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(81, 17)
        Me.lblDescription.TabIndex = 3
        Me.lblDescription.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(206, 35)
        Me.txtDescription.MaxLength = 100
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(383, 39)
        Me.txtDescription.TabIndex = 1
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(206, 81)
        Me.txtReference.MaxLength = 50
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(190, 24)
        Me.txtReference.TabIndex = 2
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.BackColor = System.Drawing.Color.Transparent
        Me.lblReference.Location = New System.Drawing.Point(7, 91)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(74, 17)
        Me.lblReference.TabIndex = 5
        Me.lblReference.Text = "Reference:"
        '
        'txtIPAddress
        '
        Me.txtIPAddress.Location = New System.Drawing.Point(206, 114)
        Me.txtIPAddress.MaxLength = 50
        Me.txtIPAddress.Name = "txtIPAddress"
        Me.txtIPAddress.ReadOnly = True
        Me.txtIPAddress.Size = New System.Drawing.Size(190, 24)
        Me.txtIPAddress.TabIndex = 3
        '
        'lblIPAddress
        '
        Me.lblIPAddress.AutoSize = True
        Me.lblIPAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblIPAddress.Location = New System.Drawing.Point(7, 124)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.lblIPAddress.Size = New System.Drawing.Size(77, 17)
        Me.lblIPAddress.TabIndex = 7
        Me.lblIPAddress.Text = "IP Address:"
        '
        'txtMACAddress
        '
        Me.txtMACAddress.Location = New System.Drawing.Point(206, 147)
        Me.txtMACAddress.MaxLength = 50
        Me.txtMACAddress.Name = "txtMACAddress"
        Me.txtMACAddress.ReadOnly = True
        Me.txtMACAddress.Size = New System.Drawing.Size(190, 24)
        Me.txtMACAddress.TabIndex = 4
        '
        'lblMACAddress
        '
        Me.lblMACAddress.AutoSize = True
        Me.lblMACAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblMACAddress.Location = New System.Drawing.Point(7, 157)
        Me.lblMACAddress.Name = "lblMACAddress"
        Me.lblMACAddress.Size = New System.Drawing.Size(92, 17)
        Me.lblMACAddress.TabIndex = 9
        Me.lblMACAddress.Text = "MAC Address:"
        '
        'chkActive
        '
        Me.chkActive.BackColor = System.Drawing.Color.Transparent
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(206, 180)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(145, 25)
        Me.chkActive.TabIndex = 5
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = False
        '
        'lblDefaultSite
        '
        Me.lblDefaultSite.AutoSize = True
        Me.lblDefaultSite.BackColor = System.Drawing.Color.Transparent
        Me.lblDefaultSite.Location = New System.Drawing.Point(7, 222)
        Me.lblDefaultSite.Name = "lblDefaultSite"
        Me.lblDefaultSite.Size = New System.Drawing.Size(82, 17)
        Me.lblDefaultSite.TabIndex = 12
        Me.lblDefaultSite.Text = "Default Site:"
        '
        'cboDefaultSite
        '
        Me.cboDefaultSite.Location = New System.Drawing.Point(206, 213)
        Me.cboDefaultSite.Name = "cboDefaultSite"
        Me.cboDefaultSite.Size = New System.Drawing.Size(190, 25)
        Me.cboDefaultSite.TabIndex = 6
        '
        'chkRoaming
        '
        Me.chkRoaming.BackColor = System.Drawing.Color.Transparent
        Me.chkRoaming.Checked = True
        Me.chkRoaming.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRoaming.Location = New System.Drawing.Point(206, 245)
        Me.chkRoaming.Name = "chkRoaming"
        Me.chkRoaming.Size = New System.Drawing.Size(145, 26)
        Me.chkRoaming.TabIndex = 7
        Me.chkRoaming.Text = "Roaming"
        Me.chkRoaming.UseVisualStyleBackColor = False
        '
        'txtOperatingSystem
        '
        Me.txtOperatingSystem.Location = New System.Drawing.Point(206, 278)
        Me.txtOperatingSystem.MaxLength = 50
        Me.txtOperatingSystem.Name = "txtOperatingSystem"
        Me.txtOperatingSystem.ReadOnly = True
        Me.txtOperatingSystem.Size = New System.Drawing.Size(383, 24)
        Me.txtOperatingSystem.TabIndex = 8
        '
        'lblOperatingSystem
        '
        Me.lblOperatingSystem.AutoSize = True
        Me.lblOperatingSystem.BackColor = System.Drawing.Color.Transparent
        Me.lblOperatingSystem.Location = New System.Drawing.Point(7, 288)
        Me.lblOperatingSystem.Name = "lblOperatingSystem"
        Me.lblOperatingSystem.Size = New System.Drawing.Size(123, 17)
        Me.lblOperatingSystem.TabIndex = 15
        Me.lblOperatingSystem.Text = "Operating System:"
        '
        'txtVersion
        '
        Me.txtVersion.Location = New System.Drawing.Point(206, 311)
        Me.txtVersion.MaxLength = 50
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.ReadOnly = True
        Me.txtVersion.Size = New System.Drawing.Size(383, 24)
        Me.txtVersion.TabIndex = 9
        '
        'lblOperatingSystemVersion
        '
        Me.lblOperatingSystemVersion.AutoSize = True
        Me.lblOperatingSystemVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblOperatingSystemVersion.Location = New System.Drawing.Point(7, 321)
        Me.lblOperatingSystemVersion.Name = "lblOperatingSystemVersion"
        Me.lblOperatingSystemVersion.Size = New System.Drawing.Size(171, 17)
        Me.lblOperatingSystemVersion.TabIndex = 17
        Me.lblOperatingSystemVersion.Text = "Operating System Version:"
        '
        'txtSystemInformation
        '
        Me.txtSystemInformation.Location = New System.Drawing.Point(206, 344)
        Me.txtSystemInformation.MaxLength = 50
        Me.txtSystemInformation.Name = "txtSystemInformation"
        Me.txtSystemInformation.Size = New System.Drawing.Size(383, 24)
        Me.txtSystemInformation.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(7, 353)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 17)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "System Information:"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(465, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(126, 46)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtUtilityUrl)
        Me.Panel1.Controls.Add(Me.lblWorkstationName)
        Me.Panel1.Controls.Add(Me.txtWorkstationName)
        Me.Panel1.Controls.Add(Me.txtSystemInformation)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtDescription)
        Me.Panel1.Controls.Add(Me.lblDescription)
        Me.Panel1.Controls.Add(Me.txtVersion)
        Me.Panel1.Controls.Add(Me.lblReference)
        Me.Panel1.Controls.Add(Me.lblOperatingSystemVersion)
        Me.Panel1.Controls.Add(Me.txtReference)
        Me.Panel1.Controls.Add(Me.txtOperatingSystem)
        Me.Panel1.Controls.Add(Me.lblOperatingSystem)
        Me.Panel1.Controls.Add(Me.lblIPAddress)
        Me.Panel1.Controls.Add(Me.txtIPAddress)
        Me.Panel1.Controls.Add(Me.chkRoaming)
        Me.Panel1.Controls.Add(Me.lblMACAddress)
        Me.Panel1.Controls.Add(Me.cboDefaultSite)
        Me.Panel1.Controls.Add(Me.lblDefaultSite)
        Me.Panel1.Controls.Add(Me.txtMACAddress)
        Me.Panel1.Controls.Add(Me.chkActive)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(750, 510)
        Me.Panel1.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(7, 385)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 17)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Utility URL:"
        '
        'txtUtilityUrl
        '
        Me.txtUtilityUrl.Location = New System.Drawing.Point(206, 378)
        Me.txtUtilityUrl.MaxLength = 50
        Me.txtUtilityUrl.Name = "txtUtilityUrl"
        Me.txtUtilityUrl.Size = New System.Drawing.Size(383, 24)
        Me.txtUtilityUrl.TabIndex = 20
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.btnRegister)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 459)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(750, 61)
        Me.Panel2.TabIndex = 21
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(-6, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(604, 1)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'frmWorkstation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(770, 530)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWorkstation"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "workstation information"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblWorkstationName As System.Windows.Forms.Label
    Friend WithEvents txtWorkstationName As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents txtIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblIPAddress As System.Windows.Forms.Label
    Friend WithEvents txtMACAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblMACAddress As System.Windows.Forms.Label
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblDefaultSite As System.Windows.Forms.Label
    Friend WithEvents cboDefaultSite As System.Windows.Forms.ComboBox
    Friend WithEvents chkRoaming As System.Windows.Forms.CheckBox
    Friend WithEvents txtOperatingSystem As System.Windows.Forms.TextBox
    Friend WithEvents lblOperatingSystem As System.Windows.Forms.Label
    Friend WithEvents lblOperatingSystemVersion As System.Windows.Forms.Label
    Friend WithEvents txtSystemInformation As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUtilityUrl As System.Windows.Forms.TextBox
End Class
