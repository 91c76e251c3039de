Partial Class frmSupplierSetup
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupplierSetup))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.tcSupplier = New System.Windows.Forms.TabControl()
        Me.tpGeneral = New System.Windows.Forms.TabPage()
        Me.cmbSupplierCategory = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.txtAddressLine4 = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtAddressLine3 = New System.Windows.Forms.TextBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.cmbCountry = New System.Windows.Forms.ComboBox()
        Me.lblCountryID = New System.Windows.Forms.Label()
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox()
        Me.txtAddressLine2 = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.btnPostCode = New System.Windows.Forms.Button()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtMiddleName = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbTitle = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnFileSearch = New System.Windows.Forms.Button()
        Me.pbxLogo = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkSupplierType = New System.Windows.Forms.CheckedListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSupplierReference = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.tpAdvanced = New System.Windows.Forms.TabPage()
        Me.chkVATNotApplicable = New System.Windows.Forms.CheckBox()
        Me.txtWarrantyDetailLink = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtSSDealerCode = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lnkDeliveryAddressLength = New System.Windows.Forms.LinkLabel()
        Me.grpEmployee = New System.Windows.Forms.GroupBox()
        Me.cmbEmployee = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.chkAllowDirectAccess = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtPOEmail = New System.Windows.Forms.TextBox()
        Me.txtCourierLink = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtReturnWindow = New callarel.NumericTextBox()
        Me.txtGenericsupplierCode = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtCommissionQueryEmailAddress = New System.Windows.Forms.TextBox()
        Me.txtCalritroGlobalID = New callarel.IntegerTextBox()
        Me.txtSalestarGlobalID = Me.txtCalritroGlobalID
        Me.txtStockCreditPeriod = New callarel.IntegerTextBox()
        Me.txtCreditNoteLeadTime = New callarel.IntegerTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmbCommisionQueryMethod = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbEbusinessDeliverlyNoteFormat = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbEbusinessInvoiceFormat = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtEBusinessAddress = New System.Windows.Forms.TextBox()
        Me.cmbEBusinessPOFormat = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbPOSendMethod = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtAccountCode = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtWebSite = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tpContact = New System.Windows.Forms.TabPage()
        Me.btnNewContact = New System.Windows.Forms.Button()
        Me.btnSelectContact = New System.Windows.Forms.Button()
        Me.dgvContacts = New System.Windows.Forms.DataGridView()
        Me.tpProduct = New System.Windows.Forms.TabPage()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.chkDisplayOnlyActiveProductSupplier = New System.Windows.Forms.CheckBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btnAddProduct = New System.Windows.Forms.Button()
        Me.dgvProduct = New System.Windows.Forms.DataGridView()
        Me.tpAddress = New System.Windows.Forms.TabPage()
        Me.btnNewAddress = New System.Windows.Forms.Button()
        Me.btnSelectAddress = New System.Windows.Forms.Button()
        Me.dgvAddress = New System.Windows.Forms.DataGridView()
        Me.tpVolumeBonus = New System.Windows.Forms.TabPage()
        Me.btnNewVolumeBonus = New System.Windows.Forms.Button()
        Me.btnSelectVolumeBonus = New System.Windows.Forms.Button()
        Me.dgvVolumeBonus = New System.Windows.Forms.DataGridView()
        Me.tpSite = New System.Windows.Forms.TabPage()
        Me.dgvSite = New System.Windows.Forms.DataGridView()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkbxAllowAsnImport = New System.Windows.Forms.CheckBox()
        Me.pnlMain.SuspendLayout()
        Me.tcSupplier.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pbxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAdvanced.SuspendLayout()
        Me.grpEmployee.SuspendLayout()
        Me.tpContact.SuspendLayout()
        CType(Me.dgvContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpProduct.SuspendLayout()
        CType(Me.dgvProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAddress.SuspendLayout()
        CType(Me.dgvAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpVolumeBonus.SuspendLayout()
        CType(Me.dgvVolumeBonus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSite.SuspendLayout()
        CType(Me.dgvSite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.tcSupplier)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(10, 10)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(785, 470)
        Me.pnlMain.TabIndex = 3
        '
        'tcSupplier
        '
        Me.tcSupplier.Controls.Add(Me.tpGeneral)
        Me.tcSupplier.Controls.Add(Me.tpAdvanced)
        Me.tcSupplier.Controls.Add(Me.tpContact)
        Me.tcSupplier.Controls.Add(Me.tpProduct)
        Me.tcSupplier.Controls.Add(Me.tpAddress)
        Me.tcSupplier.Controls.Add(Me.tpVolumeBonus)
        Me.tcSupplier.Controls.Add(Me.tpSite)
        Me.tcSupplier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcSupplier.Location = New System.Drawing.Point(0, 0)
        Me.tcSupplier.Name = "tcSupplier"
        Me.tcSupplier.SelectedIndex = 0
        Me.tcSupplier.Size = New System.Drawing.Size(785, 470)
        Me.tcSupplier.TabIndex = 0
        '
        'tpGeneral
        '
        Me.tpGeneral.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpGeneral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpGeneral.Controls.Add(Me.cmbSupplierCategory)
        Me.tpGeneral.Controls.Add(Me.Label16)
        Me.tpGeneral.Controls.Add(Me.GroupBox2)
        Me.tpGeneral.Controls.Add(Me.btnRemove)
        Me.tpGeneral.Controls.Add(Me.btnFileSearch)
        Me.tpGeneral.Controls.Add(Me.pbxLogo)
        Me.tpGeneral.Controls.Add(Me.Label7)
        Me.tpGeneral.Controls.Add(Me.chkActive)
        Me.tpGeneral.Controls.Add(Me.txtNote)
        Me.tpGeneral.Controls.Add(Me.Label5)
        Me.tpGeneral.Controls.Add(Me.chkSupplierType)
        Me.tpGeneral.Controls.Add(Me.Label4)
        Me.tpGeneral.Controls.Add(Me.txtDescription)
        Me.tpGeneral.Controls.Add(Me.Label3)
        Me.tpGeneral.Controls.Add(Me.txtName)
        Me.tpGeneral.Controls.Add(Me.Label2)
        Me.tpGeneral.Controls.Add(Me.txtSupplierReference)
        Me.tpGeneral.Controls.Add(Me.Label1)
        Me.tpGeneral.Controls.Add(Me.Label30)
        Me.tpGeneral.Controls.Add(Me.Label31)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneral.Size = New System.Drawing.Size(777, 444)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'cmbSupplierCategory
        '
        Me.cmbSupplierCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupplierCategory.Location = New System.Drawing.Point(109, 296)
        Me.cmbSupplierCategory.Name = "cmbSupplierCategory"
        Me.cmbSupplierCategory.Size = New System.Drawing.Size(262, 21)
        Me.cmbSupplierCategory.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(7, 298)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(102, 16)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "Supplier Category:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtEmail)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtMobile)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtPhone)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.lblAddress)
        Me.GroupBox2.Controls.Add(Me.txtAddressLine4)
        Me.GroupBox2.Controls.Add(Me.lblCity)
        Me.GroupBox2.Controls.Add(Me.txtAddressLine3)
        Me.GroupBox2.Controls.Add(Me.lblState)
        Me.GroupBox2.Controls.Add(Me.cmbCountry)
        Me.GroupBox2.Controls.Add(Me.lblCountryID)
        Me.GroupBox2.Controls.Add(Me.txtAddressLine1)
        Me.GroupBox2.Controls.Add(Me.txtAddressLine2)
        Me.GroupBox2.Controls.Add(Me.txtCity)
        Me.GroupBox2.Controls.Add(Me.txtState)
        Me.GroupBox2.Controls.Add(Me.btnPostCode)
        Me.GroupBox2.Controls.Add(Me.txtPostCode)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtMiddleName)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtLastName)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtFirstName)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.cmbTitle)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(396, 80)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(375, 362)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Contact Details"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(99, 339)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(208, 21)
        Me.txtEmail.TabIndex = 16
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 343)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 16)
        Me.Label15.TabIndex = 47
        Me.Label15.Text = "Email:"
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(99, 317)
        Me.txtMobile.MaxLength = 50
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(208, 21)
        Me.txtMobile.TabIndex = 15
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 320)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 16)
        Me.Label14.TabIndex = 45
        Me.Label14.Text = "Mobile:"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(99, 295)
        Me.txtPhone.MaxLength = 50
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(208, 21)
        Me.txtPhone.TabIndex = 14
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 297)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 16)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "Phone:"
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(6, 131)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(87, 16)
        Me.lblAddress.TabIndex = 31
        Me.lblAddress.Text = "Address:"
        '
        'txtAddressLine4
        '
        Me.txtAddressLine4.Location = New System.Drawing.Point(99, 198)
        Me.txtAddressLine4.MaxLength = 50
        Me.txtAddressLine4.Name = "txtAddressLine4"
        Me.txtAddressLine4.Size = New System.Drawing.Size(209, 21)
        Me.txtAddressLine4.TabIndex = 10
        '
        'lblCity
        '
        Me.lblCity.Location = New System.Drawing.Point(6, 223)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(77, 16)
        Me.lblCity.TabIndex = 32
        Me.lblCity.Text = "City:"
        '
        'txtAddressLine3
        '
        Me.txtAddressLine3.Location = New System.Drawing.Point(99, 175)
        Me.txtAddressLine3.MaxLength = 50
        Me.txtAddressLine3.Name = "txtAddressLine3"
        Me.txtAddressLine3.Size = New System.Drawing.Size(209, 21)
        Me.txtAddressLine3.TabIndex = 9
        '
        'lblState
        '
        Me.lblState.Location = New System.Drawing.Point(6, 246)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(77, 16)
        Me.lblState.TabIndex = 33
        Me.lblState.Text = "County/State:"
        '
        'cmbCountry
        '
        Me.cmbCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCountry.Location = New System.Drawing.Point(99, 267)
        Me.cmbCountry.Name = "cmbCountry"
        Me.cmbCountry.Size = New System.Drawing.Size(208, 21)
        Me.cmbCountry.TabIndex = 13
        '
        'lblCountryID
        '
        Me.lblCountryID.Location = New System.Drawing.Point(6, 269)
        Me.lblCountryID.Name = "lblCountryID"
        Me.lblCountryID.Size = New System.Drawing.Size(77, 16)
        Me.lblCountryID.TabIndex = 34
        Me.lblCountryID.Text = "Country:"
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.Location = New System.Drawing.Point(99, 129)
        Me.txtAddressLine1.MaxLength = 50
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.Size = New System.Drawing.Size(209, 21)
        Me.txtAddressLine1.TabIndex = 7
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.Location = New System.Drawing.Point(99, 152)
        Me.txtAddressLine2.MaxLength = 50
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.Size = New System.Drawing.Size(209, 21)
        Me.txtAddressLine2.TabIndex = 8
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(99, 221)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(209, 21)
        Me.txtCity.TabIndex = 11
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(99, 244)
        Me.txtState.MaxLength = 50
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(208, 21)
        Me.txtState.TabIndex = 12
        '
        'btnPostCode
        '
        Me.btnPostCode.BackgroundImage = CType(resources.GetObject("btnPostCode.BackgroundImage"), System.Drawing.Image)
        Me.btnPostCode.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPostCode.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPostCode.Image = WinResourceFile.ss_sub_find_16
        Me.btnPostCode.Location = New System.Drawing.Point(216, 105)
        Me.btnPostCode.Name = "btnPostCode"
        Me.btnPostCode.Size = New System.Drawing.Size(25, 22)
        Me.btnPostCode.TabIndex = 6
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(99, 106)
        Me.txtPostCode.MaxLength = 10
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(111, 21)
        Me.txtPostCode.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 110)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 13)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Post Code:"
        '
        'txtMiddleName
        '
        Me.txtMiddleName.Location = New System.Drawing.Point(99, 60)
        Me.txtMiddleName.MaxLength = 150
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.Size = New System.Drawing.Size(261, 21)
        Me.txtMiddleName.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 13)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Middle Name:"
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(99, 83)
        Me.txtLastName.MaxLength = 150
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(261, 21)
        Me.txtLastName.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 87)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Last Name:"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(99, 37)
        Me.txtFirstName.MaxLength = 150
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(261, 21)
        Me.txtFirstName.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "First Name:"
        '
        'cmbTitle
        '
        Me.cmbTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTitle.FormattingEnabled = True
        Me.cmbTitle.Location = New System.Drawing.Point(99, 14)
        Me.cmbTitle.Name = "cmbTitle"
        Me.cmbTitle.Size = New System.Drawing.Size(261, 21)
        Me.cmbTitle.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Title:"
        '
        'btnRemove
        '
        Me.btnRemove.BackgroundImage = CType(resources.GetObject("btnRemove.BackgroundImage"), System.Drawing.Image)
        Me.btnRemove.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRemove.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRemove.Image = WinResourceFile.delete2
        Me.btnRemove.Location = New System.Drawing.Point(731, 57)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(25, 21)
        Me.btnRemove.TabIndex = 9
        '
        'btnFileSearch
        '
        Me.btnFileSearch.BackgroundImage = CType(resources.GetObject("btnFileSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnFileSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFileSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFileSearch.Image = WinResourceFile.ss_sub_browse_16
        Me.btnFileSearch.Location = New System.Drawing.Point(731, 31)
        Me.btnFileSearch.Name = "btnFileSearch"
        Me.btnFileSearch.Size = New System.Drawing.Size(25, 21)
        Me.btnFileSearch.TabIndex = 8
        '
        'pbxLogo
        '
        Me.pbxLogo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbxLogo.Location = New System.Drawing.Point(626, 17)
        Me.pbxLogo.Name = "pbxLogo"
        Me.pbxLogo.Size = New System.Drawing.Size(96, 61)
        Me.pbxLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxLogo.TabIndex = 13
        Me.pbxLogo.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(586, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Logo:"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(314, 27)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(57, 17)
        Me.chkActive.TabIndex = 7
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(109, 320)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(262, 52)
        Me.txtNote.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 325)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Note:"
        '
        'chkSupplierType
        '
        Me.chkSupplierType.FormattingEnabled = True
        Me.chkSupplierType.Location = New System.Drawing.Point(109, 177)
        Me.chkSupplierType.Name = "chkSupplierType"
        Me.chkSupplierType.Size = New System.Drawing.Size(262, 116)
        Me.chkSupplierType.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 179)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Supplier Type:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(109, 73)
        Me.txtDescription.MaxLength = 2000
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(262, 101)
        Me.txtDescription.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Description:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(109, 49)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(262, 21)
        Me.txtName.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Name:"
        '
        'txtSupplierReference
        '
        Me.txtSupplierReference.Location = New System.Drawing.Point(109, 25)
        Me.txtSupplierReference.MaxLength = 50
        Me.txtSupplierReference.Name = "txtSupplierReference"
        Me.txtSupplierReference.Size = New System.Drawing.Size(190, 21)
        Me.txtSupplierReference.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Supplier Reference:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.Color.Red
        Me.Label30.Location = New System.Drawing.Point(298, 23)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(13, 13)
        Me.Label30.TabIndex = 45
        Me.Label30.Text = "*"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.Red
        Me.Label31.Location = New System.Drawing.Point(370, 48)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(13, 13)
        Me.Label31.TabIndex = 46
        Me.Label31.Text = "*"
        '
        'tpAdvanced
        '
        Me.tpAdvanced.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpAdvanced.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpAdvanced.Controls.Add(Me.chkbxAllowAsnImport)
        Me.tpAdvanced.Controls.Add(Me.chkVATNotApplicable)
        Me.tpAdvanced.Controls.Add(Me.txtWarrantyDetailLink)
        Me.tpAdvanced.Controls.Add(Me.Label37)
        Me.tpAdvanced.Controls.Add(Me.txtSSDealerCode)
        Me.tpAdvanced.Controls.Add(Me.Label36)
        Me.tpAdvanced.Controls.Add(Me.lnkDeliveryAddressLength)
        Me.tpAdvanced.Controls.Add(Me.grpEmployee)
        Me.tpAdvanced.Controls.Add(Me.Label34)
        Me.tpAdvanced.Controls.Add(Me.txtPOEmail)
        Me.tpAdvanced.Controls.Add(Me.txtCourierLink)
        Me.tpAdvanced.Controls.Add(Me.Label6)
        Me.tpAdvanced.Controls.Add(Me.txtReturnWindow)
        Me.tpAdvanced.Controls.Add(Me.txtGenericsupplierCode)
        Me.tpAdvanced.Controls.Add(Me.Label33)
        Me.tpAdvanced.Controls.Add(Me.txtFax)
        Me.tpAdvanced.Controls.Add(Me.Label32)
        Me.tpAdvanced.Controls.Add(Me.txtCommissionQueryEmailAddress)
        Me.tpAdvanced.Controls.Add(Me.txtCalritroGlobalID)
        Me.tpAdvanced.Controls.Add(Me.txtStockCreditPeriod)
        Me.tpAdvanced.Controls.Add(Me.txtCreditNoteLeadTime)
        Me.tpAdvanced.Controls.Add(Me.Label29)
        Me.tpAdvanced.Controls.Add(Me.Label28)
        Me.tpAdvanced.Controls.Add(Me.Label27)
        Me.tpAdvanced.Controls.Add(Me.cmbCommisionQueryMethod)
        Me.tpAdvanced.Controls.Add(Me.Label26)
        Me.tpAdvanced.Controls.Add(Me.Label25)
        Me.tpAdvanced.Controls.Add(Me.Label24)
        Me.tpAdvanced.Controls.Add(Me.Label23)
        Me.tpAdvanced.Controls.Add(Me.cmbEbusinessDeliverlyNoteFormat)
        Me.tpAdvanced.Controls.Add(Me.Label22)
        Me.tpAdvanced.Controls.Add(Me.cmbEbusinessInvoiceFormat)
        Me.tpAdvanced.Controls.Add(Me.Label21)
        Me.tpAdvanced.Controls.Add(Me.txtEBusinessAddress)
        Me.tpAdvanced.Controls.Add(Me.cmbEBusinessPOFormat)
        Me.tpAdvanced.Controls.Add(Me.Label20)
        Me.tpAdvanced.Controls.Add(Me.cmbPOSendMethod)
        Me.tpAdvanced.Controls.Add(Me.Label19)
        Me.tpAdvanced.Controls.Add(Me.txtAccountCode)
        Me.tpAdvanced.Controls.Add(Me.Label18)
        Me.tpAdvanced.Controls.Add(Me.txtWebSite)
        Me.tpAdvanced.Controls.Add(Me.Label17)
        Me.tpAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tpAdvanced.Name = "tpAdvanced"
        Me.tpAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAdvanced.Size = New System.Drawing.Size(777, 444)
        Me.tpAdvanced.TabIndex = 1
        Me.tpAdvanced.Text = "Advanced"
        Me.tpAdvanced.UseVisualStyleBackColor = True
        '
        'chkVATNotApplicable
        '
        Me.chkVATNotApplicable.AutoSize = True
        Me.chkVATNotApplicable.BackColor = System.Drawing.Color.Transparent
        Me.chkVATNotApplicable.Location = New System.Drawing.Point(408, 293)
        Me.chkVATNotApplicable.Name = "chkVATNotApplicable"
        Me.chkVATNotApplicable.Size = New System.Drawing.Size(116, 17)
        Me.chkVATNotApplicable.TabIndex = 42
        Me.chkVATNotApplicable.Text = "VAT Not Applicable"
        Me.chkVATNotApplicable.UseVisualStyleBackColor = False
        '
        'txtWarrantyDetailLink
        '
        Me.txtWarrantyDetailLink.Location = New System.Drawing.Point(181, 340)
        Me.txtWarrantyDetailLink.MaxLength = 200
        Me.txtWarrantyDetailLink.Name = "txtWarrantyDetailLink"
        Me.txtWarrantyDetailLink.Size = New System.Drawing.Size(197, 21)
        Me.txtWarrantyDetailLink.TabIndex = 41
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(7, 344)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(108, 13)
        Me.Label37.TabIndex = 40
        Me.Label37.Text = "Warranty Detail Link:"
        '
        'txtSSDealerCode
        '
        Me.txtSSDealerCode.Location = New System.Drawing.Point(181, 313)
        Me.txtSSDealerCode.MaxLength = 50
        Me.txtSSDealerCode.Name = "txtSSDealerCode"
        Me.txtSSDealerCode.Size = New System.Drawing.Size(197, 21)
        Me.txtSSDealerCode.TabIndex = 10
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(7, 317)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(112, 13)
        Me.Label36.TabIndex = 39
        Me.Label36.Text = "Calritro Dealer Code:"
        '
        'lnkDeliveryAddressLength
        '
        Me.lnkDeliveryAddressLength.AutoSize = True
        Me.lnkDeliveryAddressLength.Location = New System.Drawing.Point(613, 416)
        Me.lnkDeliveryAddressLength.Name = "lnkDeliveryAddressLength"
        Me.lnkDeliveryAddressLength.Size = New System.Drawing.Size(158, 13)
        Me.lnkDeliveryAddressLength.TabIndex = 38
        Me.lnkDeliveryAddressLength.TabStop = True
        Me.lnkDeliveryAddressLength.Text = "Define Delivery Address Length"
        '
        'grpEmployee
        '
        Me.grpEmployee.BackColor = System.Drawing.Color.Transparent
        Me.grpEmployee.Controls.Add(Me.cmbEmployee)
        Me.grpEmployee.Controls.Add(Me.Label35)
        Me.grpEmployee.Controls.Add(Me.chkAllowDirectAccess)
        Me.grpEmployee.Location = New System.Drawing.Point(396, 229)
        Me.grpEmployee.Name = "grpEmployee"
        Me.grpEmployee.Size = New System.Drawing.Size(375, 58)
        Me.grpEmployee.TabIndex = 37
        Me.grpEmployee.TabStop = False
        Me.grpEmployee.Text = "                                       "
        '
        'cmbEmployee
        '
        Me.cmbEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmployee.FormattingEnabled = True
        Me.cmbEmployee.Location = New System.Drawing.Point(178, 21)
        Me.cmbEmployee.Name = "cmbEmployee"
        Me.cmbEmployee.Size = New System.Drawing.Size(191, 21)
        Me.cmbEmployee.TabIndex = 40
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(11, 28)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(57, 13)
        Me.Label35.TabIndex = 39
        Me.Label35.Text = "Employee:"
        '
        'chkAllowDirectAccess
        '
        Me.chkAllowDirectAccess.AutoSize = True
        Me.chkAllowDirectAccess.BackColor = System.Drawing.Color.Transparent
        Me.chkAllowDirectAccess.Location = New System.Drawing.Point(12, 0)
        Me.chkAllowDirectAccess.Name = "chkAllowDirectAccess"
        Me.chkAllowDirectAccess.Size = New System.Drawing.Size(118, 17)
        Me.chkAllowDirectAccess.TabIndex = 38
        Me.chkAllowDirectAccess.Text = "Allow Direct Access"
        Me.chkAllowDirectAccess.UseVisualStyleBackColor = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(7, 171)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(98, 13)
        Me.Label34.TabIndex = 36
        Me.Label34.Text = "P/O Email Address:"
        '
        'txtPOEmail
        '
        Me.txtPOEmail.Location = New System.Drawing.Point(181, 167)
        Me.txtPOEmail.MaxLength = 100
        Me.txtPOEmail.Name = "txtPOEmail"
        Me.txtPOEmail.Size = New System.Drawing.Size(197, 21)
        Me.txtPOEmail.TabIndex = 5
        '
        'txtCourierLink
        '
        Me.txtCourierLink.Location = New System.Drawing.Point(574, 194)
        Me.txtCourierLink.MaxLength = 500
        Me.txtCourierLink.Name = "txtCourierLink"
        Me.txtCourierLink.Size = New System.Drawing.Size(197, 21)
        Me.txtCourierLink.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(393, 198)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Courier Link"
        '
        'txtReturnWindow
        '
        Me.txtReturnWindow.Location = New System.Drawing.Point(574, 26)
        Me.txtReturnWindow.MaxLength = 6
        Me.txtReturnWindow.Name = "txtReturnWindow"
        Me.txtReturnWindow.Size = New System.Drawing.Size(100, 21)
        Me.txtReturnWindow.TabIndex = 11
        Me.txtReturnWindow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGenericsupplierCode
        '
        Me.txtGenericsupplierCode.Location = New System.Drawing.Point(181, 110)
        Me.txtGenericsupplierCode.MaxLength = 50
        Me.txtGenericsupplierCode.Name = "txtGenericsupplierCode"
        Me.txtGenericsupplierCode.Size = New System.Drawing.Size(197, 21)
        Me.txtGenericsupplierCode.TabIndex = 3
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(7, 114)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(116, 13)
        Me.Label33.TabIndex = 31
        Me.Label33.Text = "Generic Supplier Code:"
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(181, 26)
        Me.txtFax.MaxLength = 20
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(197, 21)
        Me.txtFax.TabIndex = 0
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(7, 30)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(29, 13)
        Me.Label32.TabIndex = 30
        Me.Label32.Text = "Fax:"
        '
        'txtCommissionQueryEmailAddress
        '
        Me.txtCommissionQueryEmailAddress.Location = New System.Drawing.Point(574, 138)
        Me.txtCommissionQueryEmailAddress.MaxLength = 500
        Me.txtCommissionQueryEmailAddress.Name = "txtCommissionQueryEmailAddress"
        Me.txtCommissionQueryEmailAddress.Size = New System.Drawing.Size(197, 21)
        Me.txtCommissionQueryEmailAddress.TabIndex = 15
        '
        'txtCalritroGlobalID
        '
        Me.txtCalritroGlobalID.Location = New System.Drawing.Point(574, 166)
        Me.txtCalritroGlobalID.MaxLength = 6
        Me.txtCalritroGlobalID.Name = "txtCalritroGlobalID"
        Me.txtCalritroGlobalID.Size = New System.Drawing.Size(100, 21)
        Me.txtCalritroGlobalID.TabIndex = 16
        Me.txtCalritroGlobalID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStockCreditPeriod
        '
        Me.txtStockCreditPeriod.Location = New System.Drawing.Point(574, 82)
        Me.txtStockCreditPeriod.MaxLength = 6
        Me.txtStockCreditPeriod.Name = "txtStockCreditPeriod"
        Me.txtStockCreditPeriod.Size = New System.Drawing.Size(100, 21)
        Me.txtStockCreditPeriod.TabIndex = 13
        Me.txtStockCreditPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCreditNoteLeadTime
        '
        Me.txtCreditNoteLeadTime.Location = New System.Drawing.Point(574, 54)
        Me.txtCreditNoteLeadTime.MaxLength = 6
        Me.txtCreditNoteLeadTime.Name = "txtCreditNoteLeadTime"
        Me.txtCreditNoteLeadTime.Size = New System.Drawing.Size(100, 21)
        Me.txtCreditNoteLeadTime.TabIndex = 12
        Me.txtCreditNoteLeadTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(393, 170)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 13)
        Me.Label29.TabIndex = 24
        Me.Label29.Text = "Calritro Global ID:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(393, 142)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(168, 13)
        Me.Label28.TabIndex = 23
        Me.Label28.Text = "Commission Query Email Address:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(393, 114)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(177, 13)
        Me.Label27.TabIndex = 21
        Me.Label27.Text = "Commission Dispute Query Method:"
        '
        'cmbCommisionQueryMethod
        '
        Me.cmbCommisionQueryMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCommisionQueryMethod.FormattingEnabled = True
        Me.cmbCommisionQueryMethod.Location = New System.Drawing.Point(574, 110)
        Me.cmbCommisionQueryMethod.Name = "cmbCommisionQueryMethod"
        Me.cmbCommisionQueryMethod.Size = New System.Drawing.Size(197, 21)
        Me.cmbCommisionQueryMethod.TabIndex = 14
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(393, 86)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(102, 13)
        Me.Label26.TabIndex = 18
        Me.Label26.Text = "Stock Credit Period:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(393, 58)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(155, 13)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Credit note lead time(In days):"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(393, 30)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(129, 13)
        Me.Label24.TabIndex = 14
        Me.Label24.Text = "Return Window(In days):"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(7, 287)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(167, 13)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "e-Business Delivery Note Format:"
        '
        'cmbEbusinessDeliverlyNoteFormat
        '
        Me.cmbEbusinessDeliverlyNoteFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEbusinessDeliverlyNoteFormat.FormattingEnabled = True
        Me.cmbEbusinessDeliverlyNoteFormat.Location = New System.Drawing.Point(181, 283)
        Me.cmbEbusinessDeliverlyNoteFormat.Name = "cmbEbusinessDeliverlyNoteFormat"
        Me.cmbEbusinessDeliverlyNoteFormat.Size = New System.Drawing.Size(197, 21)
        Me.cmbEbusinessDeliverlyNoteFormat.TabIndex = 9
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(7, 258)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(137, 13)
        Me.Label22.TabIndex = 11
        Me.Label22.Text = "e-Business Invoice Format:"
        '
        'cmbEbusinessInvoiceFormat
        '
        Me.cmbEbusinessInvoiceFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEbusinessInvoiceFormat.FormattingEnabled = True
        Me.cmbEbusinessInvoiceFormat.Location = New System.Drawing.Point(181, 254)
        Me.cmbEbusinessInvoiceFormat.Name = "cmbEbusinessInvoiceFormat"
        Me.cmbEbusinessInvoiceFormat.Size = New System.Drawing.Size(197, 21)
        Me.cmbEbusinessInvoiceFormat.TabIndex = 8
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 229)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(120, 13)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = "e-Business P/O Format:"
        '
        'txtEBusinessAddress
        '
        Me.txtEBusinessAddress.Location = New System.Drawing.Point(181, 196)
        Me.txtEBusinessAddress.MaxLength = 250
        Me.txtEBusinessAddress.Name = "txtEBusinessAddress"
        Me.txtEBusinessAddress.Size = New System.Drawing.Size(197, 21)
        Me.txtEBusinessAddress.TabIndex = 6
        '
        'cmbEBusinessPOFormat
        '
        Me.cmbEBusinessPOFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEBusinessPOFormat.FormattingEnabled = True
        Me.cmbEBusinessPOFormat.Location = New System.Drawing.Point(181, 225)
        Me.cmbEBusinessPOFormat.Name = "cmbEBusinessPOFormat"
        Me.cmbEBusinessPOFormat.Size = New System.Drawing.Size(197, 21)
        Me.cmbEBusinessPOFormat.TabIndex = 7
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 200)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(104, 13)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "e-Business Address:"
        '
        'cmbPOSendMethod
        '
        Me.cmbPOSendMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPOSendMethod.FormattingEnabled = True
        Me.cmbPOSendMethod.Location = New System.Drawing.Point(181, 138)
        Me.cmbPOSendMethod.Name = "cmbPOSendMethod"
        Me.cmbPOSendMethod.Size = New System.Drawing.Size(197, 21)
        Me.cmbPOSendMethod.TabIndex = 4
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 142)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(144, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Preferred P/O Send Method:"
        '
        'txtAccountCode
        '
        Me.txtAccountCode.Location = New System.Drawing.Point(181, 82)
        Me.txtAccountCode.MaxLength = 25
        Me.txtAccountCode.Name = "txtAccountCode"
        Me.txtAccountCode.Size = New System.Drawing.Size(197, 21)
        Me.txtAccountCode.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 86)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(78, 13)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Account Code:"
        '
        'txtWebSite
        '
        Me.txtWebSite.Location = New System.Drawing.Point(181, 54)
        Me.txtWebSite.MaxLength = 200
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.Size = New System.Drawing.Size(197, 21)
        Me.txtWebSite.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 58)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(54, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Web Site:"
        '
        'tpContact
        '
        Me.tpContact.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpContact.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpContact.Controls.Add(Me.btnNewContact)
        Me.tpContact.Controls.Add(Me.btnSelectContact)
        Me.tpContact.Controls.Add(Me.dgvContacts)
        Me.tpContact.Location = New System.Drawing.Point(4, 22)
        Me.tpContact.Name = "tpContact"
        Me.tpContact.Size = New System.Drawing.Size(777, 444)
        Me.tpContact.TabIndex = 2
        Me.tpContact.Text = "Contact"
        Me.tpContact.UseVisualStyleBackColor = True
        '
        'btnNewContact
        '
        Me.btnNewContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewContact.BackgroundImage = CType(resources.GetObject("btnNewContact.BackgroundImage"), System.Drawing.Image)
        Me.btnNewContact.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewContact.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewContact.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewContact.Image = WinResourceFile.ss_sub_new_row_add
        Me.btnNewContact.Location = New System.Drawing.Point(685, 21)
        Me.btnNewContact.Name = "btnNewContact"
        Me.btnNewContact.Size = New System.Drawing.Size(90, 38)
        Me.btnNewContact.TabIndex = 5
        Me.btnNewContact.Text = "New "
        Me.btnNewContact.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelectContact
        '
        Me.btnSelectContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectContact.BackgroundImage = CType(resources.GetObject("btnSelectContact.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectContact.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectContact.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectContact.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectContact.Image = WinResourceFile.ss_sub_ok
        Me.btnSelectContact.Location = New System.Drawing.Point(685, 65)
        Me.btnSelectContact.Name = "btnSelectContact"
        Me.btnSelectContact.Size = New System.Drawing.Size(90, 38)
        Me.btnSelectContact.TabIndex = 6
        Me.btnSelectContact.Text = "Select"
        Me.btnSelectContact.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dgvContacts
        '
        Me.dgvContacts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvContacts.Location = New System.Drawing.Point(15, 21)
        Me.dgvContacts.Name = "dgvContacts"
        Me.dgvContacts.Size = New System.Drawing.Size(667, 390)
        Me.dgvContacts.TabIndex = 4
        '
        'tpProduct
        '
        Me.tpProduct.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpProduct.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpProduct.Controls.Add(Me.btnSearch)
        Me.tpProduct.Controls.Add(Me.chkDisplayOnlyActiveProductSupplier)
        Me.tpProduct.Controls.Add(Me.txtSearch)
        Me.tpProduct.Controls.Add(Me.btnAddProduct)
        Me.tpProduct.Controls.Add(Me.dgvProduct)
        Me.tpProduct.Location = New System.Drawing.Point(4, 22)
        Me.tpProduct.Name = "tpProduct"
        Me.tpProduct.Size = New System.Drawing.Size(777, 444)
        Me.tpProduct.TabIndex = 3
        Me.tpProduct.Text = "Product"
        Me.tpProduct.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearch.Image = WinResourceFile.ss_sub_browse_16
        Me.btnSearch.Location = New System.Drawing.Point(273, 13)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(25, 22)
        Me.btnSearch.TabIndex = 53
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkDisplayOnlyActiveProductSupplier
        '
        Me.chkDisplayOnlyActiveProductSupplier.AutoSize = True
        Me.chkDisplayOnlyActiveProductSupplier.Location = New System.Drawing.Point(394, 16)
        Me.chkDisplayOnlyActiveProductSupplier.Name = "chkDisplayOnlyActiveProductSupplier"
        Me.chkDisplayOnlyActiveProductSupplier.Size = New System.Drawing.Size(170, 17)
        Me.chkDisplayOnlyActiveProductSupplier.TabIndex = 52
        Me.chkDisplayOnlyActiveProductSupplier.Text = "Display only supplied products"
        Me.chkDisplayOnlyActiveProductSupplier.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(15, 14)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(251, 21)
        Me.txtSearch.TabIndex = 51
        '
        'btnAddProduct
        '
        Me.btnAddProduct.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAddProduct.BackgroundImage = CType(resources.GetObject("btnAddProduct.BackgroundImage"), System.Drawing.Image)
        Me.btnAddProduct.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddProduct.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddProduct.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddProduct.Location = New System.Drawing.Point(684, 50)
        Me.btnAddProduct.Name = "btnAddProduct"
        Me.btnAddProduct.Size = New System.Drawing.Size(90, 38)
        Me.btnAddProduct.TabIndex = 50
        Me.btnAddProduct.Text = "Add Product"
        Me.btnAddProduct.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dgvProduct
        '
        Me.dgvProduct.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProduct.Location = New System.Drawing.Point(15, 50)
        Me.dgvProduct.Name = "dgvProduct"
        Me.dgvProduct.Size = New System.Drawing.Size(667, 361)
        Me.dgvProduct.TabIndex = 0
        '
        'tpAddress
        '
        Me.tpAddress.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpAddress.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpAddress.Controls.Add(Me.btnNewAddress)
        Me.tpAddress.Controls.Add(Me.btnSelectAddress)
        Me.tpAddress.Controls.Add(Me.dgvAddress)
        Me.tpAddress.Location = New System.Drawing.Point(4, 22)
        Me.tpAddress.Name = "tpAddress"
        Me.tpAddress.Size = New System.Drawing.Size(777, 444)
        Me.tpAddress.TabIndex = 4
        Me.tpAddress.Text = "Address"
        Me.tpAddress.UseVisualStyleBackColor = True
        '
        'btnNewAddress
        '
        Me.btnNewAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewAddress.BackgroundImage = CType(resources.GetObject("btnNewAddress.BackgroundImage"), System.Drawing.Image)
        Me.btnNewAddress.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewAddress.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewAddress.Image = WinResourceFile.ss_sub_new_row_add
        Me.btnNewAddress.Location = New System.Drawing.Point(685, 21)
        Me.btnNewAddress.Name = "btnNewAddress"
        Me.btnNewAddress.Size = New System.Drawing.Size(90, 38)
        Me.btnNewAddress.TabIndex = 3
        Me.btnNewAddress.Text = "New "
        Me.btnNewAddress.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelectAddress
        '
        Me.btnSelectAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAddress.BackgroundImage = CType(resources.GetObject("btnSelectAddress.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectAddress.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectAddress.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAddress.Image = WinResourceFile.ss_sub_ok
        Me.btnSelectAddress.Location = New System.Drawing.Point(685, 65)
        Me.btnSelectAddress.Name = "btnSelectAddress"
        Me.btnSelectAddress.Size = New System.Drawing.Size(90, 38)
        Me.btnSelectAddress.TabIndex = 4
        Me.btnSelectAddress.Text = "Select"
        Me.btnSelectAddress.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dgvAddress
        '
        Me.dgvAddress.AllowUserToAddRows = False
        Me.dgvAddress.AllowUserToDeleteRows = False
        Me.dgvAddress.AllowUserToResizeColumns = False
        Me.dgvAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvAddress.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAddress.Location = New System.Drawing.Point(15, 21)
        Me.dgvAddress.MultiSelect = False
        Me.dgvAddress.Name = "dgvAddress"
        Me.dgvAddress.RowHeadersWidth = 22
        Me.dgvAddress.Size = New System.Drawing.Size(667, 390)
        Me.dgvAddress.TabIndex = 1
        '
        'tpVolumeBonus
        '
        Me.tpVolumeBonus.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpVolumeBonus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpVolumeBonus.Controls.Add(Me.btnNewVolumeBonus)
        Me.tpVolumeBonus.Controls.Add(Me.btnSelectVolumeBonus)
        Me.tpVolumeBonus.Controls.Add(Me.dgvVolumeBonus)
        Me.tpVolumeBonus.Location = New System.Drawing.Point(4, 22)
        Me.tpVolumeBonus.Name = "tpVolumeBonus"
        Me.tpVolumeBonus.Size = New System.Drawing.Size(777, 444)
        Me.tpVolumeBonus.TabIndex = 5
        Me.tpVolumeBonus.Text = "Volume Bonus"
        Me.tpVolumeBonus.UseVisualStyleBackColor = True
        '
        'btnNewVolumeBonus
        '
        Me.btnNewVolumeBonus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewVolumeBonus.BackgroundImage = CType(resources.GetObject("btnNewVolumeBonus.BackgroundImage"), System.Drawing.Image)
        Me.btnNewVolumeBonus.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewVolumeBonus.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewVolumeBonus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewVolumeBonus.Image = WinResourceFile.ss_sub_new_row_add
        Me.btnNewVolumeBonus.Location = New System.Drawing.Point(685, 21)
        Me.btnNewVolumeBonus.Name = "btnNewVolumeBonus"
        Me.btnNewVolumeBonus.Size = New System.Drawing.Size(90, 38)
        Me.btnNewVolumeBonus.TabIndex = 5
        Me.btnNewVolumeBonus.Text = "New "
        Me.btnNewVolumeBonus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelectVolumeBonus
        '
        Me.btnSelectVolumeBonus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectVolumeBonus.BackgroundImage = CType(resources.GetObject("btnSelectVolumeBonus.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectVolumeBonus.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectVolumeBonus.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectVolumeBonus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectVolumeBonus.Image = WinResourceFile.ss_sub_ok
        Me.btnSelectVolumeBonus.Location = New System.Drawing.Point(685, 65)
        Me.btnSelectVolumeBonus.Name = "btnSelectVolumeBonus"
        Me.btnSelectVolumeBonus.Size = New System.Drawing.Size(90, 38)
        Me.btnSelectVolumeBonus.TabIndex = 6
        Me.btnSelectVolumeBonus.Text = "Select"
        Me.btnSelectVolumeBonus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dgvVolumeBonus
        '
        Me.dgvVolumeBonus.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVolumeBonus.Location = New System.Drawing.Point(15, 21)
        Me.dgvVolumeBonus.Name = "dgvVolumeBonus"
        Me.dgvVolumeBonus.Size = New System.Drawing.Size(667, 390)
        Me.dgvVolumeBonus.TabIndex = 0
        '
        'tpSite
        '
        Me.tpSite.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpSite.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpSite.Controls.Add(Me.dgvSite)
        Me.tpSite.Location = New System.Drawing.Point(4, 22)
        Me.tpSite.Name = "tpSite"
        Me.tpSite.Size = New System.Drawing.Size(777, 444)
        Me.tpSite.TabIndex = 6
        Me.tpSite.Text = "Site"
        Me.tpSite.UseVisualStyleBackColor = True
        '
        'dgvSite
        '
        Me.dgvSite.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSite.Location = New System.Drawing.Point(15, 21)
        Me.dgvSite.Name = "dgvSite"
        Me.dgvSite.Size = New System.Drawing.Size(746, 397)
        Me.dgvSite.TabIndex = 1
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnNew)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.GroupBox1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(10, 480)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(785, 58)
        Me.pnlBottom.TabIndex = 2
        '
        'btnNew
        '
        Me.btnNew.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(6, 10)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 2
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(691, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(596, 11)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(785, 1)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        '
        'chkbxAllowAsnImport
        '
        Me.chkbxAllowAsnImport.AutoSize = True
        Me.chkbxAllowAsnImport.Location = New System.Drawing.Point(408, 317)
        Me.chkbxAllowAsnImport.Name = "chkbxAllowAsnImport"
        Me.chkbxAllowAsnImport.Size = New System.Drawing.Size(109, 17)
        Me.chkbxAllowAsnImport.TabIndex = 43
        Me.chkbxAllowAsnImport.Text = "Allow ASN Import"
        Me.chkbxAllowAsnImport.UseVisualStyleBackColor = True
        '
        'frmSupplierSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(805, 548)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmSupplierSetup"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmSupplierSetup"
        Me.pnlMain.ResumeLayout(False)
        Me.tcSupplier.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.tpGeneral.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pbxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAdvanced.ResumeLayout(False)
        Me.tpAdvanced.PerformLayout()
        Me.grpEmployee.ResumeLayout(False)
        Me.grpEmployee.PerformLayout()
        Me.tpContact.ResumeLayout(False)
        CType(Me.dgvContacts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpProduct.ResumeLayout(False)
        Me.tpProduct.PerformLayout()
        CType(Me.dgvProduct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAddress.ResumeLayout(False)
        CType(Me.dgvAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpVolumeBonus.ResumeLayout(False)
        CType(Me.dgvVolumeBonus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSite.ResumeLayout(False)
        CType(Me.dgvSite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
