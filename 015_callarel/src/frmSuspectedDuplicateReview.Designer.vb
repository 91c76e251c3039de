Partial Class frmSuspectedDuplicateReview
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuspectedDuplicateReview))
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblPreviewCustInfo = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAddressLine4 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAddressLine2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox()
        Me.lblLName = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtMiddleName = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtAddressLine3 = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtPostcode = New System.Windows.Forms.TextBox()
        Me.txtHome = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.txtHomeSelected = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMobileSelected = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFaxSelected = New System.Windows.Forms.TextBox()
        Me.txtCountrySelected = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCitySelected = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtPostcodeSelected = New System.Windows.Forms.TextBox()
        Me.txtAddressLine3Selected = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtMiddleNameSelected = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtLastNameSelected = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtAddressLine1Selected = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtAddressLine2Selected = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtAddressLine4Selected = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtFirstNameSelected = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkUpdateLeadSource = New System.Windows.Forms.CheckBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnIgnore = New System.Windows.Forms.Button()
        Me.btnDiscardChanges = New System.Windows.Forms.Button()
        Me.btnAccesptChanges = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtAddressLine5 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtAddressLine5Selected = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtConnectionDate = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtConnectionDateSelected = New System.Windows.Forms.TextBox()
        Me.lblLastUpdateOnDesc = New System.Windows.Forms.Label()
        Me.lblLastUpdateOn = New System.Windows.Forms.Label()
        Me.pnlPersonal1 = New System.Windows.Forms.Panel()
        Me.txtFirstNameLink = New System.Windows.Forms.LinkLabel()
        Me.pnlPersonal2 = New System.Windows.Forms.Panel()
        Me.txtFirstNameSelectedLink = New System.Windows.Forms.LinkLabel()
        Me.pnlCorporate1 = New System.Windows.Forms.Panel()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtPotentialConnectionsCor = New System.Windows.Forms.TextBox()
        Me.txtCompanyNameCorLink = New System.Windows.Forms.LinkLabel()
        Me.lblOppContractEndDate = New System.Windows.Forms.Label()
        Me.txtAddressLine4Cor = New System.Windows.Forms.TextBox()
        Me.txtCompanyNameCor = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtFirstNameCor = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtCompanyRegNoCor = New System.Windows.Forms.TextBox()
        Me.txtAddressLine2Cor = New System.Windows.Forms.TextBox()
        Me.txtConnectionDateCor = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtAddressLine1Cor = New System.Windows.Forms.TextBox()
        Me.txtAddressLine5Cor = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtAddressLine3Cor = New System.Windows.Forms.TextBox()
        Me.txtPostcodeCor = New System.Windows.Forms.TextBox()
        Me.txtDesignationCor = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtLastNameCor = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtCityCor = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtMiddleNameCor = New System.Windows.Forms.TextBox()
        Me.txtCountryCor = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtOfficeEmailCor = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtOfficeCor = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtMobileCor = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.pnlCorporate2 = New System.Windows.Forms.Panel()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtCompanyNameCorSelectedLink = New System.Windows.Forms.LinkLabel()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtPotentialConnectionsCorSelected = New System.Windows.Forms.TextBox()
        Me.txtAddressLine4CorSelected = New System.Windows.Forms.TextBox()
        Me.txtCompanyNameCorSelected = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtFirstNameCorSelected = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtCompanyRegNoCorSelected = New System.Windows.Forms.TextBox()
        Me.txtAddressLine2CorSelected = New System.Windows.Forms.TextBox()
        Me.txtConnectionDateCorSelected = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtAddressLine1CorSelected = New System.Windows.Forms.TextBox()
        Me.txtAddressLine5CorSelected = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtAddressLine3CorSelected = New System.Windows.Forms.TextBox()
        Me.txtPostcodeCorSelected = New System.Windows.Forms.TextBox()
        Me.txtDesignationCorSelected = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtLastNameCorSelected = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtCityCorSelected = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtMiddleNameCorSelected = New System.Windows.Forms.TextBox()
        Me.txtCountryCorSelected = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtOfficeEmailCorSelected = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtOfficeCorSelected = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtMobileCorSelected = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1.SuspendLayout()
        Me.pnlPersonal1.SuspendLayout()
        Me.pnlPersonal2.SuspendLayout()
        Me.pnlCorporate1.SuspendLayout()
        Me.pnlCorporate2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPrevious
        '
        Me.btnPrevious.BackgroundImage = CType(resources.GetObject("btnPrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnPrevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrevious.Image = WinResourceFile.arrow_left_green2
        Me.btnPrevious.Location = New System.Drawing.Point(14, 9)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(48, 38)
        Me.btnPrevious.TabIndex = 0
        Me.btnPrevious.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNext
        '
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNext.Image = WinResourceFile.arrow_right_green2
        Me.btnNext.Location = New System.Drawing.Point(69, 9)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(48, 38)
        Me.btnNext.TabIndex = 1
        Me.btnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(14, 58)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(707, 1)
        Me.GroupBox1.TabIndex = 56
        Me.GroupBox1.TabStop = False
        '
        'lblPreviewCustInfo
        '
        Me.lblPreviewCustInfo.AutoSize = True
        Me.lblPreviewCustInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblPreviewCustInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreviewCustInfo.Location = New System.Drawing.Point(15, 73)
        Me.lblPreviewCustInfo.Name = "lblPreviewCustInfo"
        Me.lblPreviewCustInfo.Size = New System.Drawing.Size(240, 13)
        Me.lblPreviewCustInfo.TabIndex = 57
        Me.lblPreviewCustInfo.Text = "Preview of current customer information:"
        '
        'txtFirstName
        '
        Me.txtFirstName.BackColor = System.Drawing.Color.White
        Me.txtFirstName.Location = New System.Drawing.Point(103, 1)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.ReadOnly = True
        Me.txtFirstName.Size = New System.Drawing.Size(218, 21)
        Me.txtFirstName.TabIndex = 2
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstName.Location = New System.Drawing.Point(10, 4)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(62, 13)
        Me.lblFirstName.TabIndex = 59
        Me.lblFirstName.Text = "First Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(10, 166)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 13)
        Me.Label3.TabIndex = 65
        Me.Label3.Text = "Address Line 4:"
        '
        'txtAddressLine4
        '
        Me.txtAddressLine4.BackColor = System.Drawing.Color.White
        Me.txtAddressLine4.ForeColor = System.Drawing.Color.Blue
        Me.txtAddressLine4.Location = New System.Drawing.Point(103, 163)
        Me.txtAddressLine4.Name = "txtAddressLine4"
        Me.txtAddressLine4.ReadOnly = True
        Me.txtAddressLine4.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine4.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(10, 139)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "Address Line 3:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(10, 113)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 13)
        Me.Label10.TabIndex = 79
        Me.Label10.Text = "Address Line 2:"
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.BackColor = System.Drawing.Color.White
        Me.txtAddressLine2.ForeColor = System.Drawing.Color.Red
        Me.txtAddressLine2.Location = New System.Drawing.Point(103, 109)
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.ReadOnly = True
        Me.txtAddressLine2.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine2.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(10, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 13)
        Me.Label11.TabIndex = 81
        Me.Label11.Text = "Address Line 1:"
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.BackColor = System.Drawing.Color.White
        Me.txtAddressLine1.ForeColor = System.Drawing.Color.Red
        Me.txtAddressLine1.Location = New System.Drawing.Point(103, 82)
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.ReadOnly = True
        Me.txtAddressLine1.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine1.TabIndex = 5
        '
        'lblLName
        '
        Me.lblLName.AutoSize = True
        Me.lblLName.BackColor = System.Drawing.Color.Transparent
        Me.lblLName.Location = New System.Drawing.Point(10, 58)
        Me.lblLName.Name = "lblLName"
        Me.lblLName.Size = New System.Drawing.Size(61, 13)
        Me.lblLName.TabIndex = 83
        Me.lblLName.Text = "Last Name:"
        '
        'txtLastName
        '
        Me.txtLastName.BackColor = System.Drawing.Color.White
        Me.txtLastName.Location = New System.Drawing.Point(103, 55)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.ReadOnly = True
        Me.txtLastName.Size = New System.Drawing.Size(218, 21)
        Me.txtLastName.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(10, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 13)
        Me.Label13.TabIndex = 85
        Me.Label13.Text = "Middle Name:"
        '
        'txtMiddleName
        '
        Me.txtMiddleName.BackColor = System.Drawing.Color.White
        Me.txtMiddleName.Location = New System.Drawing.Point(103, 28)
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.ReadOnly = True
        Me.txtMiddleName.Size = New System.Drawing.Size(218, 21)
        Me.txtMiddleName.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(417, 73)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(250, 13)
        Me.Label14.TabIndex = 86
        Me.Label14.Text = "Changes to selected customer information:"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(370, 73)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1, 537)
        Me.GroupBox2.TabIndex = 87
        Me.GroupBox2.TabStop = False
        '
        'txtAddressLine3
        '
        Me.txtAddressLine3.BackColor = System.Drawing.Color.White
        Me.txtAddressLine3.ForeColor = System.Drawing.Color.Red
        Me.txtAddressLine3.Location = New System.Drawing.Point(103, 136)
        Me.txtAddressLine3.Name = "txtAddressLine3"
        Me.txtAddressLine3.ReadOnly = True
        Me.txtAddressLine3.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine3.TabIndex = 7
        '
        'txtCountry
        '
        Me.txtCountry.BackColor = System.Drawing.Color.White
        Me.txtCountry.Location = New System.Drawing.Point(103, 244)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.ReadOnly = True
        Me.txtCountry.Size = New System.Drawing.Size(218, 21)
        Me.txtCountry.TabIndex = 10
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(10, 220)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(30, 13)
        Me.Label15.TabIndex = 104
        Me.Label15.Text = "City:"
        '
        'txtCity
        '
        Me.txtCity.BackColor = System.Drawing.Color.White
        Me.txtCity.Location = New System.Drawing.Point(103, 217)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.ReadOnly = True
        Me.txtCity.Size = New System.Drawing.Size(218, 21)
        Me.txtCity.TabIndex = 9
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(10, 247)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 13)
        Me.Label16.TabIndex = 102
        Me.Label16.Text = "Country/State:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(10, 274)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 13)
        Me.Label17.TabIndex = 101
        Me.Label17.Text = "Postcode:"
        '
        'txtPostcode
        '
        Me.txtPostcode.BackColor = System.Drawing.Color.White
        Me.txtPostcode.Location = New System.Drawing.Point(103, 271)
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.ReadOnly = True
        Me.txtPostcode.Size = New System.Drawing.Size(218, 21)
        Me.txtPostcode.TabIndex = 11
        '
        'txtHome
        '
        Me.txtHome.BackColor = System.Drawing.Color.White
        Me.txtHome.ForeColor = System.Drawing.Color.Red
        Me.txtHome.Location = New System.Drawing.Point(103, 325)
        Me.txtHome.Name = "txtHome"
        Me.txtHome.ReadOnly = True
        Me.txtHome.Size = New System.Drawing.Size(218, 21)
        Me.txtHome.TabIndex = 13
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(10, 301)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(41, 13)
        Me.Label21.TabIndex = 110
        Me.Label21.Text = "Mobile:"
        '
        'txtMobile
        '
        Me.txtMobile.BackColor = System.Drawing.Color.White
        Me.txtMobile.ForeColor = System.Drawing.Color.Red
        Me.txtMobile.Location = New System.Drawing.Point(103, 298)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.ReadOnly = True
        Me.txtMobile.Size = New System.Drawing.Size(218, 21)
        Me.txtMobile.TabIndex = 12
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(10, 328)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(38, 13)
        Me.Label22.TabIndex = 108
        Me.Label22.Text = "Home:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(10, 355)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(29, 13)
        Me.Label23.TabIndex = 107
        Me.Label23.Text = "Fax:"
        '
        'txtFax
        '
        Me.txtFax.BackColor = System.Drawing.Color.White
        Me.txtFax.Location = New System.Drawing.Point(103, 352)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.ReadOnly = True
        Me.txtFax.Size = New System.Drawing.Size(218, 21)
        Me.txtFax.TabIndex = 14
        '
        'txtHomeSelected
        '
        Me.txtHomeSelected.BackColor = System.Drawing.Color.White
        Me.txtHomeSelected.ForeColor = System.Drawing.Color.Lime
        Me.txtHomeSelected.Location = New System.Drawing.Point(106, 325)
        Me.txtHomeSelected.Name = "txtHomeSelected"
        Me.txtHomeSelected.ReadOnly = True
        Me.txtHomeSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtHomeSelected.TabIndex = 26
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(13, 301)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 136
        Me.Label1.Text = "Mobile:"
        '
        'txtMobileSelected
        '
        Me.txtMobileSelected.BackColor = System.Drawing.Color.White
        Me.txtMobileSelected.ForeColor = System.Drawing.Color.Lime
        Me.txtMobileSelected.Location = New System.Drawing.Point(106, 298)
        Me.txtMobileSelected.Name = "txtMobileSelected"
        Me.txtMobileSelected.ReadOnly = True
        Me.txtMobileSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtMobileSelected.TabIndex = 25
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(13, 328)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 134
        Me.Label2.Text = "Home:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(13, 355)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 133
        Me.Label5.Text = "Fax:"
        '
        'txtFaxSelected
        '
        Me.txtFaxSelected.BackColor = System.Drawing.Color.White
        Me.txtFaxSelected.Location = New System.Drawing.Point(106, 352)
        Me.txtFaxSelected.Name = "txtFaxSelected"
        Me.txtFaxSelected.ReadOnly = True
        Me.txtFaxSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtFaxSelected.TabIndex = 27
        '
        'txtCountrySelected
        '
        Me.txtCountrySelected.BackColor = System.Drawing.Color.White
        Me.txtCountrySelected.Location = New System.Drawing.Point(106, 244)
        Me.txtCountrySelected.Name = "txtCountrySelected"
        Me.txtCountrySelected.ReadOnly = True
        Me.txtCountrySelected.Size = New System.Drawing.Size(218, 21)
        Me.txtCountrySelected.TabIndex = 23
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(13, 220)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 130
        Me.Label6.Text = "City:"
        '
        'txtCitySelected
        '
        Me.txtCitySelected.BackColor = System.Drawing.Color.White
        Me.txtCitySelected.Location = New System.Drawing.Point(106, 217)
        Me.txtCitySelected.Name = "txtCitySelected"
        Me.txtCitySelected.ReadOnly = True
        Me.txtCitySelected.Size = New System.Drawing.Size(218, 21)
        Me.txtCitySelected.TabIndex = 22
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(13, 247)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 128
        Me.Label7.Text = "Country/State:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(13, 274)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 127
        Me.Label8.Text = "Postcode:"
        '
        'txtPostcodeSelected
        '
        Me.txtPostcodeSelected.BackColor = System.Drawing.Color.White
        Me.txtPostcodeSelected.Location = New System.Drawing.Point(106, 271)
        Me.txtPostcodeSelected.Name = "txtPostcodeSelected"
        Me.txtPostcodeSelected.ReadOnly = True
        Me.txtPostcodeSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtPostcodeSelected.TabIndex = 24
        '
        'txtAddressLine3Selected
        '
        Me.txtAddressLine3Selected.BackColor = System.Drawing.Color.White
        Me.txtAddressLine3Selected.ForeColor = System.Drawing.Color.Lime
        Me.txtAddressLine3Selected.Location = New System.Drawing.Point(106, 136)
        Me.txtAddressLine3Selected.Name = "txtAddressLine3Selected"
        Me.txtAddressLine3Selected.ReadOnly = True
        Me.txtAddressLine3Selected.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine3Selected.TabIndex = 20
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(13, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 13)
        Me.Label9.TabIndex = 124
        Me.Label9.Text = "Middle Name:"
        '
        'txtMiddleNameSelected
        '
        Me.txtMiddleNameSelected.BackColor = System.Drawing.Color.White
        Me.txtMiddleNameSelected.Location = New System.Drawing.Point(106, 28)
        Me.txtMiddleNameSelected.Name = "txtMiddleNameSelected"
        Me.txtMiddleNameSelected.ReadOnly = True
        Me.txtMiddleNameSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtMiddleNameSelected.TabIndex = 16
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(13, 58)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 13)
        Me.Label12.TabIndex = 122
        Me.Label12.Text = "Last Name:"
        '
        'txtLastNameSelected
        '
        Me.txtLastNameSelected.BackColor = System.Drawing.Color.White
        Me.txtLastNameSelected.Location = New System.Drawing.Point(106, 55)
        Me.txtLastNameSelected.Name = "txtLastNameSelected"
        Me.txtLastNameSelected.ReadOnly = True
        Me.txtLastNameSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtLastNameSelected.TabIndex = 17
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(13, 85)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(81, 13)
        Me.Label18.TabIndex = 120
        Me.Label18.Text = "Address Line 1:"
        '
        'txtAddressLine1Selected
        '
        Me.txtAddressLine1Selected.BackColor = System.Drawing.Color.White
        Me.txtAddressLine1Selected.ForeColor = System.Drawing.Color.Lime
        Me.txtAddressLine1Selected.Location = New System.Drawing.Point(106, 82)
        Me.txtAddressLine1Selected.Name = "txtAddressLine1Selected"
        Me.txtAddressLine1Selected.ReadOnly = True
        Me.txtAddressLine1Selected.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine1Selected.TabIndex = 18
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(13, 112)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 13)
        Me.Label19.TabIndex = 118
        Me.Label19.Text = "Address Line 2:"
        '
        'txtAddressLine2Selected
        '
        Me.txtAddressLine2Selected.BackColor = System.Drawing.Color.White
        Me.txtAddressLine2Selected.ForeColor = System.Drawing.Color.Lime
        Me.txtAddressLine2Selected.Location = New System.Drawing.Point(106, 109)
        Me.txtAddressLine2Selected.Name = "txtAddressLine2Selected"
        Me.txtAddressLine2Selected.ReadOnly = True
        Me.txtAddressLine2Selected.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine2Selected.TabIndex = 19
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(13, 139)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(81, 13)
        Me.Label20.TabIndex = 116
        Me.Label20.Text = "Address Line 3:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(13, 166)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(81, 13)
        Me.Label24.TabIndex = 115
        Me.Label24.Text = "Address Line 4:"
        '
        'txtAddressLine4Selected
        '
        Me.txtAddressLine4Selected.BackColor = System.Drawing.Color.White
        Me.txtAddressLine4Selected.ForeColor = System.Drawing.Color.Blue
        Me.txtAddressLine4Selected.Location = New System.Drawing.Point(106, 163)
        Me.txtAddressLine4Selected.Name = "txtAddressLine4Selected"
        Me.txtAddressLine4Selected.ReadOnly = True
        Me.txtAddressLine4Selected.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine4Selected.TabIndex = 21
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Location = New System.Drawing.Point(13, 4)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(62, 13)
        Me.Label25.TabIndex = 113
        Me.Label25.Text = "First Name:"
        '
        'txtFirstNameSelected
        '
        Me.txtFirstNameSelected.BackColor = System.Drawing.Color.White
        Me.txtFirstNameSelected.Location = New System.Drawing.Point(106, 1)
        Me.txtFirstNameSelected.Name = "txtFirstNameSelected"
        Me.txtFirstNameSelected.ReadOnly = True
        Me.txtFirstNameSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtFirstNameSelected.TabIndex = 15
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.chkUpdateLeadSource)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.btnIgnore)
        Me.Panel1.Controls.Add(Me.btnDiscardChanges)
        Me.Panel1.Controls.Add(Me.btnAccesptChanges)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Location = New System.Drawing.Point(14, 644)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(726, 44)
        Me.Panel1.TabIndex = 138
        '
        'chkUpdateLeadSource
        '
        Me.chkUpdateLeadSource.AutoSize = True
        Me.chkUpdateLeadSource.Location = New System.Drawing.Point(20, 20)
        Me.chkUpdateLeadSource.Name = "chkUpdateLeadSource"
        Me.chkUpdateLeadSource.Size = New System.Drawing.Size(119, 17)
        Me.chkUpdateLeadSource.TabIndex = 32
        Me.chkUpdateLeadSource.Text = "Update lead source"
        Me.chkUpdateLeadSource.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(624, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 31
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnIgnore
        '
        Me.btnIgnore.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnIgnore.BackgroundImage = CType(resources.GetObject("btnIgnore.BackgroundImage"), System.Drawing.Image)
        Me.btnIgnore.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnIgnore.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnIgnore.Image = CType(resources.GetObject("btnIgnore.Image"), System.Drawing.Image)
        Me.btnIgnore.Location = New System.Drawing.Point(528, 4)
        Me.btnIgnore.Name = "btnIgnore"
        Me.btnIgnore.Size = New System.Drawing.Size(90, 38)
        Me.btnIgnore.TabIndex = 30
        Me.btnIgnore.Text = "Ignore"
        Me.btnIgnore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnDiscardChanges
        '
        Me.btnDiscardChanges.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnDiscardChanges.BackgroundImage = CType(resources.GetObject("btnDiscardChanges.BackgroundImage"), System.Drawing.Image)
        Me.btnDiscardChanges.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDiscardChanges.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDiscardChanges.Image = WinResourceFile.ss_sub_delete
        Me.btnDiscardChanges.Location = New System.Drawing.Point(432, 4)
        Me.btnDiscardChanges.Name = "btnDiscardChanges"
        Me.btnDiscardChanges.Size = New System.Drawing.Size(90, 38)
        Me.btnDiscardChanges.TabIndex = 29
        Me.btnDiscardChanges.Text = "Discard Changes"
        Me.btnDiscardChanges.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAccesptChanges
        '
        Me.btnAccesptChanges.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAccesptChanges.BackgroundImage = CType(resources.GetObject("btnAccesptChanges.BackgroundImage"), System.Drawing.Image)
        Me.btnAccesptChanges.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAccesptChanges.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAccesptChanges.Image = WinResourceFile.document_into_24x24
        Me.btnAccesptChanges.Location = New System.Drawing.Point(336, 4)
        Me.btnAccesptChanges.Name = "btnAccesptChanges"
        Me.btnAccesptChanges.Size = New System.Drawing.Size(90, 38)
        Me.btnAccesptChanges.TabIndex = 28
        Me.btnAccesptChanges.Text = "Accept Changes"
        Me.btnAccesptChanges.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(1, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(725, 1)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(10, 193)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(81, 13)
        Me.Label26.TabIndex = 140
        Me.Label26.Text = "Address Line 5:"
        '
        'txtAddressLine5
        '
        Me.txtAddressLine5.BackColor = System.Drawing.Color.White
        Me.txtAddressLine5.ForeColor = System.Drawing.Color.Blue
        Me.txtAddressLine5.Location = New System.Drawing.Point(103, 190)
        Me.txtAddressLine5.Name = "txtAddressLine5"
        Me.txtAddressLine5.ReadOnly = True
        Me.txtAddressLine5.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine5.TabIndex = 139
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(13, 193)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(81, 13)
        Me.Label27.TabIndex = 142
        Me.Label27.Text = "Address Line 5:"
        '
        'txtAddressLine5Selected
        '
        Me.txtAddressLine5Selected.BackColor = System.Drawing.Color.White
        Me.txtAddressLine5Selected.ForeColor = System.Drawing.Color.Blue
        Me.txtAddressLine5Selected.Location = New System.Drawing.Point(106, 190)
        Me.txtAddressLine5Selected.Name = "txtAddressLine5Selected"
        Me.txtAddressLine5Selected.ReadOnly = True
        Me.txtAddressLine5Selected.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine5Selected.TabIndex = 141
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(10, 382)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(91, 13)
        Me.Label28.TabIndex = 144
        Me.Label28.Text = "Connection Date:"
        '
        'txtConnectionDate
        '
        Me.txtConnectionDate.BackColor = System.Drawing.Color.White
        Me.txtConnectionDate.Location = New System.Drawing.Point(103, 379)
        Me.txtConnectionDate.Name = "txtConnectionDate"
        Me.txtConnectionDate.ReadOnly = True
        Me.txtConnectionDate.Size = New System.Drawing.Size(218, 21)
        Me.txtConnectionDate.TabIndex = 143
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(13, 382)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(91, 13)
        Me.Label29.TabIndex = 146
        Me.Label29.Text = "Connection Date:"
        '
        'txtConnectionDateSelected
        '
        Me.txtConnectionDateSelected.BackColor = System.Drawing.Color.White
        Me.txtConnectionDateSelected.Location = New System.Drawing.Point(106, 379)
        Me.txtConnectionDateSelected.Name = "txtConnectionDateSelected"
        Me.txtConnectionDateSelected.ReadOnly = True
        Me.txtConnectionDateSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtConnectionDateSelected.TabIndex = 145
        '
        'lblLastUpdateOnDesc
        '
        Me.lblLastUpdateOnDesc.BackColor = System.Drawing.Color.Transparent
        Me.lblLastUpdateOnDesc.ForeColor = System.Drawing.Color.Red
        Me.lblLastUpdateOnDesc.Location = New System.Drawing.Point(10, 4)
        Me.lblLastUpdateOnDesc.Name = "lblLastUpdateOnDesc"
        Me.lblLastUpdateOnDesc.Size = New System.Drawing.Size(91, 13)
        Me.lblLastUpdateOnDesc.TabIndex = 147
        Me.lblLastUpdateOnDesc.Text = "Last update on :"
        '
        'lblLastUpdateOn
        '
        Me.lblLastUpdateOn.BackColor = System.Drawing.Color.Transparent
        Me.lblLastUpdateOn.ForeColor = System.Drawing.Color.Red
        Me.lblLastUpdateOn.Location = New System.Drawing.Point(105, 4)
        Me.lblLastUpdateOn.Name = "lblLastUpdateOn"
        Me.lblLastUpdateOn.Size = New System.Drawing.Size(213, 13)
        Me.lblLastUpdateOn.TabIndex = 148
        '
        'pnlPersonal1
        '
        Me.pnlPersonal1.BackColor = System.Drawing.Color.Transparent
        Me.pnlPersonal1.Controls.Add(Me.lblFirstName)
        Me.pnlPersonal1.Controls.Add(Me.txtAddressLine4)
        Me.pnlPersonal1.Controls.Add(Me.Label3)
        Me.pnlPersonal1.Controls.Add(Me.Label4)
        Me.pnlPersonal1.Controls.Add(Me.txtAddressLine2)
        Me.pnlPersonal1.Controls.Add(Me.txtConnectionDate)
        Me.pnlPersonal1.Controls.Add(Me.Label10)
        Me.pnlPersonal1.Controls.Add(Me.txtAddressLine1)
        Me.pnlPersonal1.Controls.Add(Me.Label11)
        Me.pnlPersonal1.Controls.Add(Me.Label26)
        Me.pnlPersonal1.Controls.Add(Me.txtLastName)
        Me.pnlPersonal1.Controls.Add(Me.txtAddressLine5)
        Me.pnlPersonal1.Controls.Add(Me.lblLName)
        Me.pnlPersonal1.Controls.Add(Me.txtMiddleName)
        Me.pnlPersonal1.Controls.Add(Me.Label13)
        Me.pnlPersonal1.Controls.Add(Me.txtAddressLine3)
        Me.pnlPersonal1.Controls.Add(Me.txtPostcode)
        Me.pnlPersonal1.Controls.Add(Me.Label17)
        Me.pnlPersonal1.Controls.Add(Me.Label16)
        Me.pnlPersonal1.Controls.Add(Me.txtCity)
        Me.pnlPersonal1.Controls.Add(Me.Label15)
        Me.pnlPersonal1.Controls.Add(Me.txtCountry)
        Me.pnlPersonal1.Controls.Add(Me.txtFax)
        Me.pnlPersonal1.Controls.Add(Me.Label23)
        Me.pnlPersonal1.Controls.Add(Me.Label22)
        Me.pnlPersonal1.Controls.Add(Me.txtMobile)
        Me.pnlPersonal1.Controls.Add(Me.Label21)
        Me.pnlPersonal1.Controls.Add(Me.txtHome)
        Me.pnlPersonal1.Controls.Add(Me.Label28)
        Me.pnlPersonal1.Controls.Add(Me.txtFirstNameLink)
        Me.pnlPersonal1.Controls.Add(Me.txtFirstName)
        Me.pnlPersonal1.Location = New System.Drawing.Point(3, 3)
        Me.pnlPersonal1.Name = "pnlPersonal1"
        Me.pnlPersonal1.Size = New System.Drawing.Size(321, 401)
        Me.pnlPersonal1.TabIndex = 149
        '
        'txtFirstNameLink
        '
        Me.txtFirstNameLink.BackColor = System.Drawing.Color.White
        Me.txtFirstNameLink.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtFirstNameLink.Location = New System.Drawing.Point(103, 1)
        Me.txtFirstNameLink.Name = "txtFirstNameLink"
        Me.txtFirstNameLink.Size = New System.Drawing.Size(218, 21)
        Me.txtFirstNameLink.TabIndex = 252
        '
        'pnlPersonal2
        '
        Me.pnlPersonal2.BackColor = System.Drawing.Color.Transparent
        Me.pnlPersonal2.Controls.Add(Me.txtFirstNameSelectedLink)
        Me.pnlPersonal2.Controls.Add(Me.txtFirstNameSelected)
        Me.pnlPersonal2.Controls.Add(Me.Label25)
        Me.pnlPersonal2.Controls.Add(Me.txtAddressLine4Selected)
        Me.pnlPersonal2.Controls.Add(Me.Label24)
        Me.pnlPersonal2.Controls.Add(Me.Label29)
        Me.pnlPersonal2.Controls.Add(Me.Label20)
        Me.pnlPersonal2.Controls.Add(Me.txtConnectionDateSelected)
        Me.pnlPersonal2.Controls.Add(Me.txtAddressLine2Selected)
        Me.pnlPersonal2.Controls.Add(Me.Label27)
        Me.pnlPersonal2.Controls.Add(Me.Label19)
        Me.pnlPersonal2.Controls.Add(Me.txtAddressLine5Selected)
        Me.pnlPersonal2.Controls.Add(Me.txtAddressLine1Selected)
        Me.pnlPersonal2.Controls.Add(Me.Label18)
        Me.pnlPersonal2.Controls.Add(Me.txtHomeSelected)
        Me.pnlPersonal2.Controls.Add(Me.txtLastNameSelected)
        Me.pnlPersonal2.Controls.Add(Me.Label1)
        Me.pnlPersonal2.Controls.Add(Me.Label12)
        Me.pnlPersonal2.Controls.Add(Me.txtMobileSelected)
        Me.pnlPersonal2.Controls.Add(Me.txtMiddleNameSelected)
        Me.pnlPersonal2.Controls.Add(Me.Label2)
        Me.pnlPersonal2.Controls.Add(Me.Label9)
        Me.pnlPersonal2.Controls.Add(Me.Label5)
        Me.pnlPersonal2.Controls.Add(Me.txtAddressLine3Selected)
        Me.pnlPersonal2.Controls.Add(Me.txtFaxSelected)
        Me.pnlPersonal2.Controls.Add(Me.txtPostcodeSelected)
        Me.pnlPersonal2.Controls.Add(Me.txtCountrySelected)
        Me.pnlPersonal2.Controls.Add(Me.Label8)
        Me.pnlPersonal2.Controls.Add(Me.Label6)
        Me.pnlPersonal2.Controls.Add(Me.Label7)
        Me.pnlPersonal2.Controls.Add(Me.txtCitySelected)
        Me.pnlPersonal2.Location = New System.Drawing.Point(3, 3)
        Me.pnlPersonal2.Name = "pnlPersonal2"
        Me.pnlPersonal2.Size = New System.Drawing.Size(324, 401)
        Me.pnlPersonal2.TabIndex = 150
        '
        'txtFirstNameSelectedLink
        '
        Me.txtFirstNameSelectedLink.BackColor = System.Drawing.Color.White
        Me.txtFirstNameSelectedLink.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtFirstNameSelectedLink.Location = New System.Drawing.Point(106, 1)
        Me.txtFirstNameSelectedLink.Name = "txtFirstNameSelectedLink"
        Me.txtFirstNameSelectedLink.Size = New System.Drawing.Size(218, 21)
        Me.txtFirstNameSelectedLink.TabIndex = 253
        '
        'pnlCorporate1
        '
        Me.pnlCorporate1.BackColor = System.Drawing.Color.Transparent
        Me.pnlCorporate1.Controls.Add(Me.Label67)
        Me.pnlCorporate1.Controls.Add(Me.Label68)
        Me.pnlCorporate1.Controls.Add(Me.txtPotentialConnectionsCor)
        Me.pnlCorporate1.Controls.Add(Me.txtCompanyNameCorLink)
        Me.pnlCorporate1.Controls.Add(Me.lblOppContractEndDate)
        Me.pnlCorporate1.Controls.Add(Me.txtAddressLine4Cor)
        Me.pnlCorporate1.Controls.Add(Me.txtCompanyNameCor)
        Me.pnlCorporate1.Controls.Add(Me.Label31)
        Me.pnlCorporate1.Controls.Add(Me.Label45)
        Me.pnlCorporate1.Controls.Add(Me.Label32)
        Me.pnlCorporate1.Controls.Add(Me.txtFirstNameCor)
        Me.pnlCorporate1.Controls.Add(Me.Label30)
        Me.pnlCorporate1.Controls.Add(Me.txtCompanyRegNoCor)
        Me.pnlCorporate1.Controls.Add(Me.txtAddressLine2Cor)
        Me.pnlCorporate1.Controls.Add(Me.txtConnectionDateCor)
        Me.pnlCorporate1.Controls.Add(Me.Label34)
        Me.pnlCorporate1.Controls.Add(Me.Label36)
        Me.pnlCorporate1.Controls.Add(Me.txtAddressLine1Cor)
        Me.pnlCorporate1.Controls.Add(Me.txtAddressLine5Cor)
        Me.pnlCorporate1.Controls.Add(Me.Label35)
        Me.pnlCorporate1.Controls.Add(Me.txtAddressLine3Cor)
        Me.pnlCorporate1.Controls.Add(Me.txtPostcodeCor)
        Me.pnlCorporate1.Controls.Add(Me.txtDesignationCor)
        Me.pnlCorporate1.Controls.Add(Me.Label39)
        Me.pnlCorporate1.Controls.Add(Me.txtLastNameCor)
        Me.pnlCorporate1.Controls.Add(Me.Label40)
        Me.pnlCorporate1.Controls.Add(Me.Label46)
        Me.pnlCorporate1.Controls.Add(Me.txtCityCor)
        Me.pnlCorporate1.Controls.Add(Me.Label37)
        Me.pnlCorporate1.Controls.Add(Me.Label41)
        Me.pnlCorporate1.Controls.Add(Me.txtMiddleNameCor)
        Me.pnlCorporate1.Controls.Add(Me.txtCountryCor)
        Me.pnlCorporate1.Controls.Add(Me.Label38)
        Me.pnlCorporate1.Controls.Add(Me.txtOfficeEmailCor)
        Me.pnlCorporate1.Controls.Add(Me.Label47)
        Me.pnlCorporate1.Controls.Add(Me.Label42)
        Me.pnlCorporate1.Controls.Add(Me.txtOfficeCor)
        Me.pnlCorporate1.Controls.Add(Me.Label43)
        Me.pnlCorporate1.Controls.Add(Me.Label44)
        Me.pnlCorporate1.Controls.Add(Me.txtMobileCor)
        Me.pnlCorporate1.Controls.Add(Me.Label33)
        Me.pnlCorporate1.Location = New System.Drawing.Point(3, 410)
        Me.pnlCorporate1.Name = "pnlCorporate1"
        Me.pnlCorporate1.Size = New System.Drawing.Size(321, 511)
        Me.pnlCorporate1.TabIndex = 151
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Location = New System.Drawing.Point(10, 485)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(49, 13)
        Me.Label67.TabIndex = 272
        Me.Label67.Text = "Potential"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Location = New System.Drawing.Point(10, 497)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(70, 13)
        Me.Label68.TabIndex = 271
        Me.Label68.Text = "Connections:"
        '
        'txtPotentialConnectionsCor
        '
        Me.txtPotentialConnectionsCor.BackColor = System.Drawing.Color.White
        Me.txtPotentialConnectionsCor.Location = New System.Drawing.Point(103, 489)
        Me.txtPotentialConnectionsCor.Name = "txtPotentialConnectionsCor"
        Me.txtPotentialConnectionsCor.ReadOnly = True
        Me.txtPotentialConnectionsCor.Size = New System.Drawing.Size(218, 21)
        Me.txtPotentialConnectionsCor.TabIndex = 196
        '
        'txtCompanyNameCorLink
        '
        Me.txtCompanyNameCorLink.BackColor = System.Drawing.Color.White
        Me.txtCompanyNameCorLink.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtCompanyNameCorLink.Location = New System.Drawing.Point(103, 1)
        Me.txtCompanyNameCorLink.Name = "txtCompanyNameCorLink"
        Me.txtCompanyNameCorLink.Size = New System.Drawing.Size(218, 21)
        Me.txtCompanyNameCorLink.TabIndex = 253
        '
        'lblOppContractEndDate
        '
        Me.lblOppContractEndDate.AutoSize = True
        Me.lblOppContractEndDate.BackColor = System.Drawing.Color.Transparent
        Me.lblOppContractEndDate.Location = New System.Drawing.Point(9, 429)
        Me.lblOppContractEndDate.Name = "lblOppContractEndDate"
        Me.lblOppContractEndDate.Size = New System.Drawing.Size(65, 13)
        Me.lblOppContractEndDate.TabIndex = 270
        Me.lblOppContractEndDate.Text = "Opportunity"
        '
        'txtAddressLine4Cor
        '
        Me.txtAddressLine4Cor.BackColor = System.Drawing.Color.White
        Me.txtAddressLine4Cor.ForeColor = System.Drawing.Color.Blue
        Me.txtAddressLine4Cor.Location = New System.Drawing.Point(103, 217)
        Me.txtAddressLine4Cor.Name = "txtAddressLine4Cor"
        Me.txtAddressLine4Cor.ReadOnly = True
        Me.txtAddressLine4Cor.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine4Cor.TabIndex = 176
        '
        'txtCompanyNameCor
        '
        Me.txtCompanyNameCor.BackColor = System.Drawing.Color.White
        Me.txtCompanyNameCor.Location = New System.Drawing.Point(103, 1)
        Me.txtCompanyNameCor.Name = "txtCompanyNameCor"
        Me.txtCompanyNameCor.ReadOnly = True
        Me.txtCompanyNameCor.Size = New System.Drawing.Size(218, 21)
        Me.txtCompanyNameCor.TabIndex = 145
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Location = New System.Drawing.Point(10, 220)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(81, 13)
        Me.Label31.TabIndex = 183
        Me.Label31.Text = "Address Line 4:"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Location = New System.Drawing.Point(9, 4)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(86, 13)
        Me.Label45.TabIndex = 158
        Me.Label45.Text = "Company Name:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Location = New System.Drawing.Point(10, 193)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(81, 13)
        Me.Label32.TabIndex = 184
        Me.Label32.Text = "Address Line 3:"
        '
        'txtFirstNameCor
        '
        Me.txtFirstNameCor.BackColor = System.Drawing.Color.White
        Me.txtFirstNameCor.Location = New System.Drawing.Point(103, 28)
        Me.txtFirstNameCor.Name = "txtFirstNameCor"
        Me.txtFirstNameCor.ReadOnly = True
        Me.txtFirstNameCor.Size = New System.Drawing.Size(218, 21)
        Me.txtFirstNameCor.TabIndex = 145
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(10, 31)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(62, 13)
        Me.Label30.TabIndex = 158
        Me.Label30.Text = "First Name:"
        '
        'txtCompanyRegNoCor
        '
        Me.txtCompanyRegNoCor.BackColor = System.Drawing.Color.White
        Me.txtCompanyRegNoCor.Location = New System.Drawing.Point(103, 462)
        Me.txtCompanyRegNoCor.Name = "txtCompanyRegNoCor"
        Me.txtCompanyRegNoCor.ReadOnly = True
        Me.txtCompanyRegNoCor.Size = New System.Drawing.Size(218, 21)
        Me.txtCompanyRegNoCor.TabIndex = 194
        '
        'txtAddressLine2Cor
        '
        Me.txtAddressLine2Cor.BackColor = System.Drawing.Color.White
        Me.txtAddressLine2Cor.ForeColor = System.Drawing.Color.Red
        Me.txtAddressLine2Cor.Location = New System.Drawing.Point(103, 163)
        Me.txtAddressLine2Cor.Name = "txtAddressLine2Cor"
        Me.txtAddressLine2Cor.ReadOnly = True
        Me.txtAddressLine2Cor.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine2Cor.TabIndex = 149
        '
        'txtConnectionDateCor
        '
        Me.txtConnectionDateCor.BackColor = System.Drawing.Color.White
        Me.txtConnectionDateCor.Location = New System.Drawing.Point(103, 433)
        Me.txtConnectionDateCor.Name = "txtConnectionDateCor"
        Me.txtConnectionDateCor.ReadOnly = True
        Me.txtConnectionDateCor.Size = New System.Drawing.Size(218, 21)
        Me.txtConnectionDateCor.TabIndex = 193
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(10, 166)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(81, 13)
        Me.Label34.TabIndex = 161
        Me.Label34.Text = "Address Line 2:"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Location = New System.Drawing.Point(10, 247)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(81, 13)
        Me.Label36.TabIndex = 192
        Me.Label36.Text = "Address Line 5:"
        '
        'txtAddressLine1Cor
        '
        Me.txtAddressLine1Cor.BackColor = System.Drawing.Color.White
        Me.txtAddressLine1Cor.ForeColor = System.Drawing.Color.Red
        Me.txtAddressLine1Cor.Location = New System.Drawing.Point(103, 136)
        Me.txtAddressLine1Cor.Name = "txtAddressLine1Cor"
        Me.txtAddressLine1Cor.ReadOnly = True
        Me.txtAddressLine1Cor.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine1Cor.TabIndex = 148
        '
        'txtAddressLine5Cor
        '
        Me.txtAddressLine5Cor.BackColor = System.Drawing.Color.White
        Me.txtAddressLine5Cor.ForeColor = System.Drawing.Color.Blue
        Me.txtAddressLine5Cor.Location = New System.Drawing.Point(103, 244)
        Me.txtAddressLine5Cor.Name = "txtAddressLine5Cor"
        Me.txtAddressLine5Cor.ReadOnly = True
        Me.txtAddressLine5Cor.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine5Cor.TabIndex = 191
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Location = New System.Drawing.Point(13, 139)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(81, 13)
        Me.Label35.TabIndex = 162
        Me.Label35.Text = "Address Line 1:"
        '
        'txtAddressLine3Cor
        '
        Me.txtAddressLine3Cor.BackColor = System.Drawing.Color.White
        Me.txtAddressLine3Cor.ForeColor = System.Drawing.Color.Red
        Me.txtAddressLine3Cor.Location = New System.Drawing.Point(103, 190)
        Me.txtAddressLine3Cor.Name = "txtAddressLine3Cor"
        Me.txtAddressLine3Cor.ReadOnly = True
        Me.txtAddressLine3Cor.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine3Cor.TabIndex = 175
        '
        'txtPostcodeCor
        '
        Me.txtPostcodeCor.BackColor = System.Drawing.Color.White
        Me.txtPostcodeCor.Location = New System.Drawing.Point(103, 325)
        Me.txtPostcodeCor.Name = "txtPostcodeCor"
        Me.txtPostcodeCor.ReadOnly = True
        Me.txtPostcodeCor.Size = New System.Drawing.Size(218, 21)
        Me.txtPostcodeCor.TabIndex = 179
        '
        'txtDesignationCor
        '
        Me.txtDesignationCor.BackColor = System.Drawing.Color.White
        Me.txtDesignationCor.Location = New System.Drawing.Point(103, 109)
        Me.txtDesignationCor.Name = "txtDesignationCor"
        Me.txtDesignationCor.ReadOnly = True
        Me.txtDesignationCor.Size = New System.Drawing.Size(218, 21)
        Me.txtDesignationCor.TabIndex = 147
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Location = New System.Drawing.Point(10, 328)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(55, 13)
        Me.Label39.TabIndex = 185
        Me.Label39.Text = "Postcode:"
        '
        'txtLastNameCor
        '
        Me.txtLastNameCor.BackColor = System.Drawing.Color.White
        Me.txtLastNameCor.Location = New System.Drawing.Point(103, 82)
        Me.txtLastNameCor.Name = "txtLastNameCor"
        Me.txtLastNameCor.ReadOnly = True
        Me.txtLastNameCor.Size = New System.Drawing.Size(218, 21)
        Me.txtLastNameCor.TabIndex = 147
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Location = New System.Drawing.Point(10, 301)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(80, 13)
        Me.Label40.TabIndex = 186
        Me.Label40.Text = "Country/State:"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Location = New System.Drawing.Point(10, 112)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(67, 13)
        Me.Label46.TabIndex = 163
        Me.Label46.Text = "Designation:"
        '
        'txtCityCor
        '
        Me.txtCityCor.BackColor = System.Drawing.Color.White
        Me.txtCityCor.Location = New System.Drawing.Point(103, 271)
        Me.txtCityCor.Name = "txtCityCor"
        Me.txtCityCor.ReadOnly = True
        Me.txtCityCor.Size = New System.Drawing.Size(218, 21)
        Me.txtCityCor.TabIndex = 177
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Location = New System.Drawing.Point(10, 85)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(61, 13)
        Me.Label37.TabIndex = 163
        Me.Label37.Text = "Last Name:"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Location = New System.Drawing.Point(10, 274)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(30, 13)
        Me.Label41.TabIndex = 187
        Me.Label41.Text = "City:"
        '
        'txtMiddleNameCor
        '
        Me.txtMiddleNameCor.BackColor = System.Drawing.Color.White
        Me.txtMiddleNameCor.Location = New System.Drawing.Point(103, 55)
        Me.txtMiddleNameCor.Name = "txtMiddleNameCor"
        Me.txtMiddleNameCor.ReadOnly = True
        Me.txtMiddleNameCor.Size = New System.Drawing.Size(218, 21)
        Me.txtMiddleNameCor.TabIndex = 146
        '
        'txtCountryCor
        '
        Me.txtCountryCor.BackColor = System.Drawing.Color.White
        Me.txtCountryCor.Location = New System.Drawing.Point(103, 298)
        Me.txtCountryCor.Name = "txtCountryCor"
        Me.txtCountryCor.ReadOnly = True
        Me.txtCountryCor.Size = New System.Drawing.Size(218, 21)
        Me.txtCountryCor.TabIndex = 178
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Location = New System.Drawing.Point(10, 58)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(71, 13)
        Me.Label38.TabIndex = 164
        Me.Label38.Text = "Middle Name:"
        '
        'txtOfficeEmailCor
        '
        Me.txtOfficeEmailCor.BackColor = System.Drawing.Color.White
        Me.txtOfficeEmailCor.Location = New System.Drawing.Point(103, 406)
        Me.txtOfficeEmailCor.Name = "txtOfficeEmailCor"
        Me.txtOfficeEmailCor.ReadOnly = True
        Me.txtOfficeEmailCor.Size = New System.Drawing.Size(218, 21)
        Me.txtOfficeEmailCor.TabIndex = 182
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Location = New System.Drawing.Point(10, 465)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(94, 13)
        Me.Label47.TabIndex = 195
        Me.Label47.Text = "Company Reg No:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Location = New System.Drawing.Point(10, 409)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(67, 13)
        Me.Label42.TabIndex = 188
        Me.Label42.Text = "Office Email:"
        '
        'txtOfficeCor
        '
        Me.txtOfficeCor.BackColor = System.Drawing.Color.White
        Me.txtOfficeCor.ForeColor = System.Drawing.Color.Red
        Me.txtOfficeCor.Location = New System.Drawing.Point(103, 379)
        Me.txtOfficeCor.Name = "txtOfficeCor"
        Me.txtOfficeCor.ReadOnly = True
        Me.txtOfficeCor.Size = New System.Drawing.Size(218, 21)
        Me.txtOfficeCor.TabIndex = 181
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Location = New System.Drawing.Point(10, 382)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(73, 13)
        Me.Label43.TabIndex = 189
        Me.Label43.Text = "Office Phone:"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Location = New System.Drawing.Point(10, 355)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(41, 13)
        Me.Label44.TabIndex = 190
        Me.Label44.Text = "Mobile:"
        '
        'txtMobileCor
        '
        Me.txtMobileCor.BackColor = System.Drawing.Color.White
        Me.txtMobileCor.ForeColor = System.Drawing.Color.Red
        Me.txtMobileCor.Location = New System.Drawing.Point(103, 352)
        Me.txtMobileCor.Name = "txtMobileCor"
        Me.txtMobileCor.ReadOnly = True
        Me.txtMobileCor.Size = New System.Drawing.Size(218, 21)
        Me.txtMobileCor.TabIndex = 180
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(9, 441)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(100, 13)
        Me.Label33.TabIndex = 196
        Me.Label33.Text = "Contract End Date:"
        '
        'pnlCorporate2
        '
        Me.pnlCorporate2.BackColor = System.Drawing.Color.Transparent
        Me.pnlCorporate2.Controls.Add(Me.Label69)
        Me.pnlCorporate2.Controls.Add(Me.txtCompanyNameCorSelectedLink)
        Me.pnlCorporate2.Controls.Add(Me.Label70)
        Me.pnlCorporate2.Controls.Add(Me.Label66)
        Me.pnlCorporate2.Controls.Add(Me.txtPotentialConnectionsCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.txtAddressLine4CorSelected)
        Me.pnlCorporate2.Controls.Add(Me.txtCompanyNameCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.Label48)
        Me.pnlCorporate2.Controls.Add(Me.Label49)
        Me.pnlCorporate2.Controls.Add(Me.Label50)
        Me.pnlCorporate2.Controls.Add(Me.txtFirstNameCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.Label52)
        Me.pnlCorporate2.Controls.Add(Me.txtCompanyRegNoCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.txtAddressLine2CorSelected)
        Me.pnlCorporate2.Controls.Add(Me.txtConnectionDateCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.Label53)
        Me.pnlCorporate2.Controls.Add(Me.Label54)
        Me.pnlCorporate2.Controls.Add(Me.txtAddressLine1CorSelected)
        Me.pnlCorporate2.Controls.Add(Me.txtAddressLine5CorSelected)
        Me.pnlCorporate2.Controls.Add(Me.Label55)
        Me.pnlCorporate2.Controls.Add(Me.txtAddressLine3CorSelected)
        Me.pnlCorporate2.Controls.Add(Me.txtPostcodeCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.txtDesignationCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.Label56)
        Me.pnlCorporate2.Controls.Add(Me.txtLastNameCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.Label57)
        Me.pnlCorporate2.Controls.Add(Me.Label58)
        Me.pnlCorporate2.Controls.Add(Me.txtCityCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.Label59)
        Me.pnlCorporate2.Controls.Add(Me.Label60)
        Me.pnlCorporate2.Controls.Add(Me.txtMiddleNameCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.txtCountryCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.Label61)
        Me.pnlCorporate2.Controls.Add(Me.txtOfficeEmailCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.Label62)
        Me.pnlCorporate2.Controls.Add(Me.Label63)
        Me.pnlCorporate2.Controls.Add(Me.txtOfficeCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.Label64)
        Me.pnlCorporate2.Controls.Add(Me.Label65)
        Me.pnlCorporate2.Controls.Add(Me.txtMobileCorSelected)
        Me.pnlCorporate2.Controls.Add(Me.Label51)
        Me.pnlCorporate2.Location = New System.Drawing.Point(3, 410)
        Me.pnlCorporate2.Name = "pnlCorporate2"
        Me.pnlCorporate2.Size = New System.Drawing.Size(324, 511)
        Me.pnlCorporate2.TabIndex = 151
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.BackColor = System.Drawing.Color.Transparent
        Me.Label69.Location = New System.Drawing.Point(13, 485)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(49, 13)
        Me.Label69.TabIndex = 275
        Me.Label69.Text = "Potential"
        '
        'txtCompanyNameCorSelectedLink
        '
        Me.txtCompanyNameCorSelectedLink.BackColor = System.Drawing.Color.White
        Me.txtCompanyNameCorSelectedLink.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtCompanyNameCorSelectedLink.Location = New System.Drawing.Point(106, 1)
        Me.txtCompanyNameCorSelectedLink.Name = "txtCompanyNameCorSelectedLink"
        Me.txtCompanyNameCorSelectedLink.Size = New System.Drawing.Size(218, 21)
        Me.txtCompanyNameCorSelectedLink.TabIndex = 254
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Location = New System.Drawing.Point(13, 497)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(70, 13)
        Me.Label70.TabIndex = 274
        Me.Label70.Text = "Connections:"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Location = New System.Drawing.Point(12, 430)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(65, 13)
        Me.Label66.TabIndex = 269
        Me.Label66.Text = "Opportunity"
        '
        'txtPotentialConnectionsCorSelected
        '
        Me.txtPotentialConnectionsCorSelected.BackColor = System.Drawing.Color.White
        Me.txtPotentialConnectionsCorSelected.Location = New System.Drawing.Point(106, 489)
        Me.txtPotentialConnectionsCorSelected.Name = "txtPotentialConnectionsCorSelected"
        Me.txtPotentialConnectionsCorSelected.ReadOnly = True
        Me.txtPotentialConnectionsCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtPotentialConnectionsCorSelected.TabIndex = 273
        '
        'txtAddressLine4CorSelected
        '
        Me.txtAddressLine4CorSelected.BackColor = System.Drawing.Color.White
        Me.txtAddressLine4CorSelected.ForeColor = System.Drawing.Color.Blue
        Me.txtAddressLine4CorSelected.Location = New System.Drawing.Point(106, 217)
        Me.txtAddressLine4CorSelected.Name = "txtAddressLine4CorSelected"
        Me.txtAddressLine4CorSelected.ReadOnly = True
        Me.txtAddressLine4CorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine4CorSelected.TabIndex = 248
        '
        'txtCompanyNameCorSelected
        '
        Me.txtCompanyNameCorSelected.BackColor = System.Drawing.Color.White
        Me.txtCompanyNameCorSelected.Location = New System.Drawing.Point(106, 1)
        Me.txtCompanyNameCorSelected.Name = "txtCompanyNameCorSelected"
        Me.txtCompanyNameCorSelected.ReadOnly = True
        Me.txtCompanyNameCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtCompanyNameCorSelected.TabIndex = 233
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Location = New System.Drawing.Point(13, 220)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(81, 13)
        Me.Label48.TabIndex = 255
        Me.Label48.Text = "Address Line 4:"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Location = New System.Drawing.Point(13, 4)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(86, 13)
        Me.Label49.TabIndex = 240
        Me.Label49.Text = "Company Name:"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Location = New System.Drawing.Point(13, 193)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(81, 13)
        Me.Label50.TabIndex = 256
        Me.Label50.Text = "Address Line 3:"
        '
        'txtFirstNameCorSelected
        '
        Me.txtFirstNameCorSelected.BackColor = System.Drawing.Color.White
        Me.txtFirstNameCorSelected.Location = New System.Drawing.Point(106, 28)
        Me.txtFirstNameCorSelected.Name = "txtFirstNameCorSelected"
        Me.txtFirstNameCorSelected.ReadOnly = True
        Me.txtFirstNameCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtFirstNameCorSelected.TabIndex = 234
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Location = New System.Drawing.Point(13, 31)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(62, 13)
        Me.Label52.TabIndex = 241
        Me.Label52.Text = "First Name:"
        '
        'txtCompanyRegNoCorSelected
        '
        Me.txtCompanyRegNoCorSelected.BackColor = System.Drawing.Color.White
        Me.txtCompanyRegNoCorSelected.Location = New System.Drawing.Point(106, 462)
        Me.txtCompanyRegNoCorSelected.Name = "txtCompanyRegNoCorSelected"
        Me.txtCompanyRegNoCorSelected.ReadOnly = True
        Me.txtCompanyRegNoCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtCompanyRegNoCorSelected.TabIndex = 266
        '
        'txtAddressLine2CorSelected
        '
        Me.txtAddressLine2CorSelected.BackColor = System.Drawing.Color.White
        Me.txtAddressLine2CorSelected.ForeColor = System.Drawing.Color.Red
        Me.txtAddressLine2CorSelected.Location = New System.Drawing.Point(106, 163)
        Me.txtAddressLine2CorSelected.Name = "txtAddressLine2CorSelected"
        Me.txtAddressLine2CorSelected.ReadOnly = True
        Me.txtAddressLine2CorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine2CorSelected.TabIndex = 239
        '
        'txtConnectionDateCorSelected
        '
        Me.txtConnectionDateCorSelected.BackColor = System.Drawing.Color.White
        Me.txtConnectionDateCorSelected.Location = New System.Drawing.Point(106, 433)
        Me.txtConnectionDateCorSelected.Name = "txtConnectionDateCorSelected"
        Me.txtConnectionDateCorSelected.ReadOnly = True
        Me.txtConnectionDateCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtConnectionDateCorSelected.TabIndex = 265
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Location = New System.Drawing.Point(13, 166)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(81, 13)
        Me.Label53.TabIndex = 242
        Me.Label53.Text = "Address Line 2:"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Location = New System.Drawing.Point(13, 247)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(81, 13)
        Me.Label54.TabIndex = 264
        Me.Label54.Text = "Address Line 5:"
        '
        'txtAddressLine1CorSelected
        '
        Me.txtAddressLine1CorSelected.BackColor = System.Drawing.Color.White
        Me.txtAddressLine1CorSelected.ForeColor = System.Drawing.Color.Red
        Me.txtAddressLine1CorSelected.Location = New System.Drawing.Point(106, 136)
        Me.txtAddressLine1CorSelected.Name = "txtAddressLine1CorSelected"
        Me.txtAddressLine1CorSelected.ReadOnly = True
        Me.txtAddressLine1CorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine1CorSelected.TabIndex = 238
        '
        'txtAddressLine5CorSelected
        '
        Me.txtAddressLine5CorSelected.BackColor = System.Drawing.Color.White
        Me.txtAddressLine5CorSelected.ForeColor = System.Drawing.Color.Blue
        Me.txtAddressLine5CorSelected.Location = New System.Drawing.Point(106, 244)
        Me.txtAddressLine5CorSelected.Name = "txtAddressLine5CorSelected"
        Me.txtAddressLine5CorSelected.ReadOnly = True
        Me.txtAddressLine5CorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine5CorSelected.TabIndex = 263
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Location = New System.Drawing.Point(13, 139)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(81, 13)
        Me.Label55.TabIndex = 243
        Me.Label55.Text = "Address Line 1:"
        '
        'txtAddressLine3CorSelected
        '
        Me.txtAddressLine3CorSelected.BackColor = System.Drawing.Color.White
        Me.txtAddressLine3CorSelected.ForeColor = System.Drawing.Color.Red
        Me.txtAddressLine3CorSelected.Location = New System.Drawing.Point(106, 190)
        Me.txtAddressLine3CorSelected.Name = "txtAddressLine3CorSelected"
        Me.txtAddressLine3CorSelected.ReadOnly = True
        Me.txtAddressLine3CorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtAddressLine3CorSelected.TabIndex = 247
        '
        'txtPostcodeCorSelected
        '
        Me.txtPostcodeCorSelected.BackColor = System.Drawing.Color.White
        Me.txtPostcodeCorSelected.Location = New System.Drawing.Point(106, 325)
        Me.txtPostcodeCorSelected.Name = "txtPostcodeCorSelected"
        Me.txtPostcodeCorSelected.ReadOnly = True
        Me.txtPostcodeCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtPostcodeCorSelected.TabIndex = 251
        '
        'txtDesignationCorSelected
        '
        Me.txtDesignationCorSelected.BackColor = System.Drawing.Color.White
        Me.txtDesignationCorSelected.Location = New System.Drawing.Point(106, 109)
        Me.txtDesignationCorSelected.Name = "txtDesignationCorSelected"
        Me.txtDesignationCorSelected.ReadOnly = True
        Me.txtDesignationCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtDesignationCorSelected.TabIndex = 236
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Location = New System.Drawing.Point(13, 328)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(55, 13)
        Me.Label56.TabIndex = 257
        Me.Label56.Text = "Postcode:"
        '
        'txtLastNameCorSelected
        '
        Me.txtLastNameCorSelected.BackColor = System.Drawing.Color.White
        Me.txtLastNameCorSelected.Location = New System.Drawing.Point(106, 82)
        Me.txtLastNameCorSelected.Name = "txtLastNameCorSelected"
        Me.txtLastNameCorSelected.ReadOnly = True
        Me.txtLastNameCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtLastNameCorSelected.TabIndex = 237
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Location = New System.Drawing.Point(13, 301)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(80, 13)
        Me.Label57.TabIndex = 258
        Me.Label57.Text = "Country/State:"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Location = New System.Drawing.Point(13, 112)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(67, 13)
        Me.Label58.TabIndex = 244
        Me.Label58.Text = "Designation:"
        '
        'txtCityCorSelected
        '
        Me.txtCityCorSelected.BackColor = System.Drawing.Color.White
        Me.txtCityCorSelected.Location = New System.Drawing.Point(106, 271)
        Me.txtCityCorSelected.Name = "txtCityCorSelected"
        Me.txtCityCorSelected.ReadOnly = True
        Me.txtCityCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtCityCorSelected.TabIndex = 249
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Location = New System.Drawing.Point(13, 85)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(61, 13)
        Me.Label59.TabIndex = 245
        Me.Label59.Text = "Last Name:"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Location = New System.Drawing.Point(13, 274)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(30, 13)
        Me.Label60.TabIndex = 259
        Me.Label60.Text = "City:"
        '
        'txtMiddleNameCorSelected
        '
        Me.txtMiddleNameCorSelected.BackColor = System.Drawing.Color.White
        Me.txtMiddleNameCorSelected.Location = New System.Drawing.Point(106, 55)
        Me.txtMiddleNameCorSelected.Name = "txtMiddleNameCorSelected"
        Me.txtMiddleNameCorSelected.ReadOnly = True
        Me.txtMiddleNameCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtMiddleNameCorSelected.TabIndex = 235
        '
        'txtCountryCorSelected
        '
        Me.txtCountryCorSelected.BackColor = System.Drawing.Color.White
        Me.txtCountryCorSelected.Location = New System.Drawing.Point(106, 298)
        Me.txtCountryCorSelected.Name = "txtCountryCorSelected"
        Me.txtCountryCorSelected.ReadOnly = True
        Me.txtCountryCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtCountryCorSelected.TabIndex = 250
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Location = New System.Drawing.Point(13, 58)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(71, 13)
        Me.Label61.TabIndex = 246
        Me.Label61.Text = "Middle Name:"
        '
        'txtOfficeEmailCorSelected
        '
        Me.txtOfficeEmailCorSelected.BackColor = System.Drawing.Color.White
        Me.txtOfficeEmailCorSelected.Location = New System.Drawing.Point(106, 406)
        Me.txtOfficeEmailCorSelected.Name = "txtOfficeEmailCorSelected"
        Me.txtOfficeEmailCorSelected.ReadOnly = True
        Me.txtOfficeEmailCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtOfficeEmailCorSelected.TabIndex = 254
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Location = New System.Drawing.Point(13, 465)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(94, 13)
        Me.Label62.TabIndex = 267
        Me.Label62.Text = "Company Reg No:"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Location = New System.Drawing.Point(13, 409)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(67, 13)
        Me.Label63.TabIndex = 260
        Me.Label63.Text = "Office Email:"
        '
        'txtOfficeCorSelected
        '
        Me.txtOfficeCorSelected.BackColor = System.Drawing.Color.White
        Me.txtOfficeCorSelected.ForeColor = System.Drawing.Color.Red
        Me.txtOfficeCorSelected.Location = New System.Drawing.Point(106, 379)
        Me.txtOfficeCorSelected.Name = "txtOfficeCorSelected"
        Me.txtOfficeCorSelected.ReadOnly = True
        Me.txtOfficeCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtOfficeCorSelected.TabIndex = 253
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Location = New System.Drawing.Point(13, 382)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(73, 13)
        Me.Label64.TabIndex = 261
        Me.Label64.Text = "Office Phone:"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Location = New System.Drawing.Point(13, 355)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(41, 13)
        Me.Label65.TabIndex = 262
        Me.Label65.Text = "Mobile:"
        '
        'txtMobileCorSelected
        '
        Me.txtMobileCorSelected.BackColor = System.Drawing.Color.White
        Me.txtMobileCorSelected.ForeColor = System.Drawing.Color.Red
        Me.txtMobileCorSelected.Location = New System.Drawing.Point(106, 352)
        Me.txtMobileCorSelected.Name = "txtMobileCorSelected"
        Me.txtMobileCorSelected.ReadOnly = True
        Me.txtMobileCorSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtMobileCorSelected.TabIndex = 252
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Location = New System.Drawing.Point(12, 442)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(100, 13)
        Me.Label51.TabIndex = 268
        Me.Label51.Text = "Contract End Date:"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlPersonal1)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlCorporate1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel2)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(18, 89)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(346, 548)
        Me.FlowLayoutPanel1.TabIndex = 152
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.lblLastUpdateOnDesc)
        Me.Panel2.Controls.Add(Me.lblLastUpdateOn)
        Me.Panel2.Location = New System.Drawing.Point(3, 927)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(321, 21)
        Me.Panel2.TabIndex = 153
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoScroll = True
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlPersonal2)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlCorporate2)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(377, 89)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(363, 549)
        Me.FlowLayoutPanel2.TabIndex = 153
        '
        'frmSuspectedDuplicateReview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(755, 688)
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblPreviewCustInfo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmSuspectedDuplicateReview"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "review changes"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlPersonal1.ResumeLayout(False)
        Me.pnlPersonal1.PerformLayout()
        Me.pnlPersonal2.ResumeLayout(False)
        Me.pnlPersonal2.PerformLayout()
        Me.pnlCorporate1.ResumeLayout(False)
        Me.pnlCorporate1.PerformLayout()
        Me.pnlCorporate2.ResumeLayout(False)
        Me.pnlCorporate2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
