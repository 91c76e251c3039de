Partial Class frmLogin
    Inherits frmBase


#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.sbMain = New System.Windows.Forms.StatusBar
        Me.pnlSite = New System.Windows.Forms.StatusBarPanel
        Me.pnlWorkstation = New System.Windows.Forms.StatusBarPanel
        Me.pnlLoginStatus = New System.Windows.Forms.StatusBarPanel
        Me.pnlLogin = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.pnlInfo = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.pnlProfile = New System.Windows.Forms.Panel
        Me.btnDeleteProfile = New System.Windows.Forms.Button
        Me.cboProfile = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.pnlAdvanced = New System.Windows.Forms.Panel
        Me.txtProfileName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnProxySettings = New System.Windows.Forms.Button
        Me.txtDealerCode = New System.Windows.Forms.TextBox
        Me.lblDealerCode = New System.Windows.Forms.Label
        Me.btnSetServiceAddress = New System.Windows.Forms.Button
        Me.cboSite = New System.Windows.Forms.ComboBox
        Me.lblSite = New System.Windows.Forms.Label
        Me.lblSeverURL = New System.Windows.Forms.Label
        Me.txtServerURL = New System.Windows.Forms.TextBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.pnlLanguage = New System.Windows.Forms.Panel
        Me.btnDownload = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbLanguage = New System.Windows.Forms.ComboBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.btnMore = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnUndo = New System.Windows.Forms.Button
        Me.flpChannel = New System.Windows.Forms.FlowLayoutPanel
        Me.pbRetail = New System.Windows.Forms.PictureBox
        Me.pbRetailInactive = New System.Windows.Forms.PictureBox
        Me.pbCallCentre = New System.Windows.Forms.PictureBox
        Me.pbCallCentreInactive = New System.Windows.Forms.PictureBox
        Me.pbB2B = New System.Windows.Forms.PictureBox
        Me.pbB2BInactive = New System.Windows.Forms.PictureBox
        Me.pbDistribution = New System.Windows.Forms.PictureBox
        Me.pbDistributionInactive = New System.Windows.Forms.PictureBox
        Me.pbSalestarText = New System.Windows.Forms.PictureBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.pbBrandNone = New System.Windows.Forms.PictureBox
        Me.pbBrandClickGo = New System.Windows.Forms.PictureBox
        Me.pbBrandEnterprise = New System.Windows.Forms.PictureBox
        Me.pbBrandEvolution = New System.Windows.Forms.PictureBox
        Me.pnlNews = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label4 = New System.Windows.Forms.Label
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.bgwInitializeOWS = New callarel.ExtendedBackgroundWorker
        Me.toolTip = New Calritro.View.Common.ToolTip
        CType(Me.pnlSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlWorkstation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlLoginStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLogin.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInfo.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlProfile.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAdvanced.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLanguage.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.flpChannel.SuspendLayout()
        CType(Me.pbRetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRetailInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCallCentre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCallCentreInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbB2B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbB2BInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDistribution, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDistributionInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSalestarText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBrandNone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBrandClickGo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBrandEnterprise, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBrandEvolution, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNews.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'sbMain
        '
        Me.sbMain.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sbMain.Location = New System.Drawing.Point(0, 553)
        Me.sbMain.Name = "sbMain"
        Me.sbMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlSite, Me.pnlWorkstation, Me.pnlLoginStatus})
        Me.sbMain.ShowPanels = True
        Me.sbMain.Size = New System.Drawing.Size(700, 22)
        Me.sbMain.TabIndex = 21
        Me.sbMain.Visible = False
        '
        'pnlSite
        '
        Me.pnlSite.Name = "pnlSite"
        Me.pnlSite.Text = "Not logged in"
        Me.pnlSite.ToolTipText = "Site"
        Me.pnlSite.Width = 150
        '
        'pnlWorkstation
        '
        Me.pnlWorkstation.Name = "pnlWorkstation"
        Me.pnlWorkstation.ToolTipText = "Workstation"
        Me.pnlWorkstation.Width = 150
        '
        'pnlLoginStatus
        '
        Me.pnlLoginStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlLoginStatus.Name = "pnlLoginStatus"
        Me.pnlLoginStatus.Width = 383
        '
        'pnlLogin
        '
        Me.pnlLogin.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlLogin.BackgroundImage = WinResourceFile.ss_main_loging_bg
        Me.pnlLogin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlLogin.Controls.Add(Me.Panel1)
        Me.pnlLogin.Controls.Add(Me.pnlInfo)
        Me.pnlLogin.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLogin.Location = New System.Drawing.Point(0, 0)
        Me.pnlLogin.Name = "pnlLogin"
        Me.pnlLogin.Size = New System.Drawing.Size(554, 553)
        Me.pnlLogin.TabIndex = 22
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.PictureBox7)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Location = New System.Drawing.Point(7, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(541, 142)
        Me.Panel1.TabIndex = 25
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Gray
        Me.Label10.Location = New System.Drawing.Point(141, 99)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(280, 33)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "retail    call centre    b2b    distribution   &&   dealer management"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(141, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(337, 80)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = WinResourceFile.ss_login_salestar_logo
        Me.PictureBox7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox7.Location = New System.Drawing.Point(14, 8)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(119, 55)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 26
        Me.PictureBox7.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(141, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(283, 13)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "______________________________________________"
        '
        'pnlInfo
        '
        Me.pnlInfo.AutoSize = True
        Me.pnlInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlInfo.BackColor = System.Drawing.Color.Transparent
        Me.pnlInfo.BackgroundImage = WinResourceFile.ss_login_area_bg
        Me.pnlInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlInfo.Controls.Add(Me.Panel5)
        Me.pnlInfo.Controls.Add(Me.pnlProfile)
        Me.pnlInfo.Controls.Add(Me.pnlAdvanced)
        Me.pnlInfo.Controls.Add(Me.pnlButtons)
        Me.pnlInfo.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlInfo.Location = New System.Drawing.Point(100, 151)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(329, 401)
        Me.pnlInfo.TabIndex = 20
        Me.pnlInfo.Visible = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.txtPassword)
        Me.Panel5.Controls.Add(Me.txtUserName)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.PictureBox3)
        Me.Panel5.Controls.Add(Me.PictureBox2)
        Me.Panel5.Location = New System.Drawing.Point(3, 3)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(323, 103)
        Me.Panel5.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(12, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(221, 30)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Please use valid user name and password to login to the system."
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtPassword.Location = New System.Drawing.Point(92, 79)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(180, 14)
        Me.txtPassword.TabIndex = 1
        '
        'txtUserName
        '
        Me.txtUserName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUserName.Font = New System.Drawing.Font("Tahoma", 8.5!)
        Me.txtUserName.Location = New System.Drawing.Point(90, 48)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(180, 14)
        Me.txtUserName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(13, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Password:"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(13, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "User name:"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = WinResourceFile.texbox_bg
        Me.PictureBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox3.Location = New System.Drawing.Point(86, 73)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(194, 27)
        Me.PictureBox3.TabIndex = 27
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = WinResourceFile.texbox_bg
        Me.PictureBox2.Location = New System.Drawing.Point(85, 43)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(194, 27)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'pnlProfile
        '
        Me.pnlProfile.Controls.Add(Me.btnDeleteProfile)
        Me.pnlProfile.Controls.Add(Me.cboProfile)
        Me.pnlProfile.Controls.Add(Me.Label8)
        Me.pnlProfile.Controls.Add(Me.PictureBox11)
        Me.pnlProfile.Location = New System.Drawing.Point(3, 106)
        Me.pnlProfile.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlProfile.Name = "pnlProfile"
        Me.pnlProfile.Size = New System.Drawing.Size(323, 31)
        Me.pnlProfile.TabIndex = 1
        Me.pnlProfile.Visible = False
        '
        'btnDeleteProfile
        '
        Me.btnDeleteProfile.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnDeleteProfile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDeleteProfile.FlatAppearance.BorderSize = 0
        Me.btnDeleteProfile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteProfile.Image = WinResourceFile.ani_button_close_deactive
        Me.btnDeleteProfile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDeleteProfile.Location = New System.Drawing.Point(285, 1)
        Me.btnDeleteProfile.Name = "btnDeleteProfile"
        Me.btnDeleteProfile.Size = New System.Drawing.Size(34, 25)
        Me.btnDeleteProfile.TabIndex = 1
        '
        'cboProfile
        '
        Me.cboProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProfile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProfile.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboProfile.ItemHeight = 13
        Me.cboProfile.Location = New System.Drawing.Point(88, 4)
        Me.cboProfile.Name = "cboProfile"
        Me.cboProfile.Size = New System.Drawing.Size(187, 21)
        Me.cboProfile.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(13, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Profile:"
        '
        'PictureBox11
        '
        Me.PictureBox11.BackgroundImage = WinResourceFile.texbox_bg
        Me.PictureBox11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox11.Location = New System.Drawing.Point(86, 1)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(194, 27)
        Me.PictureBox11.TabIndex = 30
        Me.PictureBox11.TabStop = False
        '
        'pnlAdvanced
        '
        Me.pnlAdvanced.Controls.Add(Me.txtProfileName)
        Me.pnlAdvanced.Controls.Add(Me.Label5)
        Me.pnlAdvanced.Controls.Add(Me.PictureBox1)
        Me.pnlAdvanced.Controls.Add(Me.btnProxySettings)
        Me.pnlAdvanced.Controls.Add(Me.txtDealerCode)
        Me.pnlAdvanced.Controls.Add(Me.lblDealerCode)
        Me.pnlAdvanced.Controls.Add(Me.btnSetServiceAddress)
        Me.pnlAdvanced.Controls.Add(Me.cboSite)
        Me.pnlAdvanced.Controls.Add(Me.lblSite)
        Me.pnlAdvanced.Controls.Add(Me.lblSeverURL)
        Me.pnlAdvanced.Controls.Add(Me.txtServerURL)
        Me.pnlAdvanced.Controls.Add(Me.PictureBox4)
        Me.pnlAdvanced.Controls.Add(Me.PictureBox5)
        Me.pnlAdvanced.Controls.Add(Me.PictureBox6)
        Me.pnlAdvanced.Controls.Add(Me.pnlLanguage)
        Me.pnlAdvanced.Enabled = False
        Me.pnlAdvanced.Location = New System.Drawing.Point(3, 140)
        Me.pnlAdvanced.Name = "pnlAdvanced"
        Me.pnlAdvanced.Size = New System.Drawing.Size(323, 196)
        Me.pnlAdvanced.TabIndex = 2
        Me.pnlAdvanced.Visible = False
        '
        'txtProfileName
        '
        Me.txtProfileName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtProfileName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtProfileName.Location = New System.Drawing.Point(92, 100)
        Me.txtProfileName.Name = "txtProfileName"
        Me.txtProfileName.Size = New System.Drawing.Size(180, 14)
        Me.txtProfileName.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(13, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 22)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Profile:"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = WinResourceFile.texbox_bg
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(86, 94)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(194, 27)
        Me.PictureBox1.TabIndex = 35
        Me.PictureBox1.TabStop = False
        '
        'btnProxySettings
        '
        Me.btnProxySettings.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnProxySettings.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProxySettings.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnProxySettings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProxySettings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnProxySettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnProxySettings.Image = CType(resources.GetObject("btnProxySettings.Image"), System.Drawing.Image)
        Me.btnProxySettings.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnProxySettings.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnProxySettings.Location = New System.Drawing.Point(85, 157)
        Me.btnProxySettings.Name = "btnProxySettings"
        Me.btnProxySettings.Size = New System.Drawing.Size(85, 34)
        Me.btnProxySettings.TabIndex = 5
        Me.btnProxySettings.Text = "Proxy Settings"
        Me.btnProxySettings.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtDealerCode
        '
        Me.txtDealerCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDealerCode.Location = New System.Drawing.Point(93, 41)
        Me.txtDealerCode.MaxLength = 10
        Me.txtDealerCode.Name = "txtDealerCode"
        Me.txtDealerCode.Size = New System.Drawing.Size(180, 14)
        Me.txtDealerCode.TabIndex = 1
        Me.txtDealerCode.Text = "D1"
        '
        'lblDealerCode
        '
        Me.lblDealerCode.AutoSize = True
        Me.lblDealerCode.ForeColor = System.Drawing.Color.White
        Me.lblDealerCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDealerCode.Location = New System.Drawing.Point(13, 41)
        Me.lblDealerCode.Name = "lblDealerCode"
        Me.lblDealerCode.Size = New System.Drawing.Size(68, 13)
        Me.lblDealerCode.TabIndex = 22
        Me.lblDealerCode.Text = "Dealer code:"
        '
        'btnSetServiceAddress
        '
        Me.btnSetServiceAddress.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnSetServiceAddress.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSetServiceAddress.FlatAppearance.BorderSize = 0
        Me.btnSetServiceAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSetServiceAddress.Image = WinResourceFile.ss_sub_apply
        Me.btnSetServiceAddress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSetServiceAddress.Location = New System.Drawing.Point(285, 6)
        Me.btnSetServiceAddress.Name = "btnSetServiceAddress"
        Me.btnSetServiceAddress.Size = New System.Drawing.Size(34, 30)
        Me.btnSetServiceAddress.TabIndex = 2
        '
        'cboSite
        '
        Me.cboSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSite.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSite.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboSite.ItemHeight = 13
        Me.cboSite.Location = New System.Drawing.Point(88, 68)
        Me.cboSite.Name = "cboSite"
        Me.cboSite.Size = New System.Drawing.Size(187, 21)
        Me.cboSite.TabIndex = 3
        '
        'lblSite
        '
        Me.lblSite.AutoSize = True
        Me.lblSite.ForeColor = System.Drawing.Color.White
        Me.lblSite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSite.Location = New System.Drawing.Point(13, 71)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(29, 13)
        Me.lblSite.TabIndex = 16
        Me.lblSite.Text = "Site:"
        '
        'lblSeverURL
        '
        Me.lblSeverURL.AutoSize = True
        Me.lblSeverURL.ForeColor = System.Drawing.Color.White
        Me.lblSeverURL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSeverURL.Location = New System.Drawing.Point(13, 13)
        Me.lblSeverURL.Name = "lblSeverURL"
        Me.lblSeverURL.Size = New System.Drawing.Size(65, 13)
        Me.lblSeverURL.TabIndex = 20
        Me.lblSeverURL.Text = "Server URL:"
        '
        'txtServerURL
        '
        Me.txtServerURL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtServerURL.Location = New System.Drawing.Point(93, 12)
        Me.txtServerURL.Name = "txtServerURL"
        Me.txtServerURL.Size = New System.Drawing.Size(180, 14)
        Me.txtServerURL.TabIndex = 0
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = WinResourceFile.texbox_bg
        Me.PictureBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox4.Location = New System.Drawing.Point(86, 7)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(194, 27)
        Me.PictureBox4.TabIndex = 28
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = WinResourceFile.texbox_bg
        Me.PictureBox5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox5.Location = New System.Drawing.Point(86, 36)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(194, 27)
        Me.PictureBox5.TabIndex = 29
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackgroundImage = WinResourceFile.texbox_bg
        Me.PictureBox6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox6.Location = New System.Drawing.Point(86, 65)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(194, 27)
        Me.PictureBox6.TabIndex = 30
        Me.PictureBox6.TabStop = False
        '
        'pnlLanguage
        '
        Me.pnlLanguage.Controls.Add(Me.btnDownload)
        Me.pnlLanguage.Controls.Add(Me.Label6)
        Me.pnlLanguage.Controls.Add(Me.cmbLanguage)
        Me.pnlLanguage.Controls.Add(Me.PictureBox8)
        Me.pnlLanguage.Location = New System.Drawing.Point(3, 122)
        Me.pnlLanguage.Name = "pnlLanguage"
        Me.pnlLanguage.Size = New System.Drawing.Size(316, 31)
        Me.pnlLanguage.TabIndex = 36
        '
        'btnDownload
        '
        Me.btnDownload.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnDownload.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDownload.FlatAppearance.BorderSize = 0
        Me.btnDownload.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDownload.Image = CType(resources.GetObject("btnDownload.Image"), System.Drawing.Image)
        Me.btnDownload.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDownload.Location = New System.Drawing.Point(281, 3)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(31, 27)
        Me.btnDownload.TabIndex = 24
        Me.toolTip.SetToolTip(Me.btnDownload, "New Version of Language File Available")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(9, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Language:"
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbLanguage.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmbLanguage.ItemHeight = 13
        Me.cmbLanguage.Location = New System.Drawing.Point(84, 4)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(187, 21)
        Me.cmbLanguage.TabIndex = 31
        '
        'PictureBox8
        '
        Me.PictureBox8.BackgroundImage = WinResourceFile.texbox_bg
        Me.PictureBox8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox8.Location = New System.Drawing.Point(82, 2)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(194, 27)
        Me.PictureBox8.TabIndex = 33
        Me.PictureBox8.TabStop = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnMore)
        Me.pnlButtons.Controls.Add(Me.btnOk)
        Me.pnlButtons.Controls.Add(Me.btnUndo)
        Me.pnlButtons.Location = New System.Drawing.Point(3, 342)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(323, 56)
        Me.pnlButtons.TabIndex = 3
        '
        'btnMore
        '
        Me.btnMore.BackgroundImage = WinResourceFile.ss_login_advanced
        Me.btnMore.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMore.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.btnMore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMore.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMore.ForeColor = System.Drawing.Color.White
        Me.btnMore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnMore.Location = New System.Drawing.Point(8, 0)
        Me.btnMore.Name = "btnMore"
        Me.btnMore.Size = New System.Drawing.Size(89, 26)
        Me.btnMore.TabIndex = 0
        Me.btnMore.Text = "Advanced"
        Me.btnMore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOk
        '
        Me.btnOk.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOk.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnOk.Image = WinResourceFile.ss_login_ok
        Me.btnOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOk.Location = New System.Drawing.Point(140, 6)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(85, 44)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "Log In"
        Me.btnOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.toolTip.SetToolTip(Me.btnOk, "Log In")
        '
        'btnUndo
        '
        Me.btnUndo.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnUndo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUndo.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.btnUndo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUndo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUndo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.btnUndo.Image = WinResourceFile.ss_login_cancel
        Me.btnUndo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnUndo.Location = New System.Drawing.Point(231, 6)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(85, 44)
        Me.btnUndo.TabIndex = 2
        Me.btnUndo.Text = "Cancel"
        Me.btnUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'flpChannel
        '
        Me.flpChannel.Controls.Add(Me.pbRetail)
        Me.flpChannel.Controls.Add(Me.pbRetailInactive)
        Me.flpChannel.Controls.Add(Me.pbCallCentre)
        Me.flpChannel.Controls.Add(Me.pbCallCentreInactive)
        Me.flpChannel.Controls.Add(Me.pbB2B)
        Me.flpChannel.Controls.Add(Me.pbB2BInactive)
        Me.flpChannel.Controls.Add(Me.pbDistribution)
        Me.flpChannel.Controls.Add(Me.pbDistributionInactive)
        Me.flpChannel.Location = New System.Drawing.Point(-260, 264)
        Me.flpChannel.Name = "flpChannel"
        Me.flpChannel.Size = New System.Drawing.Size(394, 48)
        Me.flpChannel.TabIndex = 25
        '
        'pbRetail
        '
        Me.pbRetail.BackgroundImage = WinResourceFile.ss_retail_text
        Me.pbRetail.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbRetail.Location = New System.Drawing.Point(0, 0)
        Me.pbRetail.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pbRetail.Name = "pbRetail"
        Me.pbRetail.Size = New System.Drawing.Size(39, 20)
        Me.pbRetail.TabIndex = 0
        Me.pbRetail.TabStop = False
        Me.pbRetail.Visible = False
        '
        'pbRetailInactive
        '
        Me.pbRetailInactive.BackgroundImage = WinResourceFile.ss_retail_text_inactive
        Me.pbRetailInactive.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbRetailInactive.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbRetailInactive.Location = New System.Drawing.Point(42, 0)
        Me.pbRetailInactive.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pbRetailInactive.Name = "pbRetailInactive"
        Me.pbRetailInactive.Size = New System.Drawing.Size(39, 20)
        Me.pbRetailInactive.TabIndex = 27
        Me.pbRetailInactive.TabStop = False
        '
        'pbCallCentre
        '
        Me.pbCallCentre.BackgroundImage = WinResourceFile.ss_call_centre_text
        Me.pbCallCentre.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbCallCentre.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbCallCentre.Location = New System.Drawing.Point(84, 0)
        Me.pbCallCentre.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pbCallCentre.Name = "pbCallCentre"
        Me.pbCallCentre.Size = New System.Drawing.Size(79, 20)
        Me.pbCallCentre.TabIndex = 28
        Me.pbCallCentre.TabStop = False
        Me.pbCallCentre.Visible = False
        '
        'pbCallCentreInactive
        '
        Me.pbCallCentreInactive.BackgroundImage = WinResourceFile.ss_call_centre_text_inactive
        Me.pbCallCentreInactive.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbCallCentreInactive.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbCallCentreInactive.Location = New System.Drawing.Point(166, 0)
        Me.pbCallCentreInactive.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pbCallCentreInactive.Name = "pbCallCentreInactive"
        Me.pbCallCentreInactive.Size = New System.Drawing.Size(79, 20)
        Me.pbCallCentreInactive.TabIndex = 29
        Me.pbCallCentreInactive.TabStop = False
        '
        'pbB2B
        '
        Me.pbB2B.BackgroundImage = WinResourceFile.ss_b2b_text
        Me.pbB2B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbB2B.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbB2B.Location = New System.Drawing.Point(248, 0)
        Me.pbB2B.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pbB2B.Name = "pbB2B"
        Me.pbB2B.Size = New System.Drawing.Size(41, 20)
        Me.pbB2B.TabIndex = 32
        Me.pbB2B.TabStop = False
        Me.pbB2B.Visible = False
        '
        'pbB2BInactive
        '
        Me.pbB2BInactive.BackgroundImage = WinResourceFile.ss_b2b_text_inactive
        Me.pbB2BInactive.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbB2BInactive.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbB2BInactive.Location = New System.Drawing.Point(292, 0)
        Me.pbB2BInactive.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pbB2BInactive.Name = "pbB2BInactive"
        Me.pbB2BInactive.Size = New System.Drawing.Size(41, 20)
        Me.pbB2BInactive.TabIndex = 33
        Me.pbB2BInactive.TabStop = False
        '
        'pbDistribution
        '
        Me.pbDistribution.BackgroundImage = WinResourceFile.ss_distribution_text
        Me.pbDistribution.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbDistribution.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbDistribution.Location = New System.Drawing.Point(0, 20)
        Me.pbDistribution.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pbDistribution.Name = "pbDistribution"
        Me.pbDistribution.Size = New System.Drawing.Size(229, 20)
        Me.pbDistribution.TabIndex = 30
        Me.pbDistribution.TabStop = False
        Me.pbDistribution.Visible = False
        '
        'pbDistributionInactive
        '
        Me.pbDistributionInactive.BackgroundImage = WinResourceFile.ss_distribution_text_inactive
        Me.pbDistributionInactive.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbDistributionInactive.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbDistributionInactive.Location = New System.Drawing.Point(0, 40)
        Me.pbDistributionInactive.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pbDistributionInactive.Name = "pbDistributionInactive"
        Me.pbDistributionInactive.Size = New System.Drawing.Size(229, 20)
        Me.pbDistributionInactive.TabIndex = 31
        Me.pbDistributionInactive.TabStop = False
        '
        'pbSalestarText
        '
        Me.pbSalestarText.Image = WinResourceFile.ss_salestar_text
        Me.pbSalestarText.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbSalestarText.Location = New System.Drawing.Point(-176, 165)
        Me.pbSalestarText.Name = "pbSalestarText"
        Me.pbSalestarText.Size = New System.Drawing.Size(337, 64)
        Me.pbSalestarText.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbSalestarText.TabIndex = 24
        Me.pbSalestarText.TabStop = False
        Me.pbSalestarText.Visible = False
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.lblVersion.Location = New System.Drawing.Point(6, 498)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(137, 48)
        Me.lblVersion.TabIndex = 21
        Me.lblVersion.Text = "Copyright © 2007. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "All rights reserved."
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbBrandNone
        '
        Me.pbBrandNone.Image = WinResourceFile.ss_logo
        Me.pbBrandNone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbBrandNone.Location = New System.Drawing.Point(3, 58)
        Me.pbBrandNone.Name = "pbBrandNone"
        Me.pbBrandNone.Size = New System.Drawing.Size(99, 46)
        Me.pbBrandNone.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbBrandNone.TabIndex = 19
        Me.pbBrandNone.TabStop = False
        Me.pbBrandNone.Visible = False
        '
        'pbBrandClickGo
        '
        Me.pbBrandClickGo.Image = WinResourceFile.ss_logo_click_and_go_small
        Me.pbBrandClickGo.Location = New System.Drawing.Point(3, 154)
        Me.pbBrandClickGo.Name = "pbBrandClickGo"
        Me.pbBrandClickGo.Size = New System.Drawing.Size(122, 48)
        Me.pbBrandClickGo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbBrandClickGo.TabIndex = 24
        Me.pbBrandClickGo.TabStop = False
        Me.pbBrandClickGo.Visible = False
        '
        'pbBrandEnterprise
        '
        Me.pbBrandEnterprise.Image = WinResourceFile.ss_logo_enterprise_small
        Me.pbBrandEnterprise.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbBrandEnterprise.Location = New System.Drawing.Point(3, 110)
        Me.pbBrandEnterprise.Name = "pbBrandEnterprise"
        Me.pbBrandEnterprise.Size = New System.Drawing.Size(122, 38)
        Me.pbBrandEnterprise.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbBrandEnterprise.TabIndex = 23
        Me.pbBrandEnterprise.TabStop = False
        Me.pbBrandEnterprise.Visible = False
        '
        'pbBrandEvolution
        '
        Me.pbBrandEvolution.Image = WinResourceFile.ss_logo_evolution_small
        Me.pbBrandEvolution.Location = New System.Drawing.Point(3, 3)
        Me.pbBrandEvolution.Name = "pbBrandEvolution"
        Me.pbBrandEvolution.Size = New System.Drawing.Size(122, 49)
        Me.pbBrandEvolution.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbBrandEvolution.TabIndex = 22
        Me.pbBrandEvolution.TabStop = False
        Me.pbBrandEvolution.Visible = False
        '
        'pnlNews
        '
        Me.pnlNews.BackColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.pnlNews.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlNews.Controls.Add(Me.Label4)
        Me.pnlNews.Controls.Add(Me.pbSalestarText)
        Me.pnlNews.Controls.Add(Me.flpChannel)
        Me.pnlNews.Controls.Add(Me.lblVersion)
        Me.pnlNews.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNews.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.pnlNews.Location = New System.Drawing.Point(554, 0)
        Me.pnlNews.Name = "pnlNews"
        Me.pnlNews.Size = New System.Drawing.Size(146, 553)
        Me.pnlNews.TabIndex = 23
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.pbBrandEvolution)
        Me.FlowLayoutPanel1.Controls.Add(Me.pbBrandNone)
        Me.FlowLayoutPanel1.Controls.Add(Me.pbBrandEnterprise)
        Me.FlowLayoutPanel1.Controls.Add(Me.pbBrandClickGo)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(8, 447)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(129, 56)
        Me.FlowLayoutPanel1.TabIndex = 26
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(3, 418)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 26)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Serviced by:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmLogin
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(700, 575)
        Me.Controls.Add(Me.pnlNews)
        Me.Controls.Add(Me.pnlLogin)
        Me.Controls.Add(Me.sbMain)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.pnlSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlWorkstation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlLoginStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLogin.ResumeLayout(False)
        Me.pnlLogin.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInfo.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlProfile.ResumeLayout(False)
        Me.pnlProfile.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAdvanced.ResumeLayout(False)
        Me.pnlAdvanced.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLanguage.ResumeLayout(False)
        Me.pnlLanguage.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.flpChannel.ResumeLayout(False)
        CType(Me.pbRetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRetailInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCallCentre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCallCentreInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbB2B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbB2BInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDistribution, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDistributionInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSalestarText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBrandNone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBrandClickGo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBrandEnterprise, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBrandEvolution, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNews.ResumeLayout(False)
        Me.pnlNews.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
