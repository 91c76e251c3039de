Partial Class frmUserDetails
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserDetails))
        Me.tcUser = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.optRoming = New System.Windows.Forms.CheckBox
        Me.cmbProfile = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbStockLocation = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkAccountManagement = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnSignature = New System.Windows.Forms.Button
        Me.pbSignature = New System.Windows.Forms.PictureBox
        Me.chkShowKeyIndicators = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkSiteManegment = New System.Windows.Forms.RadioButton
        Me.lblPic = New System.Windows.Forms.Label
        Me.chkCompanyManegement = New System.Windows.Forms.RadioButton
        Me.btnLogo = New System.Windows.Forms.Button
        Me.chkSalesStaff = New System.Windows.Forms.RadioButton
        Me.pbLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkStockTake = New System.Windows.Forms.CheckBox
        Me.chkUnAllocated = New System.Windows.Forms.CheckBox
        Me.chkPendingCalls = New System.Windows.Forms.CheckBox
        Me.chkAgedStock = New System.Windows.Forms.CheckBox
        Me.chkPendingSupplierCredit = New System.Windows.Forms.CheckBox
        Me.chkInadequateConn = New System.Windows.Forms.CheckBox
        Me.chkPendingSupRet = New System.Windows.Forms.CheckBox
        Me.optActive = New System.Windows.Forms.CheckBox
        Me.dtpDateJoin = New System.Windows.Forms.DateTimePicker
        Me.lblDateJoin = New System.Windows.Forms.Label
        Me.lblDefSalesChannel = New System.Windows.Forms.Label
        Me.cmbDefSalesChannel = New System.Windows.Forms.ComboBox
        Me.lblDefSite = New System.Windows.Forms.Label
        Me.cmbdefSite = New System.Windows.Forms.ComboBox
        Me.lblEmpCat = New System.Windows.Forms.Label
        Me.cmbEmpCat = New System.Windows.Forms.ComboBox
        Me.txtjobTitle = New System.Windows.Forms.TextBox
        Me.lblJobTitle = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.txtBarcode = New System.Windows.Forms.TextBox
        Me.lblBerCode = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.lblLastName = New System.Windows.Forms.Label
        Me.txtMiddleName = New System.Windows.Forms.TextBox
        Me.lblMiddleName = New System.Windows.Forms.Label
        Me.txtfristName = New System.Windows.Forms.TextBox
        Me.lblFullName = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cmbTitle = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtHomePhone = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtWorkPhone = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbCountry = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtAddress5 = New System.Windows.Forms.TextBox
        Me.txtAddress4 = New System.Windows.Forms.TextBox
        Me.txtAddress3 = New System.Windows.Forms.TextBox
        Me.txtAddress2 = New System.Windows.Forms.TextBox
        Me.txtAddress1 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtPostCode = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txtpSdays = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.rdoChangePasswordNextLogon = New System.Windows.Forms.CheckBox
        Me.rdopasswordexpirewithinDays = New System.Windows.Forms.RadioButton
        Me.rdoPasswordNeverExpires = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblDealerCategory = New System.Windows.Forms.Label
        Me.lblCustomerCategory = New System.Windows.Forms.Label
        Me.cmbSpecifiedDealerCategory = New System.Windows.Forms.ComboBox
        Me.cmbSpecifiedCustomerCategory = New System.Windows.Forms.ComboBox
        Me.rbOnlyCustomersOwnBy = New System.Windows.Forms.RadioButton
        Me.rbSpecifiedCustomerCategory = New System.Windows.Forms.RadioButton
        Me.rbAllCustomers = New System.Windows.Forms.RadioButton
        Me.btnProofSaveAdd = New System.Windows.Forms.Button
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.txtOldPassword = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.dgvRoles = New System.Windows.Forms.DataGridView
        Me.Label24 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtComfirmPassword = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtNewPassWord = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.btnPasswordCancel = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.dgUsertarget = New System.Windows.Forms.DataGridView
        Me.txtAmount = New callarel.CurrencyTextBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnUserTargetCancel = New System.Windows.Forms.Button
        Me.txtWoringDays = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.pnlFunction = New System.Windows.Forms.Panel
        Me.btnUnlock = New System.Windows.Forms.Button
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.rdbSpecifiedCusCategory = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbWorkstation = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.tcUser.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.pbSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgvRoles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.dgUsertarget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFunction.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcUser
        '
        Me.tcUser.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.tcUser.Controls.Add(Me.TabPage1)
        Me.tcUser.Controls.Add(Me.TabPage2)
        Me.tcUser.Controls.Add(Me.TabPage3)
        Me.tcUser.Controls.Add(Me.TabPage4)
        Me.tcUser.Dock = System.Windows.Forms.DockStyle.Top
        Me.tcUser.Location = New System.Drawing.Point(13, 13)
        Me.tcUser.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tcUser.Name = "tcUser"
        Me.tcUser.SelectedIndex = 0
        Me.tcUser.Size = New System.Drawing.Size(1111, 568)
        Me.tcUser.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackgroundImage = CType(resources.GetObject("TabPage1.BackgroundImage"), System.Drawing.Image)
        Me.TabPage1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage1.Controls.Add(Me.cmbWorkstation)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.optRoming)
        Me.TabPage1.Controls.Add(Me.cmbProfile)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.cmbStockLocation)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.chkAccountManagement)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.btnSignature)
        Me.TabPage1.Controls.Add(Me.pbSignature)
        Me.TabPage1.Controls.Add(Me.chkShowKeyIndicators)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.chkSiteManegment)
        Me.TabPage1.Controls.Add(Me.lblPic)
        Me.TabPage1.Controls.Add(Me.chkCompanyManegement)
        Me.TabPage1.Controls.Add(Me.btnLogo)
        Me.TabPage1.Controls.Add(Me.chkSalesStaff)
        Me.TabPage1.Controls.Add(Me.pbLogo)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.optActive)
        Me.TabPage1.Controls.Add(Me.dtpDateJoin)
        Me.TabPage1.Controls.Add(Me.lblDateJoin)
        Me.TabPage1.Controls.Add(Me.lblDefSalesChannel)
        Me.TabPage1.Controls.Add(Me.cmbDefSalesChannel)
        Me.TabPage1.Controls.Add(Me.lblDefSite)
        Me.TabPage1.Controls.Add(Me.cmbdefSite)
        Me.TabPage1.Controls.Add(Me.lblEmpCat)
        Me.TabPage1.Controls.Add(Me.cmbEmpCat)
        Me.TabPage1.Controls.Add(Me.txtjobTitle)
        Me.TabPage1.Controls.Add(Me.lblJobTitle)
        Me.TabPage1.Controls.Add(Me.txtDesc)
        Me.TabPage1.Controls.Add(Me.lblDesc)
        Me.TabPage1.Controls.Add(Me.txtBarcode)
        Me.TabPage1.Controls.Add(Me.lblBerCode)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtLastName)
        Me.TabPage1.Controls.Add(Me.lblLastName)
        Me.TabPage1.Controls.Add(Me.txtMiddleName)
        Me.TabPage1.Controls.Add(Me.lblMiddleName)
        Me.TabPage1.Controls.Add(Me.txtfristName)
        Me.TabPage1.Controls.Add(Me.lblFullName)
        Me.TabPage1.Controls.Add(Me.lblTitle)
        Me.TabPage1.Controls.Add(Me.cmbTitle)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.txtUserName)
        Me.TabPage1.Controls.Add(Me.lblUserName)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(1103, 538)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'optRoming
        '
        Me.optRoming.AutoSize = True
        Me.optRoming.Location = New System.Drawing.Point(469, 328)
        Me.optRoming.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.optRoming.Name = "optRoming"
        Me.optRoming.Size = New System.Drawing.Size(88, 21)
        Me.optRoming.TabIndex = 204
        Me.optRoming.Text = "Roaming "
        Me.ToolTip1.SetToolTip(Me.optRoming, "Allow to select  as sale user from other sites")
        Me.optRoming.UseVisualStyleBackColor = True
        '
        'cmbProfile
        '
        Me.cmbProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProfile.FormattingEnabled = True
        Me.cmbProfile.Location = New System.Drawing.Point(203, 466)
        Me.cmbProfile.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbProfile.Name = "cmbProfile"
        Me.cmbProfile.Size = New System.Drawing.Size(245, 25)
        Me.cmbProfile.TabIndex = 203
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 471)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 17)
        Me.Label7.TabIndex = 202
        Me.Label7.Text = "Profile:"
        '
        'cmbStockLocation
        '
        Me.cmbStockLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStockLocation.FormattingEnabled = True
        Me.cmbStockLocation.Location = New System.Drawing.Point(203, 395)
        Me.cmbStockLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbStockLocation.Name = "cmbStockLocation"
        Me.cmbStockLocation.Size = New System.Drawing.Size(245, 25)
        Me.cmbStockLocation.TabIndex = 201
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 400)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 17)
        Me.Label6.TabIndex = 200
        Me.Label6.Text = "Stock Location:"
        '
        'chkAccountManagement
        '
        Me.chkAccountManagement.AutoSize = True
        Me.chkAccountManagement.BackColor = System.Drawing.Color.Transparent
        Me.chkAccountManagement.Location = New System.Drawing.Point(664, 451)
        Me.chkAccountManagement.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkAccountManagement.Name = "chkAccountManagement"
        Me.chkAccountManagement.Size = New System.Drawing.Size(167, 21)
        Me.chkAccountManagement.TabIndex = 199
        Me.chkAccountManagement.TabStop = True
        Me.chkAccountManagement.Text = "Account Management "
        Me.chkAccountManagement.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(856, 50)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 24)
        Me.Label3.TabIndex = 197
        Me.Label3.Text = "Signature:"
        '
        'btnSignature
        '
        Me.btnSignature.BackgroundImage = CType(resources.GetObject("btnSignature.BackgroundImage"), System.Drawing.Image)
        Me.btnSignature.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSignature.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSignature.Image = WinResourceFile.ss_sub_find
        Me.btnSignature.Location = New System.Drawing.Point(1003, 47)
        Me.btnSignature.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSignature.Name = "btnSignature"
        Me.btnSignature.Size = New System.Drawing.Size(43, 27)
        Me.btnSignature.TabIndex = 196
        Me.btnSignature.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pbSignature
        '
        Me.pbSignature.BackColor = System.Drawing.Color.Transparent
        Me.pbSignature.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbSignature.Location = New System.Drawing.Point(853, 76)
        Me.pbSignature.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pbSignature.Name = "pbSignature"
        Me.pbSignature.Size = New System.Drawing.Size(191, 154)
        Me.pbSignature.TabIndex = 198
        Me.pbSignature.TabStop = False
        '
        'chkShowKeyIndicators
        '
        Me.chkShowKeyIndicators.AutoSize = True
        Me.chkShowKeyIndicators.Location = New System.Drawing.Point(644, 403)
        Me.chkShowKeyIndicators.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkShowKeyIndicators.Name = "chkShowKeyIndicators"
        Me.chkShowKeyIndicators.Size = New System.Drawing.Size(18, 17)
        Me.chkShowKeyIndicators.TabIndex = 195
        Me.chkShowKeyIndicators.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(661, 404)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 17)
        Me.Label1.TabIndex = 194
        Me.Label1.Text = "Show Key Indicators For"
        '
        'chkSiteManegment
        '
        Me.chkSiteManegment.AutoSize = True
        Me.chkSiteManegment.BackColor = System.Drawing.Color.Transparent
        Me.chkSiteManegment.Location = New System.Drawing.Point(664, 476)
        Me.chkSiteManegment.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkSiteManegment.Name = "chkSiteManegment"
        Me.chkSiteManegment.Size = New System.Drawing.Size(134, 21)
        Me.chkSiteManegment.TabIndex = 39
        Me.chkSiteManegment.TabStop = True
        Me.chkSiteManegment.Text = "Site Management"
        Me.chkSiteManegment.UseVisualStyleBackColor = False
        '
        'lblPic
        '
        Me.lblPic.BackColor = System.Drawing.Color.Transparent
        Me.lblPic.Location = New System.Drawing.Point(643, 51)
        Me.lblPic.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPic.Name = "lblPic"
        Me.lblPic.Size = New System.Drawing.Size(60, 24)
        Me.lblPic.TabIndex = 29
        Me.lblPic.Text = "Picture:"
        '
        'chkCompanyManegement
        '
        Me.chkCompanyManegement.AutoSize = True
        Me.chkCompanyManegement.BackColor = System.Drawing.Color.Transparent
        Me.chkCompanyManegement.Location = New System.Drawing.Point(664, 501)
        Me.chkCompanyManegement.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkCompanyManegement.Name = "chkCompanyManegement"
        Me.chkCompanyManegement.Size = New System.Drawing.Size(172, 21)
        Me.chkCompanyManegement.TabIndex = 38
        Me.chkCompanyManegement.TabStop = True
        Me.chkCompanyManegement.Text = "Company Management"
        Me.chkCompanyManegement.UseVisualStyleBackColor = False
        '
        'btnLogo
        '
        Me.btnLogo.BackgroundImage = CType(resources.GetObject("btnLogo.BackgroundImage"), System.Drawing.Image)
        Me.btnLogo.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnLogo.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnLogo.Image = WinResourceFile.ss_sub_find
        Me.btnLogo.Location = New System.Drawing.Point(792, 47)
        Me.btnLogo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnLogo.Name = "btnLogo"
        Me.btnLogo.Size = New System.Drawing.Size(43, 27)
        Me.btnLogo.TabIndex = 29
        Me.btnLogo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkSalesStaff
        '
        Me.chkSalesStaff.AutoSize = True
        Me.chkSalesStaff.BackColor = System.Drawing.Color.Transparent
        Me.chkSalesStaff.Location = New System.Drawing.Point(664, 427)
        Me.chkSalesStaff.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkSalesStaff.Name = "chkSalesStaff"
        Me.chkSalesStaff.Size = New System.Drawing.Size(85, 21)
        Me.chkSalesStaff.TabIndex = 37
        Me.chkSalesStaff.TabStop = True
        Me.chkSalesStaff.Text = "Sale Staff"
        Me.chkSalesStaff.UseVisualStyleBackColor = False
        '
        'pbLogo
        '
        Me.pbLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbLogo.Location = New System.Drawing.Point(643, 76)
        Me.pbLogo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(191, 154)
        Me.pbLogo.TabIndex = 193
        Me.pbLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.chkStockTake)
        Me.GroupBox1.Controls.Add(Me.chkUnAllocated)
        Me.GroupBox1.Controls.Add(Me.chkPendingCalls)
        Me.GroupBox1.Controls.Add(Me.chkAgedStock)
        Me.GroupBox1.Controls.Add(Me.chkPendingSupplierCredit)
        Me.GroupBox1.Controls.Add(Me.chkInadequateConn)
        Me.GroupBox1.Controls.Add(Me.chkPendingSupRet)
        Me.GroupBox1.Location = New System.Drawing.Point(643, 236)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(405, 157)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Show Notifications For"
        '
        'chkStockTake
        '
        Me.chkStockTake.Location = New System.Drawing.Point(8, 123)
        Me.chkStockTake.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkStockTake.Name = "chkStockTake"
        Me.chkStockTake.Size = New System.Drawing.Size(211, 27)
        Me.chkStockTake.TabIndex = 36
        Me.chkStockTake.Text = "Pending Stock Takes"
        Me.chkStockTake.UseVisualStyleBackColor = True
        '
        'chkUnAllocated
        '
        Me.chkUnAllocated.Location = New System.Drawing.Point(227, 92)
        Me.chkUnAllocated.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkUnAllocated.Name = "chkUnAllocated"
        Me.chkUnAllocated.Size = New System.Drawing.Size(211, 27)
        Me.chkUnAllocated.TabIndex = 35
        Me.chkUnAllocated.Text = "Unallocated Renewals"
        Me.chkUnAllocated.UseVisualStyleBackColor = True
        '
        'chkPendingCalls
        '
        Me.chkPendingCalls.Location = New System.Drawing.Point(8, 92)
        Me.chkPendingCalls.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkPendingCalls.Name = "chkPendingCalls"
        Me.chkPendingCalls.Size = New System.Drawing.Size(211, 27)
        Me.chkPendingCalls.TabIndex = 34
        Me.chkPendingCalls.Text = "Pending Calls"
        Me.chkPendingCalls.UseVisualStyleBackColor = True
        '
        'chkAgedStock
        '
        Me.chkAgedStock.Location = New System.Drawing.Point(227, 60)
        Me.chkAgedStock.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkAgedStock.Name = "chkAgedStock"
        Me.chkAgedStock.Size = New System.Drawing.Size(211, 27)
        Me.chkAgedStock.TabIndex = 33
        Me.chkAgedStock.Text = "Aged Stock"
        Me.chkAgedStock.UseVisualStyleBackColor = True
        '
        'chkPendingSupplierCredit
        '
        Me.chkPendingSupplierCredit.Location = New System.Drawing.Point(227, 25)
        Me.chkPendingSupplierCredit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkPendingSupplierCredit.Name = "chkPendingSupplierCredit"
        Me.chkPendingSupplierCredit.Size = New System.Drawing.Size(211, 27)
        Me.chkPendingSupplierCredit.TabIndex = 31
        Me.chkPendingSupplierCredit.Text = "Pending Supplier Credit notes "
        Me.chkPendingSupplierCredit.UseVisualStyleBackColor = True
        '
        'chkInadequateConn
        '
        Me.chkInadequateConn.Location = New System.Drawing.Point(8, 60)
        Me.chkInadequateConn.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkInadequateConn.Name = "chkInadequateConn"
        Me.chkInadequateConn.Size = New System.Drawing.Size(211, 27)
        Me.chkInadequateConn.TabIndex = 32
        Me.chkInadequateConn.Text = "Inadequate Connection proof "
        Me.chkInadequateConn.UseVisualStyleBackColor = True
        '
        'chkPendingSupRet
        '
        Me.chkPendingSupRet.Location = New System.Drawing.Point(8, 25)
        Me.chkPendingSupRet.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkPendingSupRet.Name = "chkPendingSupRet"
        Me.chkPendingSupRet.Size = New System.Drawing.Size(211, 27)
        Me.chkPendingSupRet.TabIndex = 30
        Me.chkPendingSupRet.Text = "Pending Supplier Returns "
        Me.chkPendingSupRet.UseVisualStyleBackColor = True
        '
        'optActive
        '
        Me.optActive.BackColor = System.Drawing.Color.Transparent
        Me.optActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optActive.Checked = True
        Me.optActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.optActive.Location = New System.Drawing.Point(643, 14)
        Me.optActive.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.optActive.Name = "optActive"
        Me.optActive.Size = New System.Drawing.Size(213, 27)
        Me.optActive.TabIndex = 28
        Me.optActive.Text = "Is Active"
        Me.optActive.UseVisualStyleBackColor = False
        '
        'dtpDateJoin
        '
        Me.dtpDateJoin.Checked = False
        Me.dtpDateJoin.CustomFormat = "MMM/dd/yyyy"
        Me.dtpDateJoin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateJoin.Location = New System.Drawing.Point(203, 430)
        Me.dtpDateJoin.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dtpDateJoin.Name = "dtpDateJoin"
        Me.dtpDateJoin.ShowCheckBox = True
        Me.dtpDateJoin.Size = New System.Drawing.Size(245, 24)
        Me.dtpDateJoin.TabIndex = 27
        '
        'lblDateJoin
        '
        Me.lblDateJoin.BackColor = System.Drawing.Color.Transparent
        Me.lblDateJoin.Location = New System.Drawing.Point(8, 433)
        Me.lblDateJoin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDateJoin.Name = "lblDateJoin"
        Me.lblDateJoin.Size = New System.Drawing.Size(167, 22)
        Me.lblDateJoin.TabIndex = 26
        Me.lblDateJoin.Text = "Date Joined:"
        '
        'lblDefSalesChannel
        '
        Me.lblDefSalesChannel.BackColor = System.Drawing.Color.Transparent
        Me.lblDefSalesChannel.Location = New System.Drawing.Point(8, 362)
        Me.lblDefSalesChannel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDefSalesChannel.Name = "lblDefSalesChannel"
        Me.lblDefSalesChannel.Size = New System.Drawing.Size(167, 22)
        Me.lblDefSalesChannel.TabIndex = 24
        Me.lblDefSalesChannel.Text = "Default Sales Channel:"
        '
        'cmbDefSalesChannel
        '
        Me.cmbDefSalesChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefSalesChannel.Location = New System.Drawing.Point(203, 360)
        Me.cmbDefSalesChannel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDefSalesChannel.Name = "cmbDefSalesChannel"
        Me.cmbDefSalesChannel.Size = New System.Drawing.Size(245, 25)
        Me.cmbDefSalesChannel.TabIndex = 25
        '
        'lblDefSite
        '
        Me.lblDefSite.BackColor = System.Drawing.Color.Transparent
        Me.lblDefSite.Location = New System.Drawing.Point(8, 327)
        Me.lblDefSite.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDefSite.Name = "lblDefSite"
        Me.lblDefSite.Size = New System.Drawing.Size(139, 22)
        Me.lblDefSite.TabIndex = 22
        Me.lblDefSite.Text = "Default Site:"
        '
        'cmbdefSite
        '
        Me.cmbdefSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbdefSite.Location = New System.Drawing.Point(203, 324)
        Me.cmbdefSite.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbdefSite.Name = "cmbdefSite"
        Me.cmbdefSite.Size = New System.Drawing.Size(245, 25)
        Me.cmbdefSite.TabIndex = 23
        '
        'lblEmpCat
        '
        Me.lblEmpCat.BackColor = System.Drawing.Color.Transparent
        Me.lblEmpCat.Location = New System.Drawing.Point(8, 292)
        Me.lblEmpCat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEmpCat.Name = "lblEmpCat"
        Me.lblEmpCat.Size = New System.Drawing.Size(187, 22)
        Me.lblEmpCat.TabIndex = 20
        Me.lblEmpCat.Text = "Employee Category:"
        '
        'cmbEmpCat
        '
        Me.cmbEmpCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmpCat.Location = New System.Drawing.Point(203, 289)
        Me.cmbEmpCat.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbEmpCat.Name = "cmbEmpCat"
        Me.cmbEmpCat.Size = New System.Drawing.Size(245, 25)
        Me.cmbEmpCat.TabIndex = 21
        '
        'txtjobTitle
        '
        Me.txtjobTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtjobTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtjobTitle.Location = New System.Drawing.Point(203, 254)
        Me.txtjobTitle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtjobTitle.MaxLength = 50
        Me.txtjobTitle.Name = "txtjobTitle"
        Me.txtjobTitle.Size = New System.Drawing.Size(359, 24)
        Me.txtjobTitle.TabIndex = 19
        '
        'lblJobTitle
        '
        Me.lblJobTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblJobTitle.Location = New System.Drawing.Point(8, 256)
        Me.lblJobTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblJobTitle.Name = "lblJobTitle"
        Me.lblJobTitle.Size = New System.Drawing.Size(139, 22)
        Me.lblJobTitle.TabIndex = 18
        Me.lblJobTitle.Text = "Job Title:"
        '
        'txtDesc
        '
        Me.txtDesc.BackColor = System.Drawing.SystemColors.Window
        Me.txtDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.Location = New System.Drawing.Point(203, 218)
        Me.txtDesc.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtDesc.MaxLength = 50
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(359, 24)
        Me.txtDesc.TabIndex = 17
        '
        'lblDesc
        '
        Me.lblDesc.BackColor = System.Drawing.Color.Transparent
        Me.lblDesc.Location = New System.Drawing.Point(8, 221)
        Me.lblDesc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(139, 22)
        Me.lblDesc.TabIndex = 16
        Me.lblDesc.Text = "Description:"
        '
        'txtBarcode
        '
        Me.txtBarcode.BackColor = System.Drawing.SystemColors.Window
        Me.txtBarcode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarcode.Location = New System.Drawing.Point(203, 183)
        Me.txtBarcode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtBarcode.MaxLength = 50
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(359, 24)
        Me.txtBarcode.TabIndex = 15
        '
        'lblBerCode
        '
        Me.lblBerCode.BackColor = System.Drawing.Color.Transparent
        Me.lblBerCode.Location = New System.Drawing.Point(8, 186)
        Me.lblBerCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBerCode.Name = "lblBerCode"
        Me.lblBerCode.Size = New System.Drawing.Size(139, 22)
        Me.lblBerCode.TabIndex = 14
        Me.lblBerCode.Text = "Bar Code:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(565, 80)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 22)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "*"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(565, 150)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 22)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "*"
        '
        'txtLastName
        '
        Me.txtLastName.BackColor = System.Drawing.SystemColors.Window
        Me.txtLastName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastName.Location = New System.Drawing.Point(203, 148)
        Me.txtLastName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtLastName.MaxLength = 30
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(359, 24)
        Me.txtLastName.TabIndex = 12
        '
        'lblLastName
        '
        Me.lblLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblLastName.Location = New System.Drawing.Point(8, 150)
        Me.lblLastName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(139, 22)
        Me.lblLastName.TabIndex = 11
        Me.lblLastName.Text = "Last Name:"
        '
        'txtMiddleName
        '
        Me.txtMiddleName.BackColor = System.Drawing.SystemColors.Window
        Me.txtMiddleName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMiddleName.Location = New System.Drawing.Point(203, 112)
        Me.txtMiddleName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMiddleName.MaxLength = 20
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.Size = New System.Drawing.Size(359, 24)
        Me.txtMiddleName.TabIndex = 10
        '
        'lblMiddleName
        '
        Me.lblMiddleName.BackColor = System.Drawing.Color.Transparent
        Me.lblMiddleName.Location = New System.Drawing.Point(8, 115)
        Me.lblMiddleName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMiddleName.Name = "lblMiddleName"
        Me.lblMiddleName.Size = New System.Drawing.Size(139, 22)
        Me.lblMiddleName.TabIndex = 9
        Me.lblMiddleName.Text = "Middle Name:"
        '
        'txtfristName
        '
        Me.txtfristName.BackColor = System.Drawing.SystemColors.Window
        Me.txtfristName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfristName.Location = New System.Drawing.Point(203, 77)
        Me.txtfristName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtfristName.MaxLength = 20
        Me.txtfristName.Name = "txtfristName"
        Me.txtfristName.Size = New System.Drawing.Size(359, 24)
        Me.txtfristName.TabIndex = 7
        '
        'lblFullName
        '
        Me.lblFullName.BackColor = System.Drawing.Color.Transparent
        Me.lblFullName.Location = New System.Drawing.Point(8, 80)
        Me.lblFullName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFullName.Name = "lblFullName"
        Me.lblFullName.Size = New System.Drawing.Size(139, 22)
        Me.lblFullName.TabIndex = 6
        Me.lblFullName.Text = "First Name:"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Location = New System.Drawing.Point(8, 44)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(139, 22)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "Title:"
        '
        'cmbTitle
        '
        Me.cmbTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTitle.Location = New System.Drawing.Point(203, 42)
        Me.cmbTitle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbTitle.Name = "cmbTitle"
        Me.cmbTitle.Size = New System.Drawing.Size(245, 25)
        Me.cmbTitle.TabIndex = 5
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Red
        Me.Label20.Location = New System.Drawing.Point(457, 9)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(15, 22)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "*"
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.SystemColors.Window
        Me.txtUserName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.Location = New System.Drawing.Point(203, 7)
        Me.txtUserName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtUserName.MaxLength = 20
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(245, 24)
        Me.txtUserName.TabIndex = 2
        '
        'lblUserName
        '
        Me.lblUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblUserName.Location = New System.Drawing.Point(8, 9)
        Me.lblUserName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(139, 22)
        Me.lblUserName.TabIndex = 1
        Me.lblUserName.Text = "Username:"
        '
        'TabPage2
        '
        Me.TabPage2.BackgroundImage = CType(resources.GetObject("TabPage2.BackgroundImage"), System.Drawing.Image)
        Me.TabPage2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage2.Controls.Add(Me.txtEmail)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.txtMobile)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.txtHomePhone)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.txtWorkPhone)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.cmbCountry)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtCity)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.txtAddress5)
        Me.TabPage2.Controls.Add(Me.txtAddress4)
        Me.TabPage2.Controls.Add(Me.txtAddress3)
        Me.TabPage2.Controls.Add(Me.txtAddress2)
        Me.TabPage2.Controls.Add(Me.txtAddress1)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.txtPostCode)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(1103, 538)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Contact"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(195, 420)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(287, 24)
        Me.txtEmail.TabIndex = 19
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 420)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(179, 27)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "Email:"
        '
        'txtMobile
        '
        Me.txtMobile.BackColor = System.Drawing.SystemColors.Window
        Me.txtMobile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.Location = New System.Drawing.Point(195, 384)
        Me.txtMobile.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMobile.MaxLength = 50
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(287, 24)
        Me.txtMobile.TabIndex = 17
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 384)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(179, 27)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "Mobile:"
        '
        'txtHomePhone
        '
        Me.txtHomePhone.BackColor = System.Drawing.SystemColors.Window
        Me.txtHomePhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHomePhone.Location = New System.Drawing.Point(195, 349)
        Me.txtHomePhone.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtHomePhone.MaxLength = 50
        Me.txtHomePhone.Name = "txtHomePhone"
        Me.txtHomePhone.Size = New System.Drawing.Size(287, 24)
        Me.txtHomePhone.TabIndex = 15
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 349)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(179, 27)
        Me.Label19.TabIndex = 14
        Me.Label19.Text = "Home Phone:"
        '
        'txtWorkPhone
        '
        Me.txtWorkPhone.BackColor = System.Drawing.SystemColors.Window
        Me.txtWorkPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWorkPhone.Location = New System.Drawing.Point(195, 314)
        Me.txtWorkPhone.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtWorkPhone.MaxLength = 50
        Me.txtWorkPhone.Name = "txtWorkPhone"
        Me.txtWorkPhone.Size = New System.Drawing.Size(287, 24)
        Me.txtWorkPhone.TabIndex = 13
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 314)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(179, 27)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "Work Phone:"
        '
        'cmbCountry
        '
        Me.cmbCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCountry.Location = New System.Drawing.Point(195, 279)
        Me.cmbCountry.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbCountry.Name = "cmbCountry"
        Me.cmbCountry.Size = New System.Drawing.Size(287, 25)
        Me.cmbCountry.TabIndex = 11
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 279)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(179, 27)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = "Country:"
        '
        'txtCity
        '
        Me.txtCity.BackColor = System.Drawing.SystemColors.Window
        Me.txtCity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(195, 243)
        Me.txtCity.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(287, 24)
        Me.txtCity.TabIndex = 9
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 243)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(179, 27)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "City/Town:"
        '
        'txtAddress5
        '
        Me.txtAddress5.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress5.Location = New System.Drawing.Point(195, 208)
        Me.txtAddress5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAddress5.MaxLength = 50
        Me.txtAddress5.Name = "txtAddress5"
        Me.txtAddress5.Size = New System.Drawing.Size(557, 24)
        Me.txtAddress5.TabIndex = 7
        '
        'txtAddress4
        '
        Me.txtAddress4.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress4.Location = New System.Drawing.Point(195, 173)
        Me.txtAddress4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAddress4.MaxLength = 50
        Me.txtAddress4.Name = "txtAddress4"
        Me.txtAddress4.Size = New System.Drawing.Size(557, 24)
        Me.txtAddress4.TabIndex = 6
        '
        'txtAddress3
        '
        Me.txtAddress3.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress3.Location = New System.Drawing.Point(195, 137)
        Me.txtAddress3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAddress3.MaxLength = 50
        Me.txtAddress3.Name = "txtAddress3"
        Me.txtAddress3.Size = New System.Drawing.Size(557, 24)
        Me.txtAddress3.TabIndex = 5
        '
        'txtAddress2
        '
        Me.txtAddress2.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress2.Location = New System.Drawing.Point(195, 102)
        Me.txtAddress2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAddress2.MaxLength = 50
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(557, 24)
        Me.txtAddress2.TabIndex = 4
        '
        'txtAddress1
        '
        Me.txtAddress1.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress1.Location = New System.Drawing.Point(195, 67)
        Me.txtAddress1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAddress1.MaxLength = 50
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(557, 24)
        Me.txtAddress1.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 67)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(179, 27)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Address:"
        '
        'txtPostCode
        '
        Me.txtPostCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtPostCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPostCode.Location = New System.Drawing.Point(195, 31)
        Me.txtPostCode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPostCode.MaxLength = 10
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(287, 24)
        Me.txtPostCode.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 31)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(139, 22)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Post Code: "
        '
        'TabPage3
        '
        Me.TabPage3.BackgroundImage = CType(resources.GetObject("TabPage3.BackgroundImage"), System.Drawing.Image)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.btnProofSaveAdd)
        Me.TabPage3.Controls.Add(Me.chkSelectAll)
        Me.TabPage3.Controls.Add(Me.txtOldPassword)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.Label24)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.btnPasswordCancel)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1103, 538)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Permission & Password "
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtpSdays)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.rdoChangePasswordNextLogon)
        Me.GroupBox6.Controls.Add(Me.rdopasswordexpirewithinDays)
        Me.GroupBox6.Controls.Add(Me.rdoPasswordNeverExpires)
        Me.GroupBox6.Location = New System.Drawing.Point(543, 128)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox6.Size = New System.Drawing.Size(504, 133)
        Me.GroupBox6.TabIndex = 119
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Password Policy"
        '
        'txtpSdays
        '
        Me.txtpSdays.Location = New System.Drawing.Point(203, 55)
        Me.txtpSdays.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtpSdays.MaxLength = 3
        Me.txtpSdays.Name = "txtpSdays"
        Me.txtpSdays.Size = New System.Drawing.Size(41, 24)
        Me.txtpSdays.TabIndex = 6
        Me.txtpSdays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(245, 59)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 22)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Day(s)"
        '
        'rdoChangePasswordNextLogon
        '
        Me.rdoChangePasswordNextLogon.AutoSize = True
        Me.rdoChangePasswordNextLogon.Location = New System.Drawing.Point(20, 94)
        Me.rdoChangePasswordNextLogon.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rdoChangePasswordNextLogon.Name = "rdoChangePasswordNextLogon"
        Me.rdoChangePasswordNextLogon.Size = New System.Drawing.Size(297, 21)
        Me.rdoChangePasswordNextLogon.TabIndex = 3
        Me.rdoChangePasswordNextLogon.Text = "User to Change the Password at Next Login"
        Me.rdoChangePasswordNextLogon.UseVisualStyleBackColor = True
        '
        'rdopasswordexpirewithinDays
        '
        Me.rdopasswordexpirewithinDays.AutoSize = True
        Me.rdopasswordexpirewithinDays.Location = New System.Drawing.Point(20, 56)
        Me.rdopasswordexpirewithinDays.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rdopasswordexpirewithinDays.Name = "rdopasswordexpirewithinDays"
        Me.rdopasswordexpirewithinDays.Size = New System.Drawing.Size(174, 21)
        Me.rdopasswordexpirewithinDays.TabIndex = 2
        Me.rdopasswordexpirewithinDays.Text = "Password Expires within"
        Me.rdopasswordexpirewithinDays.UseVisualStyleBackColor = True
        '
        'rdoPasswordNeverExpires
        '
        Me.rdoPasswordNeverExpires.AutoSize = True
        Me.rdoPasswordNeverExpires.Checked = True
        Me.rdoPasswordNeverExpires.Location = New System.Drawing.Point(20, 26)
        Me.rdoPasswordNeverExpires.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rdoPasswordNeverExpires.Name = "rdoPasswordNeverExpires"
        Me.rdoPasswordNeverExpires.Size = New System.Drawing.Size(175, 21)
        Me.rdoPasswordNeverExpires.TabIndex = 1
        Me.rdoPasswordNeverExpires.TabStop = True
        Me.rdoPasswordNeverExpires.Text = "Password Never Expires"
        Me.rdoPasswordNeverExpires.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblDealerCategory)
        Me.GroupBox2.Controls.Add(Me.lblCustomerCategory)
        Me.GroupBox2.Controls.Add(Me.cmbSpecifiedDealerCategory)
        Me.GroupBox2.Controls.Add(Me.cmbSpecifiedCustomerCategory)
        Me.GroupBox2.Controls.Add(Me.rbOnlyCustomersOwnBy)
        Me.GroupBox2.Controls.Add(Me.rbSpecifiedCustomerCategory)
        Me.GroupBox2.Controls.Add(Me.rbAllCustomers)
        Me.GroupBox2.Location = New System.Drawing.Point(543, 269)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(504, 183)
        Me.GroupBox2.TabIndex = 118
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Customer Data Access Rights"
        '
        'lblDealerCategory
        '
        Me.lblDealerCategory.Location = New System.Drawing.Point(64, 118)
        Me.lblDealerCategory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDealerCategory.Name = "lblDealerCategory"
        Me.lblDealerCategory.Size = New System.Drawing.Size(139, 22)
        Me.lblDealerCategory.TabIndex = 6
        Me.lblDealerCategory.Text = "Dealer category"
        '
        'lblCustomerCategory
        '
        Me.lblCustomerCategory.Location = New System.Drawing.Point(64, 82)
        Me.lblCustomerCategory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCustomerCategory.Name = "lblCustomerCategory"
        Me.lblCustomerCategory.Size = New System.Drawing.Size(139, 22)
        Me.lblCustomerCategory.TabIndex = 5
        Me.lblCustomerCategory.Text = "Customer category"
        '
        'cmbSpecifiedDealerCategory
        '
        Me.cmbSpecifiedDealerCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpecifiedDealerCategory.Location = New System.Drawing.Point(219, 118)
        Me.cmbSpecifiedDealerCategory.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbSpecifiedDealerCategory.Name = "cmbSpecifiedDealerCategory"
        Me.cmbSpecifiedDealerCategory.Size = New System.Drawing.Size(271, 25)
        Me.cmbSpecifiedDealerCategory.TabIndex = 4
        '
        'cmbSpecifiedCustomerCategory
        '
        Me.cmbSpecifiedCustomerCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpecifiedCustomerCategory.Location = New System.Drawing.Point(219, 82)
        Me.cmbSpecifiedCustomerCategory.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbSpecifiedCustomerCategory.Name = "cmbSpecifiedCustomerCategory"
        Me.cmbSpecifiedCustomerCategory.Size = New System.Drawing.Size(271, 25)
        Me.cmbSpecifiedCustomerCategory.TabIndex = 3
        '
        'rbOnlyCustomersOwnBy
        '
        Me.rbOnlyCustomersOwnBy.AutoSize = True
        Me.rbOnlyCustomersOwnBy.Location = New System.Drawing.Point(20, 145)
        Me.rbOnlyCustomersOwnBy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rbOnlyCustomersOwnBy.Name = "rbOnlyCustomersOwnBy"
        Me.rbOnlyCustomersOwnBy.Size = New System.Drawing.Size(175, 21)
        Me.rbOnlyCustomersOwnBy.TabIndex = 2
        Me.rbOnlyCustomersOwnBy.Text = "Only customers own by"
        Me.rbOnlyCustomersOwnBy.UseVisualStyleBackColor = True
        '
        'rbSpecifiedCustomerCategory
        '
        Me.rbSpecifiedCustomerCategory.AutoSize = True
        Me.rbSpecifiedCustomerCategory.Location = New System.Drawing.Point(20, 56)
        Me.rbSpecifiedCustomerCategory.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rbSpecifiedCustomerCategory.Name = "rbSpecifiedCustomerCategory"
        Me.rbSpecifiedCustomerCategory.Size = New System.Drawing.Size(141, 21)
        Me.rbSpecifiedCustomerCategory.TabIndex = 1
        Me.rbSpecifiedCustomerCategory.Text = "Specified category"
        Me.rbSpecifiedCustomerCategory.UseVisualStyleBackColor = True
        '
        'rbAllCustomers
        '
        Me.rbAllCustomers.AutoSize = True
        Me.rbAllCustomers.Checked = True
        Me.rbAllCustomers.Location = New System.Drawing.Point(20, 26)
        Me.rbAllCustomers.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rbAllCustomers.Name = "rbAllCustomers"
        Me.rbAllCustomers.Size = New System.Drawing.Size(109, 21)
        Me.rbAllCustomers.TabIndex = 0
        Me.rbAllCustomers.TabStop = True
        Me.rbAllCustomers.Text = "All customers"
        Me.rbAllCustomers.UseVisualStyleBackColor = True
        '
        'btnProofSaveAdd
        '
        Me.btnProofSaveAdd.BackgroundImage = CType(resources.GetObject("btnProofSaveAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnProofSaveAdd.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProofSaveAdd.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProofSaveAdd.Image = WinResourceFile.ss_sub_ok
        Me.btnProofSaveAdd.Location = New System.Drawing.Point(799, 332)
        Me.btnProofSaveAdd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnProofSaveAdd.Name = "btnProofSaveAdd"
        Me.btnProofSaveAdd.Size = New System.Drawing.Size(120, 50)
        Me.btnProofSaveAdd.TabIndex = 3
        Me.btnProofSaveAdd.Text = "OK"
        Me.btnProofSaveAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofSaveAdd.UseVisualStyleBackColor = True
        Me.btnProofSaveAdd.Visible = False
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Location = New System.Drawing.Point(16, 460)
        Me.chkSelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(82, 21)
        Me.chkSelectAll.TabIndex = 1
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'txtOldPassword
        '
        Me.txtOldPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtOldPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldPassword.Location = New System.Drawing.Point(761, 390)
        Me.txtOldPassword.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtOldPassword.MaxLength = 50
        Me.txtOldPassword.Name = "txtOldPassword"
        Me.txtOldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPassword.Size = New System.Drawing.Size(287, 24)
        Me.txtOldPassword.TabIndex = 2
        Me.txtOldPassword.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dgvRoles)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox4.Size = New System.Drawing.Size(527, 437)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Permission "
        '
        'dgvRoles
        '
        Me.dgvRoles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRoles.Location = New System.Drawing.Point(8, 25)
        Me.dgvRoles.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvRoles.Name = "dgvRoles"
        Me.dgvRoles.Size = New System.Drawing.Size(511, 404)
        Me.dgvRoles.TabIndex = 0
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(575, 390)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(139, 22)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Old Password:"
        Me.Label24.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtComfirmPassword)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.txtNewPassWord)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Location = New System.Drawing.Point(543, 16)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(504, 105)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Password"
        '
        'txtComfirmPassword
        '
        Me.txtComfirmPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtComfirmPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComfirmPassword.Location = New System.Drawing.Point(203, 61)
        Me.txtComfirmPassword.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtComfirmPassword.MaxLength = 50
        Me.txtComfirmPassword.Name = "txtComfirmPassword"
        Me.txtComfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtComfirmPassword.Size = New System.Drawing.Size(287, 24)
        Me.txtComfirmPassword.TabIndex = 4
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(16, 61)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(139, 22)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "Confirm Password: "
        '
        'txtNewPassWord
        '
        Me.txtNewPassWord.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewPassWord.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPassWord.Location = New System.Drawing.Point(203, 26)
        Me.txtNewPassWord.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNewPassWord.MaxLength = 50
        Me.txtNewPassWord.Name = "txtNewPassWord"
        Me.txtNewPassWord.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassWord.Size = New System.Drawing.Size(287, 24)
        Me.txtNewPassWord.TabIndex = 3
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(16, 26)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(139, 22)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "New Password: "
        '
        'btnPasswordCancel
        '
        Me.btnPasswordCancel.BackgroundImage = CType(resources.GetObject("btnPasswordCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnPasswordCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPasswordCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPasswordCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPasswordCancel.Image = WinResourceFile.ss_sub_cancel
        Me.btnPasswordCancel.Location = New System.Drawing.Point(927, 332)
        Me.btnPasswordCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnPasswordCancel.Name = "btnPasswordCancel"
        Me.btnPasswordCancel.Size = New System.Drawing.Size(120, 50)
        Me.btnPasswordCancel.TabIndex = 117
        Me.btnPasswordCancel.Text = "Cancel"
        Me.btnPasswordCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPasswordCancel.Visible = False
        '
        'TabPage4
        '
        Me.TabPage4.BackgroundImage = CType(resources.GetObject("TabPage4.BackgroundImage"), System.Drawing.Image)
        Me.TabPage4.Controls.Add(Me.dgUsertarget)
        Me.TabPage4.Controls.Add(Me.txtAmount)
        Me.TabPage4.Controls.Add(Me.btnAdd)
        Me.TabPage4.Controls.Add(Me.btnUserTargetCancel)
        Me.TabPage4.Controls.Add(Me.txtWoringDays)
        Me.TabPage4.Controls.Add(Me.Label29)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.cmbYear)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.cmbMonth)
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1103, 538)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "User Target"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'dgUsertarget
        '
        Me.dgUsertarget.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgUsertarget.Location = New System.Drawing.Point(0, 95)
        Me.dgUsertarget.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgUsertarget.Name = "dgUsertarget"
        Me.dgUsertarget.RowHeadersWidth = 22
        Me.dgUsertarget.Size = New System.Drawing.Size(831, 392)
        Me.dgUsertarget.TabIndex = 9
        '
        'txtAmount
        '
        Me.txtAmount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtAmount.Location = New System.Drawing.Point(100, 60)
        Me.txtAmount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(161, 24)
        Me.txtAmount.TabIndex = 4
        Me.txtAmount.Text = "0.0"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnAdd
        '
        Me.btnAdd.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAdd.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.Location = New System.Drawing.Point(711, 33)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(120, 50)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "Add"
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnUserTargetCancel
        '
        Me.btnUserTargetCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUserTargetCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUserTargetCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUserTargetCancel.Image = CType(resources.GetObject("btnUserTargetCancel.Image"), System.Drawing.Image)
        Me.btnUserTargetCancel.Location = New System.Drawing.Point(583, 33)
        Me.btnUserTargetCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnUserTargetCancel.Name = "btnUserTargetCancel"
        Me.btnUserTargetCancel.Size = New System.Drawing.Size(120, 50)
        Me.btnUserTargetCancel.TabIndex = 7
        Me.btnUserTargetCancel.Text = "Cancel"
        Me.btnUserTargetCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtWoringDays
        '
        Me.txtWoringDays.BackColor = System.Drawing.SystemColors.Window
        Me.txtWoringDays.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWoringDays.Location = New System.Drawing.Point(416, 60)
        Me.txtWoringDays.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtWoringDays.MaxLength = 50
        Me.txtWoringDays.Name = "txtWoringDays"
        Me.txtWoringDays.Size = New System.Drawing.Size(157, 24)
        Me.txtWoringDays.TabIndex = 6
        Me.txtWoringDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(293, 60)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(115, 22)
        Me.Label29.TabIndex = 5
        Me.Label29.Text = "Working Days:"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(4, 64)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 22)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Amount:"
        '
        'cmbYear
        '
        Me.cmbYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbYear.Location = New System.Drawing.Point(416, 25)
        Me.cmbYear.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(157, 25)
        Me.cmbYear.TabIndex = 3
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(293, 25)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(167, 22)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "Year:"
        '
        'cmbMonth
        '
        Me.cmbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth.Location = New System.Drawing.Point(100, 25)
        Me.cmbMonth.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(157, 25)
        Me.cmbMonth.TabIndex = 1
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(4, 25)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(167, 22)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Month:"
        '
        'pnlFunction
        '
        Me.pnlFunction.BackColor = System.Drawing.Color.Transparent
        Me.pnlFunction.Controls.Add(Me.btnUnlock)
        Me.pnlFunction.Controls.Add(Me.Panel9)
        Me.pnlFunction.Controls.Add(Me.btnSave)
        Me.pnlFunction.Controls.Add(Me.btnCancel)
        Me.pnlFunction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFunction.Location = New System.Drawing.Point(13, 587)
        Me.pnlFunction.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlFunction.Name = "pnlFunction"
        Me.pnlFunction.Size = New System.Drawing.Size(1111, 72)
        Me.pnlFunction.TabIndex = 197
        '
        'btnUnlock
        '
        Me.btnUnlock.BackgroundImage = CType(resources.GetObject("btnUnlock.BackgroundImage"), System.Drawing.Image)
        Me.btnUnlock.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUnlock.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUnlock.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnlock.Image = WinResourceFile.ss_sub_override
        Me.btnUnlock.Location = New System.Drawing.Point(0, 22)
        Me.btnUnlock.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnUnlock.Name = "btnUnlock"
        Me.btnUnlock.Size = New System.Drawing.Size(120, 50)
        Me.btnUnlock.TabIndex = 14
        Me.btnUnlock.Text = "Unlock"
        Me.btnUnlock.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox5)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1111, 13)
        Me.Panel9.TabIndex = 13
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Black
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox5.Location = New System.Drawing.Point(0, 12)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox5.Size = New System.Drawing.Size(1111, 1)
        Me.GroupBox5.TabIndex = 233
        Me.GroupBox5.TabStop = False
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(819, 22)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 50)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(945, 22)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 50)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Role"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 320
        '
        'rdbSpecifiedCusCategory
        '
        Me.rdbSpecifiedCusCategory.AutoSize = True
        Me.rdbSpecifiedCusCategory.Location = New System.Drawing.Point(15, 43)
        Me.rdbSpecifiedCusCategory.Name = "rdbSpecifiedCusCategory"
        Me.rdbSpecifiedCusCategory.Size = New System.Drawing.Size(161, 17)
        Me.rdbSpecifiedCusCategory.TabIndex = 1
        Me.rdbSpecifiedCusCategory.TabStop = True
        Me.rdbSpecifiedCusCategory.Text = "Specified customer category"
        Me.rdbSpecifiedCusCategory.UseVisualStyleBackColor = True
        '
        'cmbWorkstation
        '
        Me.cmbWorkstation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWorkstation.FormattingEnabled = True
        Me.cmbWorkstation.Location = New System.Drawing.Point(203, 501)
        Me.cmbWorkstation.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbWorkstation.Name = "cmbWorkstation"
        Me.cmbWorkstation.Size = New System.Drawing.Size(245, 25)
        Me.cmbWorkstation.TabIndex = 206
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 506)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(184, 17)
        Me.Label8.TabIndex = 205
        Me.Label8.Text = "Default Workstation for Web"
        '
        'frmUserDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1137, 672)
        Me.Controls.Add(Me.pnlFunction)
        Me.Controls.Add(Me.tcUser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserDetails"
        Me.Padding = New System.Windows.Forms.Padding(13, 13, 13, 13)
        Me.Text = "user details"
        Me.tcUser.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.pbSignature, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgvRoles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.dgUsertarget, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFunction.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
