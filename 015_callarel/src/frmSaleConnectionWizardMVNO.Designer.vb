Partial Class frmSaleConnectionWizardMVNO
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleConnectionWizardMVNO))
        Me.UcCustomerPanel1 = New Calritro.View.UserControls.ucCustomerPanel()
        Me.btnClearTariff = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkRegisterConectionAutomaticaly = New System.Windows.Forms.CheckBox()
        Me.chkOverrideHandsetTariffRestrictions = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.flpAgreementRef = New System.Windows.Forms.FlowLayoutPanel()
        Me.dgvPrevProofs = New System.Windows.Forms.DataGridView()
        Me.dgvPreviousProofs = New System.Windows.Forms.DataGridView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlFotter = New System.Windows.Forms.Panel()
        Me.btnCheckout = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblGP = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.lblDealValue = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tcConectionWizard = New System.Windows.Forms.TabControl()
        Me.tpgCustomer = New System.Windows.Forms.TabPage()
        Me.pnlEditSearch = New System.Windows.Forms.Panel()
        Me.btnTransactionHistory = New System.Windows.Forms.Button()
        Me.btnSearchCustomer = New System.Windows.Forms.Button()
        Me.btnEditCustomer = New System.Windows.Forms.Button()
        Me.btnViewCustomer = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlCustomerSearch = New System.Windows.Forms.Panel()
        Me.UcCustomerSearch1 = New Calritro.View.UserControls.ucCustomerSearch()
        Me.pnlCustomerView = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.wbCustomerVIew = New System.Windows.Forms.WebBrowser()
        Me.UcCustomerPanel2 = New Calritro.View.UserControls.ucCustomerPanel()
        Me.tpgProduct = New System.Windows.Forms.TabPage()
        Me.flpProduct = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlSelect = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.flpSelectDeal = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlScan = New System.Windows.Forms.Panel()
        Me.pnlScanProduct = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSacnProductCode = New System.Windows.Forms.TextBox()
        Me.pnlScanSerialNo = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtScanSerial = New System.Windows.Forms.TextBox()
        Me.pnlTariffNDevice = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmbTariffSearch = New System.Windows.Forms.ComboBox()
        Me.btnTariffBrowse = New System.Windows.Forms.Button()
        Me.pnlAddInsurance = New System.Windows.Forms.Panel()
        Me.cmbPhoneSearch = New System.Windows.Forms.ComboBox()
        Me.btnPhoneBrowse = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.pnlSIM = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbSIM = New System.Windows.Forms.ComboBox()
        Me.pnlInsurance = New System.Windows.Forms.Panel()
        Me.btnViewInsurance = New System.Windows.Forms.Button()
        Me.cmbInsurance = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.pnlTrackableNumbers = New System.Windows.Forms.Panel()
        Me.btnClearSIM = New System.Windows.Forms.Button()
        Me.txtSelectedSIM = New System.Windows.Forms.TextBox()
        Me.btnClearDevice = New System.Windows.Forms.Button()
        Me.txtSelectedDevice = New System.Windows.Forms.TextBox()
        Me.pnlSmallTab = New System.Windows.Forms.Panel()
        Me.tcFotter = New System.Windows.Forms.TabControl()
        Me.tpgConDetails = New System.Windows.Forms.TabPage()
        Me.flpConDtls = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlPhoneNumber = New System.Windows.Forms.Panel()
        Me.pnlReEnterPhoneNo = New System.Windows.Forms.Panel()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.txtRePhoneNo = New System.Windows.Forms.TextBox()
        Me.pnlPhoneNo = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtPhoneNo = New System.Windows.Forms.TextBox()
        Me.flpAgreementReference = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlAgreementRef = New System.Windows.Forms.Panel()
        Me.txtAgreementReferenceNo = New System.Windows.Forms.TextBox()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.pnlAltAgreementRef = New System.Windows.Forms.Panel()
        Me.txtAlternativeAgreementReferenceNo = New System.Windows.Forms.TextBox()
        Me.lblAltReference = New System.Windows.Forms.Label()
        Me.pnlUserNamenBillingDate = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.pnlBillingDate = New System.Windows.Forms.Panel()
        Me.DtpBillingDate = New System.Windows.Forms.DateTimePicker()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.pnlConnectionNRenewalDate = New System.Windows.Forms.Panel()
        Me.pnlConnectionDate = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.dtpConnectionDate = New System.Windows.Forms.DateTimePicker()
        Me.pnlRenewalDate = New System.Windows.Forms.Panel()
        Me.dtpConnectionRenewalDate = New System.Windows.Forms.DateTimePicker()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.tpgNumberPorting = New System.Windows.Forms.TabPage()
        Me.flpNumberPorting = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.pnlExistingPhoneNoForPort = New System.Windows.Forms.Panel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtExistingPortPhoneNo = New System.Windows.Forms.TextBox()
        Me.pnlEstimatedActivationDate = New System.Windows.Forms.Panel()
        Me.dtpEstimatedActivationDate = New System.Windows.Forms.DateTimePicker()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.dtpPACExpiryDate = New System.Windows.Forms.DateTimePicker()
        Me.cmdOtherNetworks = New System.Windows.Forms.ComboBox()
        Me.cmbTariffType = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtPACNumber = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnlCheckBox = New System.Windows.Forms.Panel()
        Me.chkOverrideHTRestrictions = New System.Windows.Forms.CheckBox()
        Me.pnlRegisterConAuto = New System.Windows.Forms.Panel()
        Me.chkRegisterConAuto = New System.Windows.Forms.CheckBox()
        Me.tpgCreditCheck = New System.Windows.Forms.TabPage()
        Me.flpCreditCheck = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlPaymentMethod = New System.Windows.Forms.Panel()
        Me.txtNumberOfConnectionsRequired = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.optDirectDebit = New System.Windows.Forms.RadioButton()
        Me.optInvoice = New System.Windows.Forms.RadioButton()
        Me.pnlCreditCheck = New System.Windows.Forms.Panel()
        Me.btnCreditCheck = New System.Windows.Forms.Button()
        Me.chkManualCreditCheckWithoutConnect = New System.Windows.Forms.CheckBox()
        Me.txtCreditLimt = New callarel.CurrencyTextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtCreditReference = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtDepAmt = New callarel.CurrencyTextBox()
        Me.chkRomingAuth = New System.Windows.Forms.CheckBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.txtreason = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.txtMaxhandset = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.cmbCreditStatus = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.DepRef = New System.Windows.Forms.TextBox()
        Me.pnlMultipleAddress = New System.Windows.Forms.Panel()
        Me.gbMultipleAddress = New System.Windows.Forms.GroupBox()
        Me.btnMultipleAddress = New System.Windows.Forms.Button()
        Me.cmbMultipleAddress = New System.Windows.Forms.ComboBox()
        Me.lblMultipleAddress = New System.Windows.Forms.Label()
        Me.tpgBoltons = New System.Windows.Forms.TabPage()
        Me.pnlBoltOns = New System.Windows.Forms.Panel()
        Me.pnlServices = New System.Windows.Forms.Panel()
        Me.chkServices = New System.Windows.Forms.CheckedListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlTariffOptions = New System.Windows.Forms.Panel()
        Me.pnlTariffOptionsHeader = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkTariffOptions = New System.Windows.Forms.CheckedListBox()
        Me.tpgProofs = New System.Windows.Forms.TabPage()
        Me.flpProofs = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlProofsLeft = New System.Windows.Forms.Panel()
        Me.gbProofs = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.flpProofLeft = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlProofSearch = New System.Windows.Forms.Panel()
        Me.cmbProofCategoryFilter = New System.Windows.Forms.ComboBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.btnProofFilter = New System.Windows.Forms.Button()
        Me.txtProofNameFilter = New System.Windows.Forms.TextBox()
        Me.pnlproof = New System.Windows.Forms.Panel()
        Me.btnProofSelect = New System.Windows.Forms.Button()
        Me.pnlProofGrid = New System.Windows.Forms.Panel()
        Me.dgvProof = New System.Windows.Forms.DataGridView()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.lnkSrchPrevious = New System.Windows.Forms.LinkLabel()
        Me.chkProofShowPrevious = New System.Windows.Forms.CheckBox()
        Me.pnlProofsRight = New System.Windows.Forms.Panel()
        Me.gbProofsRight = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtProofName = New System.Windows.Forms.TextBox()
        Me.dtpProofValidTill = New System.Windows.Forms.DateTimePicker()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dgvProofField = New System.Windows.Forms.DataGridView()
        Me.cmbProofCategory = New System.Windows.Forms.ComboBox()
        Me.btnProofBrowse = New System.Windows.Forms.Button()
        Me.btnProofViewFullSize = New System.Windows.Forms.Button()
        Me.cmbProofType = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnProofSaveAdd = New System.Windows.Forms.Button()
        Me.picProofPreview = New System.Windows.Forms.PictureBox()
        Me.btnProofAcquire = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtCreditLimit1 = New callarel.CurrencyTextBox()
        Me.txtCreditLimit = New callarel.CurrencyTextBox()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dgvPrevProofs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPreviousProofs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFotter.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tcConectionWizard.SuspendLayout()
        Me.tpgCustomer.SuspendLayout()
        Me.pnlEditSearch.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.pnlCustomerSearch.SuspendLayout()
        Me.pnlCustomerView.SuspendLayout()
        Me.tpgProduct.SuspendLayout()
        Me.flpProduct.SuspendLayout()
        Me.pnlSelect.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.flpSelectDeal.SuspendLayout()
        Me.pnlScan.SuspendLayout()
        Me.pnlScanProduct.SuspendLayout()
        Me.pnlScanSerialNo.SuspendLayout()
        Me.pnlTariffNDevice.SuspendLayout()
        Me.pnlAddInsurance.SuspendLayout()
        Me.pnlSIM.SuspendLayout()
        Me.pnlInsurance.SuspendLayout()
        Me.pnlTrackableNumbers.SuspendLayout()
        Me.pnlSmallTab.SuspendLayout()
        Me.tcFotter.SuspendLayout()
        Me.tpgConDetails.SuspendLayout()
        Me.flpConDtls.SuspendLayout()
        Me.pnlPhoneNumber.SuspendLayout()
        Me.pnlReEnterPhoneNo.SuspendLayout()
        Me.pnlPhoneNo.SuspendLayout()
        Me.flpAgreementReference.SuspendLayout()
        Me.pnlAgreementRef.SuspendLayout()
        Me.pnlAltAgreementRef.SuspendLayout()
        Me.pnlUserNamenBillingDate.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.pnlBillingDate.SuspendLayout()
        Me.pnlConnectionNRenewalDate.SuspendLayout()
        Me.pnlConnectionDate.SuspendLayout()
        Me.pnlRenewalDate.SuspendLayout()
        Me.tpgNumberPorting.SuspendLayout()
        Me.flpNumberPorting.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnlExistingPhoneNoForPort.SuspendLayout()
        Me.pnlEstimatedActivationDate.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.pnlCheckBox.SuspendLayout()
        Me.pnlRegisterConAuto.SuspendLayout()
        Me.tpgCreditCheck.SuspendLayout()
        Me.flpCreditCheck.SuspendLayout()
        Me.pnlPaymentMethod.SuspendLayout()
        Me.pnlCreditCheck.SuspendLayout()
        Me.pnlMultipleAddress.SuspendLayout()
        Me.gbMultipleAddress.SuspendLayout()
        Me.tpgBoltons.SuspendLayout()
        Me.pnlBoltOns.SuspendLayout()
        Me.pnlServices.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlTariffOptions.SuspendLayout()
        Me.pnlTariffOptionsHeader.SuspendLayout()
        Me.tpgProofs.SuspendLayout()
        Me.flpProofs.SuspendLayout()
        Me.pnlProofsLeft.SuspendLayout()
        Me.gbProofs.SuspendLayout()
        Me.flpProofLeft.SuspendLayout()
        Me.pnlProofSearch.SuspendLayout()
        Me.pnlproof.SuspendLayout()
        Me.pnlProofGrid.SuspendLayout()
        CType(Me.dgvProof, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.pnlProofsRight.SuspendLayout()
        Me.gbProofsRight.SuspendLayout()
        CType(Me.dgvProofField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picProofPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UcCustomerPanel1
        '
        Me.UcCustomerPanel1.AccountHolderName = ""
        Me.UcCustomerPanel1.AddressLine1 = ""
        Me.UcCustomerPanel1.AddressLine1Visible = False
        Me.UcCustomerPanel1.AddressLine2 = ""
        Me.UcCustomerPanel1.AddressLine2Visible = False
        Me.UcCustomerPanel1.AddressLine3 = ""
        Me.UcCustomerPanel1.AddressLine3Visible = False
        Me.UcCustomerPanel1.AddressLine4 = ""
        Me.UcCustomerPanel1.AddressLine4Visible = False
        Me.UcCustomerPanel1.AddressLine5Visible = False
        Me.UcCustomerPanel1.AddressTypeVisible = False
#If False Then ' AddressValidated is read-only in this ucCustomerPanel; False is where it starts
        Me.UcCustomerPanel1.AddressValidated = False
#End If
        Me.UcCustomerPanel1.BackColor = System.Drawing.Color.Transparent
        Me.UcCustomerPanel1.BankAccountNumber = ""
        Me.UcCustomerPanel1.BankName = ""
        Me.UcCustomerPanel1.BankSortCode = ""
        Me.UcCustomerPanel1.City = ""
        Me.UcCustomerPanel1.CityVisible = False
        Me.UcCustomerPanel1.Country = "0"
        Me.UcCustomerPanel1.CountryText = ""
        Me.UcCustomerPanel1.CountryVisible = False
        Me.UcCustomerPanel1.CountyStateVisible = False
        Me.UcCustomerPanel1.DOB = New Date(2012, 2, 6, 0, 0, 0, 0)
        Me.UcCustomerPanel1.Email = ""
        Me.UcCustomerPanel1.EmploymentStatus = "0"
        Me.UcCustomerPanel1.EmploymentType = "0"
        Me.UcCustomerPanel1.EmploymentTypeText = ""
        Me.UcCustomerPanel1.EnableIsExistingCustomer = True
        Me.UcCustomerPanel1.ExistingPhoneNumber = ""
        Me.UcCustomerPanel1.FirstName = ""
        Me.UcCustomerPanel1.HideAccountNo = True
        Me.UcCustomerPanel1.HideAddressBankTab = False
        Me.UcCustomerPanel1.HideAddressMoreInfo = False
        Me.UcCustomerPanel1.HideBankName = True
        Me.UcCustomerPanel1.HideBankSortCode = True
        Me.UcCustomerPanel1.HideBranchName = True
        Me.UcCustomerPanel1.HideCreditCard = False
        Me.UcCustomerPanel1.HideDOB = False
        Me.UcCustomerPanel1.HideDurationWithBank = True
        Me.UcCustomerPanel1.HideDurationWithEmployer = False
        Me.UcCustomerPanel1.HideEmail = False
        Me.UcCustomerPanel1.HideEmploymentStatus = False
        Me.UcCustomerPanel1.HideEmploymentType = False
        Me.UcCustomerPanel1.HideExistingCustomer = False
        Me.UcCustomerPanel1.HideExistingMobile = False
        Me.UcCustomerPanel1.HideFirstName = False
        Me.UcCustomerPanel1.HideGender = False
        Me.UcCustomerPanel1.HideHoldersName = True
        Me.UcCustomerPanel1.HideMaritialStatus = False
        Me.UcCustomerPanel1.HideMarketingAllowed = False
        Me.UcCustomerPanel1.HideNetworkReference = False
        Me.UcCustomerPanel1.HidePhone = False
        Me.UcCustomerPanel1.HideResidentialStatus = False
        Me.UcCustomerPanel1.HideSource = False
        Me.UcCustomerPanel1.HideSurname = False
        Me.UcCustomerPanel1.HideTitle = False
        Me.UcCustomerPanel1.HouseName = ""
        Me.UcCustomerPanel1.HouseNameVisible = False
        Me.UcCustomerPanel1.iNetworkIDm = 0
        Me.UcCustomerPanel1.IsExistingCustomer = False
        Me.UcCustomerPanel1.IsExistingCustomerVisible = True
        Me.UcCustomerPanel1.LastName = ""
        Me.UcCustomerPanel1.Location = New System.Drawing.Point(3, 3)
        Me.UcCustomerPanel1.MaritialStatus = "0"
        Me.UcCustomerPanel1.MonthsAtAddress = ""
        Me.UcCustomerPanel1.MonthsBank = ""
        Me.UcCustomerPanel1.Name = "UcCustomerPanel1"
        Me.UcCustomerPanel1.Network = Calritro.View.UserControls.ucCustomerPanel.eNetwork.None
        Me.UcCustomerPanel1.NetworkReferenceNo = ""
        Me.UcCustomerPanel1.OwnsCreditCard = ""
        Me.UcCustomerPanel1.PhoneNo = ""
        Me.UcCustomerPanel1.PostCode = ""
        Me.UcCustomerPanel1.PostCodeVisible = False
        Me.UcCustomerPanel1.ResidentialStatus = "0"
        Me.UcCustomerPanel1.ShowExistingCustomertoTheNetwork = True
        Me.UcCustomerPanel1.ShowExistingMobileNumber = True
        Me.UcCustomerPanel1.ShowOwnsCreditCard = True
        Me.UcCustomerPanel1.Size = New System.Drawing.Size(683, 410)
        Me.UcCustomerPanel1.State = ""
        Me.UcCustomerPanel1.TabIndex = 0
        Me.UcCustomerPanel1.TimeWithAddressVisible = False
        Me.UcCustomerPanel1.Title = ""
        Me.UcCustomerPanel1.YearsAtAddress = ""
        Me.UcCustomerPanel1.YearsBank = ""
        '
        'btnClearTariff
        '
        Me.btnClearTariff.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearTariff.Image = WinResourceFile.ss_sub_cancel
        Me.btnClearTariff.Location = New System.Drawing.Point(293, 24)
        Me.btnClearTariff.Name = "btnClearTariff"
        Me.btnClearTariff.Size = New System.Drawing.Size(50, 30)
        Me.btnClearTariff.TabIndex = 192
        Me.btnClearTariff.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Button1
        '
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Image = WinResourceFile.ss_sub_cancel
        Me.Button1.Location = New System.Drawing.Point(661, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 30)
        Me.Button1.TabIndex = 194
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkRegisterConectionAutomaticaly
        '
        Me.chkRegisterConectionAutomaticaly.AutoSize = True
        Me.chkRegisterConectionAutomaticaly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRegisterConectionAutomaticaly.Location = New System.Drawing.Point(3, 3)
        Me.chkRegisterConectionAutomaticaly.Name = "chkRegisterConectionAutomaticaly"
        Me.chkRegisterConectionAutomaticaly.Size = New System.Drawing.Size(185, 17)
        Me.chkRegisterConectionAutomaticaly.TabIndex = 1
        Me.chkRegisterConectionAutomaticaly.Text = "Register Connection Automaticaly"
        Me.chkRegisterConectionAutomaticaly.UseVisualStyleBackColor = True
        '
        'chkOverrideHandsetTariffRestrictions
        '
        Me.chkOverrideHandsetTariffRestrictions.AutoSize = True
        Me.chkOverrideHandsetTariffRestrictions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOverrideHandsetTariffRestrictions.Location = New System.Drawing.Point(3, 3)
        Me.chkOverrideHandsetTariffRestrictions.Name = "chkOverrideHandsetTariffRestrictions"
        Me.chkOverrideHandsetTariffRestrictions.Size = New System.Drawing.Size(202, 17)
        Me.chkOverrideHandsetTariffRestrictions.TabIndex = 2
        Me.chkOverrideHandsetTariffRestrictions.Text = "Override Handset / Tariff Restrictions"
        Me.chkOverrideHandsetTariffRestrictions.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.AccessibleDescription = "v"
        Me.Panel3.Controls.Add(Me.chkRegisterConectionAutomaticaly)
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(706, 25)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.AccessibleDescription = "v"
        Me.Panel4.Controls.Add(Me.chkOverrideHandsetTariffRestrictions)
        Me.Panel4.Location = New System.Drawing.Point(3, 31)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(706, 23)
        Me.Panel4.TabIndex = 3
        '
        'flpAgreementRef
        '
        Me.flpAgreementRef.Location = New System.Drawing.Point(3, 3)
        Me.flpAgreementRef.Name = "flpAgreementRef"
        Me.flpAgreementRef.Size = New System.Drawing.Size(720, 38)
        Me.flpAgreementRef.TabIndex = 0
        '
        'dgvPrevProofs
        '
        Me.dgvPrevProofs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPrevProofs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPrevProofs.Location = New System.Drawing.Point(0, 0)
        Me.dgvPrevProofs.Name = "dgvPrevProofs"
        Me.dgvPrevProofs.Size = New System.Drawing.Size(198, 264)
        Me.dgvPrevProofs.TabIndex = 125
        '
        'dgvPreviousProofs
        '
        Me.dgvPreviousProofs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPreviousProofs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPreviousProofs.Location = New System.Drawing.Point(0, 0)
        Me.dgvPreviousProofs.Name = "dgvPreviousProofs"
        Me.dgvPreviousProofs.Size = New System.Drawing.Size(198, 264)
        Me.dgvPreviousProofs.TabIndex = 125
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'Timer1
        '
        Me.Timer1.Interval = 90000
        '
        'pnlFotter
        '
        Me.pnlFotter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFotter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlFotter.Controls.Add(Me.btnCheckout)
        Me.pnlFotter.Controls.Add(Me.btnNext)
        Me.pnlFotter.Controls.Add(Me.btnPrevious)
        Me.pnlFotter.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlFotter.Controls.Add(Me.btnCancel)
        Me.pnlFotter.Controls.Add(Me.btnOK)
        Me.pnlFotter.Location = New System.Drawing.Point(5, 511)
        Me.pnlFotter.Name = "pnlFotter"
        Me.pnlFotter.Size = New System.Drawing.Size(733, 43)
        Me.pnlFotter.TabIndex = 1
        '
        'btnCheckout
        '
        Me.btnCheckout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCheckout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCheckout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheckout.Image = WinResourceFile.check_out2
        Me.btnCheckout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheckout.Location = New System.Drawing.Point(544, 1)
        Me.btnCheckout.Name = "btnCheckout"
        Me.btnCheckout.Size = New System.Drawing.Size(93, 40)
        Me.btnCheckout.TabIndex = 3
        Me.btnCheckout.Text = "Checkout"
        Me.btnCheckout.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNext
        '
        Me.btnNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Image = WinResourceFile.arrow_right_blue
        Me.btnNext.Location = New System.Drawing.Point(75, 1)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(60, 40)
        Me.btnNext.TabIndex = 1
        Me.btnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPrevious
        '
        Me.btnPrevious.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrevious.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevious.Image = WinResourceFile.arrow_left_blue
        Me.btnPrevious.Location = New System.Drawing.Point(10, 1)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(60, 40)
        Me.btnPrevious.TabIndex = 0
        Me.btnPrevious.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.lblGP)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel10)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblDealValue)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(157, 12)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(249, 23)
        Me.FlowLayoutPanel1.TabIndex = 2
        '
        'lblGP
        '
        Me.lblGP.AutoSize = True
        Me.lblGP.ForeColor = System.Drawing.Color.Blue
        Me.lblGP.Location = New System.Drawing.Point(3, 0)
        Me.lblGP.Name = "lblGP"
        Me.lblGP.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblGP.Size = New System.Drawing.Size(33, 18)
        Me.lblGP.TabIndex = 0
        Me.lblGP.Text = "GP: 0"
        '
        'Panel10
        '
        Me.Panel10.Location = New System.Drawing.Point(42, 3)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(7, 18)
        Me.Panel10.TabIndex = 1
        '
        'lblDealValue
        '
        Me.lblDealValue.AutoSize = True
        Me.lblDealValue.ForeColor = System.Drawing.Color.Blue
        Me.lblDealValue.Location = New System.Drawing.Point(55, 0)
        Me.lblDealValue.Name = "lblDealValue"
        Me.lblDealValue.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblDealValue.Size = New System.Drawing.Size(70, 18)
        Me.lblDealValue.TabIndex = 1
        Me.lblDealValue.Text = "Deal Value: 0"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel
        Me.btnCancel.Location = New System.Drawing.Point(642, 1)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 40)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.AddtoCart
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(445, 1)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(93, 40)
        Me.btnOK.TabIndex = 4
        Me.btnOK.TabStop = False
        Me.btnOK.Text = "Add to sale order"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.tcConectionWizard)
        Me.Panel2.Location = New System.Drawing.Point(0, -2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel2.Size = New System.Drawing.Size(743, 511)
        Me.Panel2.TabIndex = 0
        '
        'tcConectionWizard
        '
        Me.tcConectionWizard.Controls.Add(Me.tpgCustomer)
        Me.tcConectionWizard.Controls.Add(Me.tpgProduct)
        Me.tcConectionWizard.Controls.Add(Me.tpgCreditCheck)
        Me.tcConectionWizard.Controls.Add(Me.tpgBoltons)
        Me.tcConectionWizard.Controls.Add(Me.tpgProofs)
        Me.tcConectionWizard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcConectionWizard.Location = New System.Drawing.Point(5, 5)
        Me.tcConectionWizard.Name = "tcConectionWizard"
        Me.tcConectionWizard.Padding = New System.Drawing.Point(6, 6)
        Me.tcConectionWizard.SelectedIndex = 0
        Me.tcConectionWizard.Size = New System.Drawing.Size(733, 501)
        Me.tcConectionWizard.TabIndex = 0
        '
        'tpgCustomer
        '
        Me.tpgCustomer.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgCustomer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgCustomer.Controls.Add(Me.pnlEditSearch)
        Me.tpgCustomer.Controls.Add(Me.FlowLayoutPanel2)
        Me.tpgCustomer.Location = New System.Drawing.Point(4, 28)
        Me.tpgCustomer.Name = "tpgCustomer"
        Me.tpgCustomer.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgCustomer.Size = New System.Drawing.Size(725, 469)
        Me.tpgCustomer.TabIndex = 0
        Me.tpgCustomer.Text = "Customer"
        Me.tpgCustomer.UseVisualStyleBackColor = True
        '
        'pnlEditSearch
        '
        Me.pnlEditSearch.Controls.Add(Me.btnTransactionHistory)
        Me.pnlEditSearch.Controls.Add(Me.btnSearchCustomer)
        Me.pnlEditSearch.Controls.Add(Me.btnEditCustomer)
        Me.pnlEditSearch.Controls.Add(Me.btnViewCustomer)
        Me.pnlEditSearch.Location = New System.Drawing.Point(3, 430)
        Me.pnlEditSearch.Name = "pnlEditSearch"
        Me.pnlEditSearch.Size = New System.Drawing.Size(719, 36)
        Me.pnlEditSearch.TabIndex = 1
        '
        'btnTransactionHistory
        '
        Me.btnTransactionHistory.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnTransactionHistory.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnTransactionHistory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransactionHistory.Image = WinResourceFile.ss_m_icon_Debtor_Report
        Me.btnTransactionHistory.Location = New System.Drawing.Point(348, 1)
        Me.btnTransactionHistory.Name = "btnTransactionHistory"
        Me.btnTransactionHistory.Size = New System.Drawing.Size(88, 36)
        Me.btnTransactionHistory.TabIndex = 239
        Me.btnTransactionHistory.Text = "History"
        Me.btnTransactionHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSearchCustomer
        '
        Me.btnSearchCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchCustomer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearchCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchCustomer.Image = WinResourceFile.ss_sub_find
        Me.btnSearchCustomer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearchCustomer.Location = New System.Drawing.Point(635, 1)
        Me.btnSearchCustomer.Name = "btnSearchCustomer"
        Me.btnSearchCustomer.Size = New System.Drawing.Size(80, 36)
        Me.btnSearchCustomer.TabIndex = 2
        Me.btnSearchCustomer.Text = "Search"
        Me.btnSearchCustomer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnEditCustomer
        '
        Me.btnEditCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditCustomer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEditCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditCustomer.Image = WinResourceFile.ss_sub_notes
        Me.btnEditCustomer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEditCustomer.Location = New System.Drawing.Point(537, 1)
        Me.btnEditCustomer.Name = "btnEditCustomer"
        Me.btnEditCustomer.Size = New System.Drawing.Size(93, 36)
        Me.btnEditCustomer.TabIndex = 1
        Me.btnEditCustomer.Text = "Edit"
        Me.btnEditCustomer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnViewCustomer
        '
        Me.btnViewCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewCustomer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnViewCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewCustomer.Image = WinResourceFile.ss_main_corporate_customer
        Me.btnViewCustomer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnViewCustomer.Location = New System.Drawing.Point(443, 1)
        Me.btnViewCustomer.Name = "btnViewCustomer"
        Me.btnViewCustomer.Size = New System.Drawing.Size(88, 36)
        Me.btnViewCustomer.TabIndex = 0
        Me.btnViewCustomer.Text = "View"
        Me.btnViewCustomer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoScroll = True
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlCustomerSearch)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlCustomerView)
        Me.FlowLayoutPanel2.Controls.Add(Me.UcCustomerPanel2)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(3, 1)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(721, 434)
        Me.FlowLayoutPanel2.TabIndex = 0
        '
        'pnlCustomerSearch
        '
        Me.pnlCustomerSearch.Controls.Add(Me.UcCustomerSearch1)
        Me.pnlCustomerSearch.Location = New System.Drawing.Point(3, 3)
        Me.pnlCustomerSearch.Name = "pnlCustomerSearch"
        Me.pnlCustomerSearch.Size = New System.Drawing.Size(694, 417)
        Me.pnlCustomerSearch.TabIndex = 0
        '
        'UcCustomerSearch1
        '
        Me.UcCustomerSearch1.BackColor = System.Drawing.Color.Transparent
        Me.UcCustomerSearch1.Location = New System.Drawing.Point(0, 128)
        Me.UcCustomerSearch1.MobileNo = ""
        Me.UcCustomerSearch1.Name = "UcCustomerSearch1"
        Me.UcCustomerSearch1.PostCode = ""
        Me.UcCustomerSearch1.Size = New System.Drawing.Size(694, 142)
        Me.UcCustomerSearch1.Surname = ""
        Me.UcCustomerSearch1.TabIndex = 0
        '
        'pnlCustomerView
        '
        Me.pnlCustomerView.BackColor = System.Drawing.Color.White
        Me.pnlCustomerView.Controls.Add(Me.Panel5)
        Me.pnlCustomerView.Controls.Add(Me.wbCustomerVIew)
        Me.pnlCustomerView.Location = New System.Drawing.Point(3, 426)
        Me.pnlCustomerView.Name = "pnlCustomerView"
        Me.pnlCustomerView.Size = New System.Drawing.Size(712, 426)
        Me.pnlCustomerView.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(47, 426)
        Me.Panel5.TabIndex = 0
        '
        'wbCustomerVIew
        '
        Me.wbCustomerVIew.Location = New System.Drawing.Point(43, 0)
        Me.wbCustomerVIew.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbCustomerVIew.Name = "wbCustomerVIew"
        Me.wbCustomerVIew.Size = New System.Drawing.Size(669, 429)
        Me.wbCustomerVIew.TabIndex = 1
        '
        'UcCustomerPanel2
        '
        Me.UcCustomerPanel2.AccountHolderName = ""
        Me.UcCustomerPanel2.AddressLine1 = ""
        Me.UcCustomerPanel2.AddressLine1Visible = False
        Me.UcCustomerPanel2.AddressLine2 = ""
        Me.UcCustomerPanel2.AddressLine2Visible = False
        Me.UcCustomerPanel2.AddressLine3 = ""
        Me.UcCustomerPanel2.AddressLine3Visible = False
        Me.UcCustomerPanel2.AddressLine4 = ""
        Me.UcCustomerPanel2.AddressLine4Visible = False
        Me.UcCustomerPanel2.AddressLine5Visible = False
        Me.UcCustomerPanel2.AddressTypeVisible = False
#If False Then ' AddressValidated is read-only in this ucCustomerPanel; False is where it starts
        Me.UcCustomerPanel2.AddressValidated = False
#End If
        Me.UcCustomerPanel2.AutoScroll = True
        Me.UcCustomerPanel2.BackColor = System.Drawing.Color.Transparent
        Me.UcCustomerPanel2.BankAccountNumber = ""
        Me.UcCustomerPanel2.BankName = ""
        Me.UcCustomerPanel2.BankSortCode = ""
        Me.UcCustomerPanel2.City = ""
        Me.UcCustomerPanel2.CityVisible = False
        Me.UcCustomerPanel2.Country = "0"
        Me.UcCustomerPanel2.CountryText = ""
        Me.UcCustomerPanel2.CountryVisible = False
        Me.UcCustomerPanel2.CountyStateVisible = False
        Me.UcCustomerPanel2.DOB = New Date(2012, 6, 2, 0, 0, 0, 0)
        Me.UcCustomerPanel2.Email = ""
        Me.UcCustomerPanel2.EmploymentStatus = "0"
        Me.UcCustomerPanel2.EmploymentType = "0"
        Me.UcCustomerPanel2.EmploymentTypeText = ""
        Me.UcCustomerPanel2.EnableIsExistingCustomer = True
        Me.UcCustomerPanel2.ExistingPhoneNumber = ""
        Me.UcCustomerPanel2.FirstName = ""
        Me.UcCustomerPanel2.HideAccountNo = True
        Me.UcCustomerPanel2.HideAddressBankTab = True
        Me.UcCustomerPanel2.HideAddressMoreInfo = True
        Me.UcCustomerPanel2.HideBankName = True
        Me.UcCustomerPanel2.HideBankSortCode = True
        Me.UcCustomerPanel2.HideBranchName = True
        Me.UcCustomerPanel2.HideCreditCard = True
        Me.UcCustomerPanel2.HideDOB = True
        Me.UcCustomerPanel2.HideDurationWithBank = True
        Me.UcCustomerPanel2.HideDurationWithEmployer = True
        Me.UcCustomerPanel2.HideEmail = True
        Me.UcCustomerPanel2.HideEmploymentStatus = True
        Me.UcCustomerPanel2.HideEmploymentType = True
        Me.UcCustomerPanel2.HideExistingCustomer = True
        Me.UcCustomerPanel2.HideExistingMobile = True
        Me.UcCustomerPanel2.HideFirstName = True
        Me.UcCustomerPanel2.HideGender = True
        Me.UcCustomerPanel2.HideHoldersName = True
        Me.UcCustomerPanel2.HideMaritialStatus = True
        Me.UcCustomerPanel2.HideMarketingAllowed = True
        Me.UcCustomerPanel2.HideNetworkReference = True
        Me.UcCustomerPanel2.HidePhone = True
        Me.UcCustomerPanel2.HideResidentialStatus = True
        Me.UcCustomerPanel2.HideSource = True
        Me.UcCustomerPanel2.HideSurname = True
        Me.UcCustomerPanel2.HideTitle = True
        Me.UcCustomerPanel2.HouseName = ""
        Me.UcCustomerPanel2.HouseNameVisible = False
        Me.UcCustomerPanel2.iNetworkIDm = 0
        Me.UcCustomerPanel2.IsExistingCustomer = False
        Me.UcCustomerPanel2.IsExistingCustomerVisible = False
        Me.UcCustomerPanel2.LastName = ""
        Me.UcCustomerPanel2.Location = New System.Drawing.Point(3, 858)
        Me.UcCustomerPanel2.MaritialStatus = "0"
        Me.UcCustomerPanel2.MonthsAtAddress = ""
        Me.UcCustomerPanel2.MonthsBank = ""
        Me.UcCustomerPanel2.Name = "UcCustomerPanel2"
        Me.UcCustomerPanel2.Network = Calritro.View.UserControls.ucCustomerPanel.eNetwork.SalesStar
        Me.UcCustomerPanel2.NetworkReferenceNo = ""
        Me.UcCustomerPanel2.OwnsCreditCard = ""
        Me.UcCustomerPanel2.PhoneNo = ""
        Me.UcCustomerPanel2.PostCode = ""
        Me.UcCustomerPanel2.PostCodeVisible = False
        Me.UcCustomerPanel2.ResidentialStatus = "0"
        Me.UcCustomerPanel2.ShowExistingCustomertoTheNetwork = True
        Me.UcCustomerPanel2.ShowExistingMobileNumber = True
        Me.UcCustomerPanel2.ShowOwnsCreditCard = True
        Me.UcCustomerPanel2.Size = New System.Drawing.Size(702, 428)
        Me.UcCustomerPanel2.State = ""
        Me.UcCustomerPanel2.TabIndex = 2
        Me.UcCustomerPanel2.TimeWithAddressVisible = False
        Me.UcCustomerPanel2.Title = ""
        Me.UcCustomerPanel2.YearsAtAddress = ""
        Me.UcCustomerPanel2.YearsBank = ""
        '
        'tpgProduct
        '
        Me.tpgProduct.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgProduct.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgProduct.Controls.Add(Me.flpProduct)
        Me.tpgProduct.Location = New System.Drawing.Point(4, 28)
        Me.tpgProduct.Name = "tpgProduct"
        Me.tpgProduct.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgProduct.Size = New System.Drawing.Size(725, 469)
        Me.tpgProduct.TabIndex = 0
        Me.tpgProduct.Text = "Deal / Package"
        Me.tpgProduct.UseVisualStyleBackColor = True
        '
        'flpProduct
        '
        Me.flpProduct.BackColor = System.Drawing.Color.Transparent
        Me.flpProduct.Controls.Add(Me.pnlSelect)
        Me.flpProduct.Controls.Add(Me.pnlSmallTab)
        Me.flpProduct.Controls.Add(Me.pnlCheckBox)
        Me.flpProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpProduct.Location = New System.Drawing.Point(3, 3)
        Me.flpProduct.Name = "flpProduct"
        Me.flpProduct.Size = New System.Drawing.Size(719, 463)
        Me.flpProduct.TabIndex = 0
        '
        'pnlSelect
        '
        Me.pnlSelect.Controls.Add(Me.GroupBox1)
        Me.pnlSelect.Location = New System.Drawing.Point(3, 3)
        Me.pnlSelect.Name = "pnlSelect"
        Me.pnlSelect.Size = New System.Drawing.Size(716, 238)
        Me.pnlSelect.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.flpSelectDeal)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(716, 238)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Deal"
        '
        'flpSelectDeal
        '
        Me.flpSelectDeal.Controls.Add(Me.pnlScan)
        Me.flpSelectDeal.Controls.Add(Me.pnlTariffNDevice)
        Me.flpSelectDeal.Controls.Add(Me.pnlAddInsurance)
        Me.flpSelectDeal.Controls.Add(Me.pnlSIM)
        Me.flpSelectDeal.Controls.Add(Me.pnlInsurance)
        Me.flpSelectDeal.Controls.Add(Me.pnlTrackableNumbers)
        Me.flpSelectDeal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSelectDeal.Location = New System.Drawing.Point(3, 17)
        Me.flpSelectDeal.Name = "flpSelectDeal"
        Me.flpSelectDeal.Size = New System.Drawing.Size(710, 218)
        Me.flpSelectDeal.TabIndex = 0
        '
        'pnlScan
        '
        Me.pnlScan.Controls.Add(Me.pnlScanProduct)
        Me.pnlScan.Controls.Add(Me.pnlScanSerialNo)
        Me.pnlScan.Location = New System.Drawing.Point(3, 3)
        Me.pnlScan.Name = "pnlScan"
        Me.pnlScan.Size = New System.Drawing.Size(707, 43)
        Me.pnlScan.TabIndex = 1
        '
        'pnlScanProduct
        '
        Me.pnlScanProduct.Controls.Add(Me.Label1)
        Me.pnlScanProduct.Controls.Add(Me.txtSacnProductCode)
        Me.pnlScanProduct.Location = New System.Drawing.Point(348, 2)
        Me.pnlScanProduct.Name = "pnlScanProduct"
        Me.pnlScanProduct.Size = New System.Drawing.Size(358, 39)
        Me.pnlScanProduct.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Barcode / Product Code:"
        '
        'txtSacnProductCode
        '
        Me.txtSacnProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSacnProductCode.Location = New System.Drawing.Point(21, 16)
        Me.txtSacnProductCode.Name = "txtSacnProductCode"
        Me.txtSacnProductCode.Size = New System.Drawing.Size(326, 20)
        Me.txtSacnProductCode.TabIndex = 0
        '
        'pnlScanSerialNo
        '
        Me.pnlScanSerialNo.Controls.Add(Me.Label25)
        Me.pnlScanSerialNo.Controls.Add(Me.txtScanSerial)
        Me.pnlScanSerialNo.Location = New System.Drawing.Point(2, 2)
        Me.pnlScanSerialNo.Name = "pnlScanSerialNo"
        Me.pnlScanSerialNo.Size = New System.Drawing.Size(346, 39)
        Me.pnlScanSerialNo.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(3, 2)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(117, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Serial No. (IMEI / SIM):"
        '
        'txtScanSerial
        '
        Me.txtScanSerial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanSerial.Location = New System.Drawing.Point(13, 16)
        Me.txtScanSerial.Name = "txtScanSerial"
        Me.txtScanSerial.Size = New System.Drawing.Size(326, 20)
        Me.txtScanSerial.TabIndex = 0
        '
        'pnlTariffNDevice
        '
        Me.pnlTariffNDevice.Controls.Add(Me.Label27)
        Me.pnlTariffNDevice.Controls.Add(Me.cmbTariffSearch)
        Me.pnlTariffNDevice.Controls.Add(Me.btnTariffBrowse)
        Me.pnlTariffNDevice.Location = New System.Drawing.Point(3, 52)
        Me.pnlTariffNDevice.Name = "pnlTariffNDevice"
        Me.pnlTariffNDevice.Size = New System.Drawing.Size(705, 29)
        Me.pnlTariffNDevice.TabIndex = 1
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(34, 13)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Tariff:"
        '
        'cmbTariffSearch
        '
        Me.cmbTariffSearch.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbTariffSearch.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbTariffSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTariffSearch.FormattingEnabled = True
        Me.cmbTariffSearch.Location = New System.Drawing.Point(63, 4)
        Me.cmbTariffSearch.Name = "cmbTariffSearch"
        Me.cmbTariffSearch.Size = New System.Drawing.Size(581, 21)
        Me.cmbTariffSearch.TabIndex = 0
        '
        'btnTariffBrowse
        '
        Me.btnTariffBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTariffBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTariffBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnTariffBrowse.Location = New System.Drawing.Point(650, 3)
        Me.btnTariffBrowse.Name = "btnTariffBrowse"
        Me.btnTariffBrowse.Size = New System.Drawing.Size(44, 27)
        Me.btnTariffBrowse.TabIndex = 1
        Me.btnTariffBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlAddInsurance
        '
        Me.pnlAddInsurance.Controls.Add(Me.cmbPhoneSearch)
        Me.pnlAddInsurance.Controls.Add(Me.btnPhoneBrowse)
        Me.pnlAddInsurance.Controls.Add(Me.Label26)
        Me.pnlAddInsurance.Location = New System.Drawing.Point(3, 87)
        Me.pnlAddInsurance.Name = "pnlAddInsurance"
        Me.pnlAddInsurance.Size = New System.Drawing.Size(706, 29)
        Me.pnlAddInsurance.TabIndex = 2
        '
        'cmbPhoneSearch
        '
        Me.cmbPhoneSearch.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPhoneSearch.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPhoneSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPhoneSearch.FormattingEnabled = True
        Me.cmbPhoneSearch.Location = New System.Drawing.Point(63, 4)
        Me.cmbPhoneSearch.Name = "cmbPhoneSearch"
        Me.cmbPhoneSearch.Size = New System.Drawing.Size(581, 21)
        Me.cmbPhoneSearch.TabIndex = 0
        '
        'btnPhoneBrowse
        '
        Me.btnPhoneBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPhoneBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPhoneBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnPhoneBrowse.Location = New System.Drawing.Point(650, 1)
        Me.btnPhoneBrowse.Name = "btnPhoneBrowse"
        Me.btnPhoneBrowse.Size = New System.Drawing.Size(44, 27)
        Me.btnPhoneBrowse.TabIndex = 1
        Me.btnPhoneBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(3, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(50, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Handset:"
        '
        'pnlSIM
        '
        Me.pnlSIM.Controls.Add(Me.Label3)
        Me.pnlSIM.Controls.Add(Me.cmbSIM)
        Me.pnlSIM.Location = New System.Drawing.Point(3, 122)
        Me.pnlSIM.Name = "pnlSIM"
        Me.pnlSIM.Size = New System.Drawing.Size(705, 25)
        Me.pnlSIM.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "SIM:"
        '
        'cmbSIM
        '
        Me.cmbSIM.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbSIM.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbSIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSIM.FormattingEnabled = True
        Me.cmbSIM.Location = New System.Drawing.Point(63, 2)
        Me.cmbSIM.Name = "cmbSIM"
        Me.cmbSIM.Size = New System.Drawing.Size(581, 21)
        Me.cmbSIM.TabIndex = 0
        '
        'pnlInsurance
        '
        Me.pnlInsurance.Controls.Add(Me.btnViewInsurance)
        Me.pnlInsurance.Controls.Add(Me.cmbInsurance)
        Me.pnlInsurance.Controls.Add(Me.Label11)
        Me.pnlInsurance.Location = New System.Drawing.Point(3, 153)
        Me.pnlInsurance.Name = "pnlInsurance"
        Me.pnlInsurance.Size = New System.Drawing.Size(705, 29)
        Me.pnlInsurance.TabIndex = 4
        '
        'btnViewInsurance
        '
        Me.btnViewInsurance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewInsurance.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnViewInsurance.Image = WinResourceFile.ss_sub_preview
        Me.btnViewInsurance.Location = New System.Drawing.Point(650, 1)
        Me.btnViewInsurance.Name = "btnViewInsurance"
        Me.btnViewInsurance.Size = New System.Drawing.Size(44, 27)
        Me.btnViewInsurance.TabIndex = 1
        Me.btnViewInsurance.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnViewInsurance.UseVisualStyleBackColor = True
        '
        'cmbInsurance
        '
        Me.cmbInsurance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInsurance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbInsurance.FormattingEnabled = True
        Me.cmbInsurance.Location = New System.Drawing.Point(63, 4)
        Me.cmbInsurance.Name = "cmbInsurance"
        Me.cmbInsurance.Size = New System.Drawing.Size(581, 21)
        Me.cmbInsurance.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(3, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Insurance:"
        '
        'pnlTrackableNumbers
        '
        Me.pnlTrackableNumbers.Controls.Add(Me.btnClearSIM)
        Me.pnlTrackableNumbers.Controls.Add(Me.txtSelectedSIM)
        Me.pnlTrackableNumbers.Controls.Add(Me.btnClearDevice)
        Me.pnlTrackableNumbers.Controls.Add(Me.txtSelectedDevice)
        Me.pnlTrackableNumbers.Location = New System.Drawing.Point(3, 188)
        Me.pnlTrackableNumbers.Name = "pnlTrackableNumbers"
        Me.pnlTrackableNumbers.Size = New System.Drawing.Size(706, 29)
        Me.pnlTrackableNumbers.TabIndex = 5
        '
        'btnClearSIM
        '
        Me.btnClearSIM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearSIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearSIM.Image = WinResourceFile.ss_sub_cancel
        Me.btnClearSIM.Location = New System.Drawing.Point(663, 0)
        Me.btnClearSIM.Name = "btnClearSIM"
        Me.btnClearSIM.Size = New System.Drawing.Size(44, 27)
        Me.btnClearSIM.TabIndex = 3
        Me.btnClearSIM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtSelectedSIM
        '
        Me.txtSelectedSIM.BackColor = System.Drawing.SystemColors.Control
        Me.txtSelectedSIM.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSelectedSIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelectedSIM.Location = New System.Drawing.Point(362, 3)
        Me.txtSelectedSIM.Multiline = True
        Me.txtSelectedSIM.Name = "txtSelectedSIM"
        Me.txtSelectedSIM.ReadOnly = True
        Me.txtSelectedSIM.Size = New System.Drawing.Size(295, 21)
        Me.txtSelectedSIM.TabIndex = 2
        Me.txtSelectedSIM.Text = "Selected SIM"
        '
        'btnClearDevice
        '
        Me.btnClearDevice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearDevice.Image = WinResourceFile.ss_sub_cancel
        Me.btnClearDevice.Location = New System.Drawing.Point(305, 0)
        Me.btnClearDevice.Name = "btnClearDevice"
        Me.btnClearDevice.Size = New System.Drawing.Size(44, 27)
        Me.btnClearDevice.TabIndex = 1
        Me.btnClearDevice.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtSelectedDevice
        '
        Me.txtSelectedDevice.BackColor = System.Drawing.SystemColors.Control
        Me.txtSelectedDevice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSelectedDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelectedDevice.Location = New System.Drawing.Point(6, 3)
        Me.txtSelectedDevice.Multiline = True
        Me.txtSelectedDevice.Name = "txtSelectedDevice"
        Me.txtSelectedDevice.ReadOnly = True
        Me.txtSelectedDevice.Size = New System.Drawing.Size(295, 21)
        Me.txtSelectedDevice.TabIndex = 0
        Me.txtSelectedDevice.Text = "Selected Handset (IMEI, Serial No.)"
        '
        'pnlSmallTab
        '
        Me.pnlSmallTab.Controls.Add(Me.tcFotter)
        Me.pnlSmallTab.Location = New System.Drawing.Point(3, 247)
        Me.pnlSmallTab.Name = "pnlSmallTab"
        Me.pnlSmallTab.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlSmallTab.Size = New System.Drawing.Size(714, 153)
        Me.pnlSmallTab.TabIndex = 1
        '
        'tcFotter
        '
        Me.tcFotter.Controls.Add(Me.tpgConDetails)
        Me.tcFotter.Controls.Add(Me.tpgNumberPorting)
        Me.tcFotter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcFotter.Location = New System.Drawing.Point(2, 2)
        Me.tcFotter.Name = "tcFotter"
        Me.tcFotter.SelectedIndex = 0
        Me.tcFotter.Size = New System.Drawing.Size(710, 149)
        Me.tcFotter.TabIndex = 0
        '
        'tpgConDetails
        '
        Me.tpgConDetails.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgConDetails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgConDetails.Controls.Add(Me.flpConDtls)
        Me.tpgConDetails.Location = New System.Drawing.Point(4, 22)
        Me.tpgConDetails.Name = "tpgConDetails"
        Me.tpgConDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgConDetails.Size = New System.Drawing.Size(702, 123)
        Me.tpgConDetails.TabIndex = 0
        Me.tpgConDetails.Text = "Connection Details"
        Me.tpgConDetails.UseVisualStyleBackColor = True
        '
        'flpConDtls
        '
        Me.flpConDtls.Controls.Add(Me.pnlPhoneNumber)
        Me.flpConDtls.Controls.Add(Me.flpAgreementReference)
        Me.flpConDtls.Controls.Add(Me.pnlUserNamenBillingDate)
        Me.flpConDtls.Controls.Add(Me.pnlConnectionNRenewalDate)
        Me.flpConDtls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpConDtls.Location = New System.Drawing.Point(3, 3)
        Me.flpConDtls.Name = "flpConDtls"
        Me.flpConDtls.Size = New System.Drawing.Size(696, 117)
        Me.flpConDtls.TabIndex = 0
        '
        'pnlPhoneNumber
        '
        Me.pnlPhoneNumber.Controls.Add(Me.pnlReEnterPhoneNo)
        Me.pnlPhoneNumber.Controls.Add(Me.pnlPhoneNo)
        Me.pnlPhoneNumber.Location = New System.Drawing.Point(3, 3)
        Me.pnlPhoneNumber.Name = "pnlPhoneNumber"
        Me.pnlPhoneNumber.Size = New System.Drawing.Size(694, 27)
        Me.pnlPhoneNumber.TabIndex = 0
        '
        'pnlReEnterPhoneNo
        '
        Me.pnlReEnterPhoneNo.Controls.Add(Me.Label83)
        Me.pnlReEnterPhoneNo.Controls.Add(Me.txtRePhoneNo)
        Me.pnlReEnterPhoneNo.Location = New System.Drawing.Point(349, 0)
        Me.pnlReEnterPhoneNo.Name = "pnlReEnterPhoneNo"
        Me.pnlReEnterPhoneNo.Size = New System.Drawing.Size(345, 26)
        Me.pnlReEnterPhoneNo.TabIndex = 1
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(4, 8)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(125, 13)
        Me.Label83.TabIndex = 0
        Me.Label83.Text = "Re-enter Phone Number:"
        '
        'txtRePhoneNo
        '
        Me.txtRePhoneNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRePhoneNo.Location = New System.Drawing.Point(157, 4)
        Me.txtRePhoneNo.Name = "txtRePhoneNo"
        Me.txtRePhoneNo.ShortcutsEnabled = False
        Me.txtRePhoneNo.Size = New System.Drawing.Size(182, 20)
        Me.txtRePhoneNo.TabIndex = 0
        '
        'pnlPhoneNo
        '
        Me.pnlPhoneNo.Controls.Add(Me.Label34)
        Me.pnlPhoneNo.Controls.Add(Me.txtPhoneNo)
        Me.pnlPhoneNo.Location = New System.Drawing.Point(0, 0)
        Me.pnlPhoneNo.Name = "pnlPhoneNo"
        Me.pnlPhoneNo.Size = New System.Drawing.Size(342, 26)
        Me.pnlPhoneNo.TabIndex = 0
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(6, 8)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(81, 13)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Phone Number:"
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNo.Location = New System.Drawing.Point(130, 4)
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(204, 20)
        Me.txtPhoneNo.TabIndex = 0
        '
        'flpAgreementReference
        '
        Me.flpAgreementReference.Controls.Add(Me.pnlAgreementRef)
        Me.flpAgreementReference.Controls.Add(Me.pnlAltAgreementRef)
        Me.flpAgreementReference.Location = New System.Drawing.Point(3, 36)
        Me.flpAgreementReference.Name = "flpAgreementReference"
        Me.flpAgreementReference.Size = New System.Drawing.Size(698, 24)
        Me.flpAgreementReference.TabIndex = 1
        '
        'pnlAgreementRef
        '
        Me.pnlAgreementRef.Controls.Add(Me.txtAgreementReferenceNo)
        Me.pnlAgreementRef.Controls.Add(Me.lblReference)
        Me.pnlAgreementRef.Location = New System.Drawing.Point(3, 3)
        Me.pnlAgreementRef.Name = "pnlAgreementRef"
        Me.pnlAgreementRef.Size = New System.Drawing.Size(340, 25)
        Me.pnlAgreementRef.TabIndex = 0
        '
        'txtAgreementReferenceNo
        '
        Me.txtAgreementReferenceNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgreementReferenceNo.Location = New System.Drawing.Point(128, 1)
        Me.txtAgreementReferenceNo.Name = "txtAgreementReferenceNo"
        Me.txtAgreementReferenceNo.Size = New System.Drawing.Size(204, 20)
        Me.txtAgreementReferenceNo.TabIndex = 0
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference.Location = New System.Drawing.Point(3, 5)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(114, 13)
        Me.lblReference.TabIndex = 0
        Me.lblReference.Text = "Agreement Reference:"
        '
        'pnlAltAgreementRef
        '
        Me.pnlAltAgreementRef.Controls.Add(Me.txtAlternativeAgreementReferenceNo)
        Me.pnlAltAgreementRef.Controls.Add(Me.lblAltReference)
        Me.pnlAltAgreementRef.Location = New System.Drawing.Point(349, 3)
        Me.pnlAltAgreementRef.Name = "pnlAltAgreementRef"
        Me.pnlAltAgreementRef.Size = New System.Drawing.Size(346, 25)
        Me.pnlAltAgreementRef.TabIndex = 1
        '
        'txtAlternativeAgreementReferenceNo
        '
        Me.txtAlternativeAgreementReferenceNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlternativeAgreementReferenceNo.Location = New System.Drawing.Point(157, 1)
        Me.txtAlternativeAgreementReferenceNo.Name = "txtAlternativeAgreementReferenceNo"
        Me.txtAlternativeAgreementReferenceNo.Size = New System.Drawing.Size(182, 20)
        Me.txtAlternativeAgreementReferenceNo.TabIndex = 0
        '
        'lblAltReference
        '
        Me.lblAltReference.AutoSize = True
        Me.lblAltReference.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltReference.Location = New System.Drawing.Point(4, 5)
        Me.lblAltReference.Name = "lblAltReference"
        Me.lblAltReference.Size = New System.Drawing.Size(132, 13)
        Me.lblAltReference.TabIndex = 0
        Me.lblAltReference.Text = "Alt. Agreement Reference:"
        '
        'pnlUserNamenBillingDate
        '
        Me.pnlUserNamenBillingDate.Controls.Add(Me.Panel9)
        Me.pnlUserNamenBillingDate.Controls.Add(Me.pnlBillingDate)
        Me.pnlUserNamenBillingDate.Location = New System.Drawing.Point(3, 66)
        Me.pnlUserNamenBillingDate.Name = "pnlUserNamenBillingDate"
        Me.pnlUserNamenBillingDate.Size = New System.Drawing.Size(693, 24)
        Me.pnlUserNamenBillingDate.TabIndex = 2
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Label18)
        Me.Panel9.Controls.Add(Me.txtUserName)
        Me.Panel9.Location = New System.Drawing.Point(3, 1)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(339, 23)
        Me.Panel9.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(3, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "User Name:"
        '
        'txtUserName
        '
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.Location = New System.Drawing.Point(128, 2)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(204, 20)
        Me.txtUserName.TabIndex = 0
        '
        'pnlBillingDate
        '
        Me.pnlBillingDate.Controls.Add(Me.DtpBillingDate)
        Me.pnlBillingDate.Controls.Add(Me.Label28)
        Me.pnlBillingDate.Location = New System.Drawing.Point(349, 2)
        Me.pnlBillingDate.Name = "pnlBillingDate"
        Me.pnlBillingDate.Size = New System.Drawing.Size(342, 21)
        Me.pnlBillingDate.TabIndex = 1
        '
        'DtpBillingDate
        '
        Me.DtpBillingDate.CustomFormat = "dd-MMM-yyyy"
        Me.DtpBillingDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtpBillingDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpBillingDate.Location = New System.Drawing.Point(157, 0)
        Me.DtpBillingDate.Name = "DtpBillingDate"
        Me.DtpBillingDate.Size = New System.Drawing.Size(108, 20)
        Me.DtpBillingDate.TabIndex = 0
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(4, 4)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(63, 13)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Billing Date:"
        '
        'pnlConnectionNRenewalDate
        '
        Me.pnlConnectionNRenewalDate.Controls.Add(Me.pnlConnectionDate)
        Me.pnlConnectionNRenewalDate.Controls.Add(Me.pnlRenewalDate)
        Me.pnlConnectionNRenewalDate.Location = New System.Drawing.Point(3, 96)
        Me.pnlConnectionNRenewalDate.Name = "pnlConnectionNRenewalDate"
        Me.pnlConnectionNRenewalDate.Size = New System.Drawing.Size(694, 25)
        Me.pnlConnectionNRenewalDate.TabIndex = 3
        '
        'pnlConnectionDate
        '
        Me.pnlConnectionDate.Controls.Add(Me.Label15)
        Me.pnlConnectionDate.Controls.Add(Me.dtpConnectionDate)
        Me.pnlConnectionDate.Location = New System.Drawing.Point(2, 1)
        Me.pnlConnectionDate.Name = "pnlConnectionDate"
        Me.pnlConnectionDate.Size = New System.Drawing.Size(340, 23)
        Me.pnlConnectionDate.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label15.Location = New System.Drawing.Point(4, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(91, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Connection Date:"
        '
        'dtpConnectionDate
        '
        Me.dtpConnectionDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpConnectionDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpConnectionDate.Location = New System.Drawing.Point(129, 1)
        Me.dtpConnectionDate.Name = "dtpConnectionDate"
        Me.dtpConnectionDate.Size = New System.Drawing.Size(108, 21)
        Me.dtpConnectionDate.TabIndex = 0
        '
        'pnlRenewalDate
        '
        Me.pnlRenewalDate.Controls.Add(Me.dtpConnectionRenewalDate)
        Me.pnlRenewalDate.Controls.Add(Me.Label45)
        Me.pnlRenewalDate.Location = New System.Drawing.Point(349, 0)
        Me.pnlRenewalDate.Name = "pnlRenewalDate"
        Me.pnlRenewalDate.Size = New System.Drawing.Size(344, 24)
        Me.pnlRenewalDate.TabIndex = 1
        '
        'dtpConnectionRenewalDate
        '
        Me.dtpConnectionRenewalDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpConnectionRenewalDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpConnectionRenewalDate.Location = New System.Drawing.Point(157, 1)
        Me.dtpConnectionRenewalDate.Name = "dtpConnectionRenewalDate"
        Me.dtpConnectionRenewalDate.Size = New System.Drawing.Size(108, 21)
        Me.dtpConnectionRenewalDate.TabIndex = 0
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label45.Location = New System.Drawing.Point(4, 5)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(78, 13)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "Renewal Date:"
        '
        'tpgNumberPorting
        '
        Me.tpgNumberPorting.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgNumberPorting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgNumberPorting.Controls.Add(Me.flpNumberPorting)
        Me.tpgNumberPorting.Location = New System.Drawing.Point(4, 22)
        Me.tpgNumberPorting.Name = "tpgNumberPorting"
        Me.tpgNumberPorting.Size = New System.Drawing.Size(702, 123)
        Me.tpgNumberPorting.TabIndex = 2
        Me.tpgNumberPorting.Text = "Number Porting"
        Me.tpgNumberPorting.UseVisualStyleBackColor = True
        '
        'flpNumberPorting
        '
        Me.flpNumberPorting.Controls.Add(Me.Panel6)
        Me.flpNumberPorting.Controls.Add(Me.Panel7)
        Me.flpNumberPorting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpNumberPorting.Location = New System.Drawing.Point(0, 0)
        Me.flpNumberPorting.Name = "flpNumberPorting"
        Me.flpNumberPorting.Size = New System.Drawing.Size(702, 123)
        Me.flpNumberPorting.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.pnlExistingPhoneNoForPort)
        Me.Panel6.Controls.Add(Me.pnlEstimatedActivationDate)
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(908, 26)
        Me.Panel6.TabIndex = 0
        '
        'pnlExistingPhoneNoForPort
        '
        Me.pnlExistingPhoneNoForPort.Controls.Add(Me.Label39)
        Me.pnlExistingPhoneNoForPort.Controls.Add(Me.txtExistingPortPhoneNo)
        Me.pnlExistingPhoneNoForPort.Location = New System.Drawing.Point(1, 0)
        Me.pnlExistingPhoneNoForPort.Name = "pnlExistingPhoneNoForPort"
        Me.pnlExistingPhoneNoForPort.Size = New System.Drawing.Size(362, 25)
        Me.pnlExistingPhoneNoForPort.TabIndex = 0
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label39.Location = New System.Drawing.Point(3, 5)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(160, 13)
        Me.Label39.TabIndex = 75
        Me.Label39.Text = "Existing phone number for port:"
        '
        'txtExistingPortPhoneNo
        '
        Me.txtExistingPortPhoneNo.Location = New System.Drawing.Point(167, 1)
        Me.txtExistingPortPhoneNo.Name = "txtExistingPortPhoneNo"
        Me.txtExistingPortPhoneNo.Size = New System.Drawing.Size(182, 21)
        Me.txtExistingPortPhoneNo.TabIndex = 0
        '
        'pnlEstimatedActivationDate
        '
        Me.pnlEstimatedActivationDate.Controls.Add(Me.dtpEstimatedActivationDate)
        Me.pnlEstimatedActivationDate.Controls.Add(Me.Label41)
        Me.pnlEstimatedActivationDate.Location = New System.Drawing.Point(369, 0)
        Me.pnlEstimatedActivationDate.Name = "pnlEstimatedActivationDate"
        Me.pnlEstimatedActivationDate.Size = New System.Drawing.Size(330, 26)
        Me.pnlEstimatedActivationDate.TabIndex = 1
        '
        'dtpEstimatedActivationDate
        '
        Me.dtpEstimatedActivationDate.Checked = False
        Me.dtpEstimatedActivationDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpEstimatedActivationDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEstimatedActivationDate.Location = New System.Drawing.Point(144, 1)
        Me.dtpEstimatedActivationDate.Name = "dtpEstimatedActivationDate"
        Me.dtpEstimatedActivationDate.ShowCheckBox = True
        Me.dtpEstimatedActivationDate.Size = New System.Drawing.Size(108, 21)
        Me.dtpEstimatedActivationDate.TabIndex = 0
        '
        'Label41
        '
        Me.Label41.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label41.Location = New System.Drawing.Point(5, 5)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(135, 13)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Estimated Activation Date:"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.dtpPACExpiryDate)
        Me.Panel7.Controls.Add(Me.cmdOtherNetworks)
        Me.Panel7.Controls.Add(Me.cmbTariffType)
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Controls.Add(Me.Label14)
        Me.Panel7.Controls.Add(Me.txtPACNumber)
        Me.Panel7.Controls.Add(Me.Label16)
        Me.Panel7.Location = New System.Drawing.Point(3, 35)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(697, 63)
        Me.Panel7.TabIndex = 1
        '
        'dtpPACExpiryDate
        '
        Me.dtpPACExpiryDate.Checked = False
        Me.dtpPACExpiryDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpPACExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpPACExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPACExpiryDate.Location = New System.Drawing.Point(513, 33)
        Me.dtpPACExpiryDate.Name = "dtpPACExpiryDate"
        Me.dtpPACExpiryDate.ShowCheckBox = True
        Me.dtpPACExpiryDate.Size = New System.Drawing.Size(108, 20)
        Me.dtpPACExpiryDate.TabIndex = 3
        '
        'cmdOtherNetworks
        '
        Me.cmdOtherNetworks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdOtherNetworks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOtherNetworks.FormattingEnabled = True
        Me.cmdOtherNetworks.Location = New System.Drawing.Point(168, 2)
        Me.cmdOtherNetworks.Name = "cmdOtherNetworks"
        Me.cmdOtherNetworks.Size = New System.Drawing.Size(182, 21)
        Me.cmdOtherNetworks.TabIndex = 0
        '
        'cmbTariffType
        '
        Me.cmbTariffType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTariffType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTariffType.FormattingEnabled = True
        Me.cmbTariffType.Location = New System.Drawing.Point(513, 2)
        Me.cmbTariffType.Name = "cmbTariffType"
        Me.cmbTariffType.Size = New System.Drawing.Size(182, 21)
        Me.cmbTariffType.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(374, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "PAC Expiry Date:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(374, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Existing Tariff Type:"
        '
        'txtPACNumber
        '
        Me.txtPACNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPACNumber.Location = New System.Drawing.Point(168, 33)
        Me.txtPACNumber.Name = "txtPACNumber"
        Me.txtPACNumber.Size = New System.Drawing.Size(182, 20)
        Me.txtPACNumber.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 37)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 13)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "PAC Number:"
        '
        'pnlCheckBox
        '
        Me.pnlCheckBox.Controls.Add(Me.chkOverrideHTRestrictions)
        Me.pnlCheckBox.Controls.Add(Me.pnlRegisterConAuto)
        Me.pnlCheckBox.Location = New System.Drawing.Point(3, 406)
        Me.pnlCheckBox.Name = "pnlCheckBox"
        Me.pnlCheckBox.Size = New System.Drawing.Size(714, 16)
        Me.pnlCheckBox.TabIndex = 2
        '
        'chkOverrideHTRestrictions
        '
        Me.chkOverrideHTRestrictions.AutoSize = True
        Me.chkOverrideHTRestrictions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOverrideHTRestrictions.Location = New System.Drawing.Point(261, 1)
        Me.chkOverrideHTRestrictions.Name = "chkOverrideHTRestrictions"
        Me.chkOverrideHTRestrictions.Size = New System.Drawing.Size(202, 17)
        Me.chkOverrideHTRestrictions.TabIndex = 1
        Me.chkOverrideHTRestrictions.Text = "Override Handset / Tariff Restrictions"
        Me.chkOverrideHTRestrictions.UseVisualStyleBackColor = True
        '
        'pnlRegisterConAuto
        '
        Me.pnlRegisterConAuto.Controls.Add(Me.chkRegisterConAuto)
        Me.pnlRegisterConAuto.Location = New System.Drawing.Point(1, 0)
        Me.pnlRegisterConAuto.Name = "pnlRegisterConAuto"
        Me.pnlRegisterConAuto.Size = New System.Drawing.Size(250, 15)
        Me.pnlRegisterConAuto.TabIndex = 0
        '
        'chkRegisterConAuto
        '
        Me.chkRegisterConAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRegisterConAuto.Location = New System.Drawing.Point(19, 0)
        Me.chkRegisterConAuto.Name = "chkRegisterConAuto"
        Me.chkRegisterConAuto.Size = New System.Drawing.Size(187, 18)
        Me.chkRegisterConAuto.TabIndex = 0
        Me.chkRegisterConAuto.Text = "Register Connection Automatically"
        Me.chkRegisterConAuto.UseVisualStyleBackColor = True
        '
        'tpgCreditCheck
        '
        Me.tpgCreditCheck.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgCreditCheck.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgCreditCheck.Controls.Add(Me.flpCreditCheck)
        Me.tpgCreditCheck.Location = New System.Drawing.Point(4, 28)
        Me.tpgCreditCheck.Name = "tpgCreditCheck"
        Me.tpgCreditCheck.Size = New System.Drawing.Size(725, 469)
        Me.tpgCreditCheck.TabIndex = 2
        Me.tpgCreditCheck.Text = "Credit Check"
        Me.tpgCreditCheck.UseVisualStyleBackColor = True
        '
        'flpCreditCheck
        '
        Me.flpCreditCheck.BackColor = System.Drawing.Color.Transparent
        Me.flpCreditCheck.Controls.Add(Me.pnlPaymentMethod)
        Me.flpCreditCheck.Controls.Add(Me.pnlCreditCheck)
        Me.flpCreditCheck.Controls.Add(Me.pnlMultipleAddress)
        Me.flpCreditCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpCreditCheck.Location = New System.Drawing.Point(0, 0)
        Me.flpCreditCheck.Name = "flpCreditCheck"
        Me.flpCreditCheck.Size = New System.Drawing.Size(725, 469)
        Me.flpCreditCheck.TabIndex = 0
        '
        'pnlPaymentMethod
        '
        Me.pnlPaymentMethod.BackColor = System.Drawing.Color.Transparent
        Me.pnlPaymentMethod.Controls.Add(Me.txtNumberOfConnectionsRequired)
        Me.pnlPaymentMethod.Controls.Add(Me.Label84)
        Me.pnlPaymentMethod.Controls.Add(Me.Label74)
        Me.pnlPaymentMethod.Controls.Add(Me.Label67)
        Me.pnlPaymentMethod.Controls.Add(Me.Label73)
        Me.pnlPaymentMethod.Controls.Add(Me.Label70)
        Me.pnlPaymentMethod.Controls.Add(Me.optDirectDebit)
        Me.pnlPaymentMethod.Controls.Add(Me.optInvoice)
        Me.pnlPaymentMethod.Location = New System.Drawing.Point(3, 3)
        Me.pnlPaymentMethod.Name = "pnlPaymentMethod"
        Me.pnlPaymentMethod.Size = New System.Drawing.Size(653, 84)
        Me.pnlPaymentMethod.TabIndex = 0
        '
        'txtNumberOfConnectionsRequired
        '
        Me.txtNumberOfConnectionsRequired.Enabled = False
        Me.txtNumberOfConnectionsRequired.Location = New System.Drawing.Point(176, 55)
        Me.txtNumberOfConnectionsRequired.Name = "txtNumberOfConnectionsRequired"
        Me.txtNumberOfConnectionsRequired.Size = New System.Drawing.Size(67, 21)
        Me.txtNumberOfConnectionsRequired.TabIndex = 4
        Me.txtNumberOfConnectionsRequired.Text = "1"
        Me.txtNumberOfConnectionsRequired.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(12, 58)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(164, 13)
        Me.Label84.TabIndex = 3
        Me.Label84.Text = "Number of connections required:"
        '
        'Label74
        '
        Me.Label74.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label74.Location = New System.Drawing.Point(372, 14)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(175, 4)
        Me.Label74.TabIndex = 2
        Me.Label74.Text = "Label67"
        Me.Label74.Visible = False
        '
        'Label67
        '
        Me.Label67.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label67.Location = New System.Drawing.Point(363, 38)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(175, 4)
        Me.Label67.TabIndex = 3
        Me.Label67.Text = "Label67"
        Me.Label67.Visible = False
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(308, 5)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(61, 20)
        Me.Label73.TabIndex = 5
        Me.Label73.Text = "Bank Detail"
        Me.Label73.Visible = False
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(8, 5)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(94, 20)
        Me.Label70.TabIndex = 0
        Me.Label70.Text = "Payment By"
        '
        'optDirectDebit
        '
        Me.optDirectDebit.AutoSize = True
        Me.optDirectDebit.Checked = True
        Me.optDirectDebit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDirectDebit.Location = New System.Drawing.Point(15, 28)
        Me.optDirectDebit.Name = "optDirectDebit"
        Me.optDirectDebit.Size = New System.Drawing.Size(81, 17)
        Me.optDirectDebit.TabIndex = 1
        Me.optDirectDebit.TabStop = True
        Me.optDirectDebit.Text = "Direct Debit"
        Me.optDirectDebit.UseVisualStyleBackColor = True
        '
        'optInvoice
        '
        Me.optInvoice.AutoSize = True
        Me.optInvoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optInvoice.Location = New System.Drawing.Point(100, 28)
        Me.optInvoice.Name = "optInvoice"
        Me.optInvoice.Size = New System.Drawing.Size(60, 17)
        Me.optInvoice.TabIndex = 0
        Me.optInvoice.Text = "Invoice"
        Me.optInvoice.UseVisualStyleBackColor = True
        Me.optInvoice.Visible = False
        '
        'pnlCreditCheck
        '
        Me.pnlCreditCheck.BackColor = System.Drawing.Color.Transparent
        Me.pnlCreditCheck.Controls.Add(Me.btnCreditCheck)
        Me.pnlCreditCheck.Controls.Add(Me.chkManualCreditCheckWithoutConnect)
        Me.pnlCreditCheck.Controls.Add(Me.txtCreditLimt)
        Me.pnlCreditCheck.Controls.Add(Me.Label24)
        Me.pnlCreditCheck.Controls.Add(Me.txtCreditReference)
        Me.pnlCreditCheck.Controls.Add(Me.Label17)
        Me.pnlCreditCheck.Controls.Add(Me.txtDepAmt)
        Me.pnlCreditCheck.Controls.Add(Me.chkRomingAuth)
        Me.pnlCreditCheck.Controls.Add(Me.txtNotes)
        Me.pnlCreditCheck.Controls.Add(Me.txtreason)
        Me.pnlCreditCheck.Controls.Add(Me.Label71)
        Me.pnlCreditCheck.Controls.Add(Me.txtMaxhandset)
        Me.pnlCreditCheck.Controls.Add(Me.Label54)
        Me.pnlCreditCheck.Controls.Add(Me.cmbCreditStatus)
        Me.pnlCreditCheck.Controls.Add(Me.Label23)
        Me.pnlCreditCheck.Controls.Add(Me.Label57)
        Me.pnlCreditCheck.Controls.Add(Me.Label56)
        Me.pnlCreditCheck.Controls.Add(Me.Label55)
        Me.pnlCreditCheck.Controls.Add(Me.DepRef)
        Me.pnlCreditCheck.Location = New System.Drawing.Point(3, 93)
        Me.pnlCreditCheck.Name = "pnlCreditCheck"
        Me.pnlCreditCheck.Size = New System.Drawing.Size(653, 225)
        Me.pnlCreditCheck.TabIndex = 1
        '
        'btnCreditCheck
        '
        Me.btnCreditCheck.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCreditCheck.Image = WinResourceFile.creadit_check
        Me.btnCreditCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreditCheck.Location = New System.Drawing.Point(15, -26)
        Me.btnCreditCheck.Name = "btnCreditCheck"
        Me.btnCreditCheck.Size = New System.Drawing.Size(102, 40)
        Me.btnCreditCheck.TabIndex = 0
        Me.btnCreditCheck.Text = "Perform Credit Check"
        Me.btnCreditCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreditCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCreditCheck.UseVisualStyleBackColor = True
        Me.btnCreditCheck.Visible = False
        '
        'chkManualCreditCheckWithoutConnect
        '
        Me.chkManualCreditCheckWithoutConnect.AutoSize = True
        Me.chkManualCreditCheckWithoutConnect.Location = New System.Drawing.Point(123, -3)
        Me.chkManualCreditCheckWithoutConnect.Name = "chkManualCreditCheckWithoutConnect"
        Me.chkManualCreditCheckWithoutConnect.Size = New System.Drawing.Size(124, 17)
        Me.chkManualCreditCheckWithoutConnect.TabIndex = 1
        Me.chkManualCreditCheckWithoutConnect.Text = "Manual Credit Check"
        Me.chkManualCreditCheckWithoutConnect.UseVisualStyleBackColor = True
        Me.chkManualCreditCheckWithoutConnect.Visible = False
        '
        'txtCreditLimt
        '
        Me.txtCreditLimt.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCreditLimt.Location = New System.Drawing.Point(402, 28)
        Me.txtCreditLimt.Name = "txtCreditLimt"
        Me.txtCreditLimt.Size = New System.Drawing.Size(67, 21)
        Me.txtCreditLimt.TabIndex = 3
        Me.txtCreditLimt.Text = "0.0"
        Me.txtCreditLimt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(10, 139)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(94, 17)
        Me.Label24.TabIndex = 17
        Me.Label24.Text = "Notes:"
        '
        'txtCreditReference
        '
        Me.txtCreditReference.Location = New System.Drawing.Point(105, 109)
        Me.txtCreditReference.Name = "txtCreditReference"
        Me.txtCreditReference.Size = New System.Drawing.Size(201, 21)
        Me.txtCreditReference.TabIndex = 8
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(10, 110)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(94, 17)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Credit Reference:"
        '
        'txtDepAmt
        '
        Me.txtDepAmt.AcceptsReturn = True
        Me.txtDepAmt.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtDepAmt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepAmt.Location = New System.Drawing.Point(105, 55)
        Me.txtDepAmt.Name = "txtDepAmt"
        Me.txtDepAmt.Size = New System.Drawing.Size(78, 21)
        Me.txtDepAmt.TabIndex = 5
        Me.txtDepAmt.Text = "0.0"
        Me.txtDepAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkRomingAuth
        '
        Me.chkRomingAuth.AutoSize = True
        Me.chkRomingAuth.Location = New System.Drawing.Point(402, 57)
        Me.chkRomingAuth.Name = "chkRomingAuth"
        Me.chkRomingAuth.Size = New System.Drawing.Size(122, 17)
        Me.chkRomingAuth.TabIndex = 6
        Me.chkRomingAuth.Text = "Roaming Authorised"
        Me.chkRomingAuth.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(105, 136)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(201, 64)
        Me.txtNotes.TabIndex = 10
        '
        'txtreason
        '
        Me.txtreason.Location = New System.Drawing.Point(402, 82)
        Me.txtreason.Multiline = True
        Me.txtreason.Name = "txtreason"
        Me.txtreason.Size = New System.Drawing.Size(235, 42)
        Me.txtreason.TabIndex = 9
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(323, 85)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(72, 13)
        Me.Label71.TabIndex = 13
        Me.Label71.Text = "Reason Text:"
        '
        'txtMaxhandset
        '
        Me.txtMaxhandset.Location = New System.Drawing.Point(570, 28)
        Me.txtMaxhandset.Name = "txtMaxhandset"
        Me.txtMaxhandset.Size = New System.Drawing.Size(67, 21)
        Me.txtMaxhandset.TabIndex = 4
        Me.txtMaxhandset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxhandset.Visible = False
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(10, 32)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(73, 13)
        Me.Label54.TabIndex = 2
        Me.Label54.Text = "Credit Result:"
        Me.Label54.Visible = False
        '
        'cmbCreditStatus
        '
        Me.cmbCreditStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCreditStatus.FormattingEnabled = True
        Me.cmbCreditStatus.Location = New System.Drawing.Point(105, 28)
        Me.cmbCreditStatus.Name = "cmbCreditStatus"
        Me.cmbCreditStatus.Size = New System.Drawing.Size(170, 21)
        Me.cmbCreditStatus.TabIndex = 2
        Me.cmbCreditStatus.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(490, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(74, 13)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Max Handset:"
        Me.Label23.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(10, 85)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(67, 13)
        Me.Label57.TabIndex = 11
        Me.Label57.Text = "Deposit Ref:"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(10, 58)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(87, 13)
        Me.Label56.TabIndex = 8
        Me.Label56.Text = "Deposit Amount:"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(323, 31)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(64, 13)
        Me.Label55.TabIndex = 4
        Me.Label55.Text = "Credit Limit:"
        '
        'DepRef
        '
        Me.DepRef.Location = New System.Drawing.Point(105, 82)
        Me.DepRef.Name = "DepRef"
        Me.DepRef.Size = New System.Drawing.Size(201, 21)
        Me.DepRef.TabIndex = 7
        '
        'pnlMultipleAddress
        '
        Me.pnlMultipleAddress.Controls.Add(Me.gbMultipleAddress)
        Me.pnlMultipleAddress.Location = New System.Drawing.Point(3, 324)
        Me.pnlMultipleAddress.Name = "pnlMultipleAddress"
        Me.pnlMultipleAddress.Size = New System.Drawing.Size(653, 75)
        Me.pnlMultipleAddress.TabIndex = 2
        '
        'gbMultipleAddress
        '
        Me.gbMultipleAddress.Controls.Add(Me.btnMultipleAddress)
        Me.gbMultipleAddress.Controls.Add(Me.cmbMultipleAddress)
        Me.gbMultipleAddress.Controls.Add(Me.lblMultipleAddress)
        Me.gbMultipleAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMultipleAddress.Location = New System.Drawing.Point(0, 5)
        Me.gbMultipleAddress.Name = "gbMultipleAddress"
        Me.gbMultipleAddress.Size = New System.Drawing.Size(650, 54)
        Me.gbMultipleAddress.TabIndex = 0
        Me.gbMultipleAddress.TabStop = False
        Me.gbMultipleAddress.Text = "Address Selection "
        Me.gbMultipleAddress.Visible = False
        '
        'btnMultipleAddress
        '
        Me.btnMultipleAddress.BackColor = System.Drawing.Color.Transparent
        Me.btnMultipleAddress.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMultipleAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMultipleAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMultipleAddress.Location = New System.Drawing.Point(391, 19)
        Me.btnMultipleAddress.Name = "btnMultipleAddress"
        Me.btnMultipleAddress.Size = New System.Drawing.Size(25, 22)
        Me.btnMultipleAddress.TabIndex = 1
        Me.btnMultipleAddress.UseVisualStyleBackColor = False
        '
        'cmbMultipleAddress
        '
        Me.cmbMultipleAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMultipleAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMultipleAddress.FormattingEnabled = True
        Me.cmbMultipleAddress.Location = New System.Drawing.Point(100, 20)
        Me.cmbMultipleAddress.Name = "cmbMultipleAddress"
        Me.cmbMultipleAddress.Size = New System.Drawing.Size(285, 21)
        Me.cmbMultipleAddress.TabIndex = 0
        '
        'lblMultipleAddress
        '
        Me.lblMultipleAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMultipleAddress.Location = New System.Drawing.Point(4, 23)
        Me.lblMultipleAddress.Name = "lblMultipleAddress"
        Me.lblMultipleAddress.Size = New System.Drawing.Size(94, 17)
        Me.lblMultipleAddress.TabIndex = 0
        Me.lblMultipleAddress.Text = "Address:"
        '
        'tpgBoltons
        '
        Me.tpgBoltons.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgBoltons.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgBoltons.Controls.Add(Me.pnlBoltOns)
        Me.tpgBoltons.Location = New System.Drawing.Point(4, 28)
        Me.tpgBoltons.Name = "tpgBoltons"
        Me.tpgBoltons.Size = New System.Drawing.Size(725, 469)
        Me.tpgBoltons.TabIndex = 3
        Me.tpgBoltons.Text = "Bolt-ons"
        Me.tpgBoltons.UseVisualStyleBackColor = True
        '
        'pnlBoltOns
        '
        Me.pnlBoltOns.AutoSize = True
        Me.pnlBoltOns.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlBoltOns.BackColor = System.Drawing.Color.Transparent
        Me.pnlBoltOns.Controls.Add(Me.pnlServices)
        Me.pnlBoltOns.Controls.Add(Me.pnlTariffOptions)
        Me.pnlBoltOns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBoltOns.Location = New System.Drawing.Point(0, 0)
        Me.pnlBoltOns.Name = "pnlBoltOns"
        Me.pnlBoltOns.Size = New System.Drawing.Size(725, 469)
        Me.pnlBoltOns.TabIndex = 0
        '
        'pnlServices
        '
        Me.pnlServices.BackColor = System.Drawing.Color.Transparent
        Me.pnlServices.Controls.Add(Me.chkServices)
        Me.pnlServices.Controls.Add(Me.Panel1)
        Me.pnlServices.Location = New System.Drawing.Point(361, 0)
        Me.pnlServices.Name = "pnlServices"
        Me.pnlServices.Size = New System.Drawing.Size(364, 488)
        Me.pnlServices.TabIndex = 1
        '
        'chkServices
        '
        Me.chkServices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkServices.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.chkServices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.chkServices.CheckOnClick = True
        Me.chkServices.HorizontalScrollbar = True
        Me.chkServices.Location = New System.Drawing.Point(3, 28)
        Me.chkServices.Name = "chkServices"
        Me.chkServices.ScrollAlwaysVisible = True
        Me.chkServices.Size = New System.Drawing.Size(358, 466)
        Me.chkServices.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(4, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(357, 24)
        Me.Panel1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(214, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Services Available for selected Connection:"
        '
        'pnlTariffOptions
        '
        Me.pnlTariffOptions.BackColor = System.Drawing.Color.Transparent
        Me.pnlTariffOptions.Controls.Add(Me.pnlTariffOptionsHeader)
        Me.pnlTariffOptions.Controls.Add(Me.chkTariffOptions)
        Me.pnlTariffOptions.Location = New System.Drawing.Point(0, 0)
        Me.pnlTariffOptions.Name = "pnlTariffOptions"
        Me.pnlTariffOptions.Size = New System.Drawing.Size(359, 492)
        Me.pnlTariffOptions.TabIndex = 0
        '
        'pnlTariffOptionsHeader
        '
        Me.pnlTariffOptionsHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTariffOptionsHeader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlTariffOptionsHeader.Controls.Add(Me.Label2)
        Me.pnlTariffOptionsHeader.Location = New System.Drawing.Point(2, 3)
        Me.pnlTariffOptionsHeader.Name = "pnlTariffOptionsHeader"
        Me.pnlTariffOptionsHeader.Size = New System.Drawing.Size(354, 24)
        Me.pnlTariffOptionsHeader.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(239, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Tariff Options available for selected Connection:"
        '
        'chkTariffOptions
        '
        Me.chkTariffOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTariffOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.chkTariffOptions.CheckOnClick = True
        Me.chkTariffOptions.HorizontalScrollbar = True
        Me.chkTariffOptions.Location = New System.Drawing.Point(3, 28)
        Me.chkTariffOptions.Name = "chkTariffOptions"
        Me.chkTariffOptions.ScrollAlwaysVisible = True
        Me.chkTariffOptions.Size = New System.Drawing.Size(353, 468)
        Me.chkTariffOptions.TabIndex = 1
        '
        'tpgProofs
        '
        Me.tpgProofs.BackColor = System.Drawing.Color.Transparent
        Me.tpgProofs.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgProofs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgProofs.Controls.Add(Me.flpProofs)
        Me.tpgProofs.Location = New System.Drawing.Point(4, 28)
        Me.tpgProofs.Name = "tpgProofs"
        Me.tpgProofs.Size = New System.Drawing.Size(725, 469)
        Me.tpgProofs.TabIndex = 4
        Me.tpgProofs.Text = "Proofs"
        Me.tpgProofs.UseVisualStyleBackColor = True
        '
        'flpProofs
        '
        Me.flpProofs.BackColor = System.Drawing.Color.Transparent
        Me.flpProofs.Controls.Add(Me.pnlProofsLeft)
        Me.flpProofs.Controls.Add(Me.pnlProofsRight)
        Me.flpProofs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpProofs.Location = New System.Drawing.Point(0, 0)
        Me.flpProofs.Name = "flpProofs"
        Me.flpProofs.Size = New System.Drawing.Size(725, 469)
        Me.flpProofs.TabIndex = 0
        '
        'pnlProofsLeft
        '
        Me.pnlProofsLeft.Controls.Add(Me.gbProofs)
        Me.pnlProofsLeft.Location = New System.Drawing.Point(3, 3)
        Me.pnlProofsLeft.Name = "pnlProofsLeft"
        Me.pnlProofsLeft.Size = New System.Drawing.Size(301, 445)
        Me.pnlProofsLeft.TabIndex = 0
        '
        'gbProofs
        '
        Me.gbProofs.BackColor = System.Drawing.Color.Transparent
        Me.gbProofs.Controls.Add(Me.Label12)
        Me.gbProofs.Controls.Add(Me.flpProofLeft)
        Me.gbProofs.Controls.Add(Me.Panel8)
        Me.gbProofs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbProofs.Location = New System.Drawing.Point(0, 0)
        Me.gbProofs.Name = "gbProofs"
        Me.gbProofs.Size = New System.Drawing.Size(301, 445)
        Me.gbProofs.TabIndex = 0
        Me.gbProofs.TabStop = False
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(4, 411)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(283, 27)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Warning: Credit card details should not be stored in the system."
        '
        'flpProofLeft
        '
        Me.flpProofLeft.Controls.Add(Me.pnlProofSearch)
        Me.flpProofLeft.Controls.Add(Me.pnlproof)
        Me.flpProofLeft.Location = New System.Drawing.Point(0, 35)
        Me.flpProofLeft.Name = "flpProofLeft"
        Me.flpProofLeft.Size = New System.Drawing.Size(296, 373)
        Me.flpProofLeft.TabIndex = 1
        '
        'pnlProofSearch
        '
        Me.pnlProofSearch.Controls.Add(Me.cmbProofCategoryFilter)
        Me.pnlProofSearch.Controls.Add(Me.Label80)
        Me.pnlProofSearch.Controls.Add(Me.Label81)
        Me.pnlProofSearch.Controls.Add(Me.btnProofFilter)
        Me.pnlProofSearch.Controls.Add(Me.txtProofNameFilter)
        Me.pnlProofSearch.Location = New System.Drawing.Point(3, 3)
        Me.pnlProofSearch.Name = "pnlProofSearch"
        Me.pnlProofSearch.Size = New System.Drawing.Size(290, 86)
        Me.pnlProofSearch.TabIndex = 0
        Me.pnlProofSearch.Visible = False
        '
        'cmbProofCategoryFilter
        '
        Me.cmbProofCategoryFilter.BackColor = System.Drawing.Color.White
        Me.cmbProofCategoryFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProofCategoryFilter.DropDownWidth = 170
        Me.cmbProofCategoryFilter.Location = New System.Drawing.Point(2, 59)
        Me.cmbProofCategoryFilter.Name = "cmbProofCategoryFilter"
        Me.cmbProofCategoryFilter.Size = New System.Drawing.Size(240, 21)
        Me.cmbProofCategoryFilter.TabIndex = 1
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(-1, 2)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(61, 13)
        Me.Label80.TabIndex = 0
        Me.Label80.Text = "Search for:"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(-1, 41)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(85, 13)
        Me.Label81.TabIndex = 2
        Me.Label81.Text = "Proof Category:"
        '
        'btnProofFilter
        '
        Me.btnProofFilter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofFilter.Image = WinResourceFile.ss_sub_find
        Me.btnProofFilter.Location = New System.Drawing.Point(248, 54)
        Me.btnProofFilter.Name = "btnProofFilter"
        Me.btnProofFilter.Size = New System.Drawing.Size(41, 30)
        Me.btnProofFilter.TabIndex = 2
        '
        'txtProofNameFilter
        '
        Me.txtProofNameFilter.AcceptsTab = True
        Me.txtProofNameFilter.Location = New System.Drawing.Point(2, 17)
        Me.txtProofNameFilter.Name = "txtProofNameFilter"
        Me.txtProofNameFilter.Size = New System.Drawing.Size(240, 21)
        Me.txtProofNameFilter.TabIndex = 0
        '
        'pnlproof
        '
        Me.pnlproof.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlproof.BackColor = System.Drawing.Color.Transparent
        Me.pnlproof.Controls.Add(Me.btnProofSelect)
        Me.pnlproof.Controls.Add(Me.pnlProofGrid)
        Me.pnlproof.Location = New System.Drawing.Point(3, 95)
        Me.pnlproof.Name = "pnlproof"
        Me.pnlproof.Size = New System.Drawing.Size(291, 278)
        Me.pnlproof.TabIndex = 1
        '
        'btnProofSelect
        '
        Me.btnProofSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProofSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnProofSelect.Location = New System.Drawing.Point(248, 5)
        Me.btnProofSelect.Name = "btnProofSelect"
        Me.btnProofSelect.Size = New System.Drawing.Size(41, 30)
        Me.btnProofSelect.TabIndex = 1
        Me.btnProofSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofSelect.UseVisualStyleBackColor = True
        '
        'pnlProofGrid
        '
        Me.pnlProofGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlProofGrid.Controls.Add(Me.dgvProof)
        Me.pnlProofGrid.Location = New System.Drawing.Point(3, 3)
        Me.pnlProofGrid.Name = "pnlProofGrid"
        Me.pnlProofGrid.Size = New System.Drawing.Size(237, 272)
        Me.pnlProofGrid.TabIndex = 0
        '
        'dgvProof
        '
        Me.dgvProof.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProof.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProof.Location = New System.Drawing.Point(0, 0)
        Me.dgvProof.Name = "dgvProof"
        Me.dgvProof.Size = New System.Drawing.Size(237, 272)
        Me.dgvProof.TabIndex = 0
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.lnkSrchPrevious)
        Me.Panel8.Controls.Add(Me.chkProofShowPrevious)
        Me.Panel8.Location = New System.Drawing.Point(5, 11)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(291, 23)
        Me.Panel8.TabIndex = 0
        '
        'lnkSrchPrevious
        '
        Me.lnkSrchPrevious.AutoSize = True
        Me.lnkSrchPrevious.Location = New System.Drawing.Point(183, 4)
        Me.lnkSrchPrevious.Name = "lnkSrchPrevious"
        Me.lnkSrchPrevious.Size = New System.Drawing.Size(59, 13)
        Me.lnkSrchPrevious.TabIndex = 1
        Me.lnkSrchPrevious.TabStop = True
        Me.lnkSrchPrevious.Text = "Search >>"
        '
        'chkProofShowPrevious
        '
        Me.chkProofShowPrevious.AutoSize = True
        Me.chkProofShowPrevious.Location = New System.Drawing.Point(2, 2)
        Me.chkProofShowPrevious.Name = "chkProofShowPrevious"
        Me.chkProofShowPrevious.Size = New System.Drawing.Size(96, 17)
        Me.chkProofShowPrevious.TabIndex = 0
        Me.chkProofShowPrevious.Text = "Show Previous"
        Me.chkProofShowPrevious.UseVisualStyleBackColor = False
        '
        'pnlProofsRight
        '
        Me.pnlProofsRight.Controls.Add(Me.gbProofsRight)
        Me.pnlProofsRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlProofsRight.Location = New System.Drawing.Point(310, 3)
        Me.pnlProofsRight.Name = "pnlProofsRight"
        Me.pnlProofsRight.Size = New System.Drawing.Size(412, 445)
        Me.pnlProofsRight.TabIndex = 1
        '
        'gbProofsRight
        '
        Me.gbProofsRight.Controls.Add(Me.Label7)
        Me.gbProofsRight.Controls.Add(Me.txtProofName)
        Me.gbProofsRight.Controls.Add(Me.dtpProofValidTill)
        Me.gbProofsRight.Controls.Add(Me.Label22)
        Me.gbProofsRight.Controls.Add(Me.Label10)
        Me.gbProofsRight.Controls.Add(Me.dgvProofField)
        Me.gbProofsRight.Controls.Add(Me.cmbProofCategory)
        Me.gbProofsRight.Controls.Add(Me.btnProofBrowse)
        Me.gbProofsRight.Controls.Add(Me.btnProofViewFullSize)
        Me.gbProofsRight.Controls.Add(Me.cmbProofType)
        Me.gbProofsRight.Controls.Add(Me.Label8)
        Me.gbProofsRight.Controls.Add(Me.btnProofSaveAdd)
        Me.gbProofsRight.Controls.Add(Me.picProofPreview)
        Me.gbProofsRight.Controls.Add(Me.btnProofAcquire)
        Me.gbProofsRight.Controls.Add(Me.Label13)
        Me.gbProofsRight.Controls.Add(Me.Label79)
        Me.gbProofsRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbProofsRight.Location = New System.Drawing.Point(0, 0)
        Me.gbProofsRight.Name = "gbProofsRight"
        Me.gbProofsRight.Size = New System.Drawing.Size(412, 445)
        Me.gbProofsRight.TabIndex = 0
        Me.gbProofsRight.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 366)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 146
        Me.Label7.Text = "Notes:"
        '
        'txtProofName
        '
        Me.txtProofName.Location = New System.Drawing.Point(9, 382)
        Me.txtProofName.Multiline = True
        Me.txtProofName.Name = "txtProofName"
        Me.txtProofName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProofName.Size = New System.Drawing.Size(316, 55)
        Me.txtProofName.TabIndex = 8
        '
        'dtpProofValidTill
        '
        Me.dtpProofValidTill.Checked = False
        Me.dtpProofValidTill.CustomFormat = "dd/MM/yyyy"
        Me.dtpProofValidTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpProofValidTill.Location = New System.Drawing.Point(89, 337)
        Me.dtpProofValidTill.Name = "dtpProofValidTill"
        Me.dtpProofValidTill.ShowCheckBox = True
        Me.dtpProofValidTill.Size = New System.Drawing.Size(106, 21)
        Me.dtpProofValidTill.TabIndex = 7
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 343)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(77, 13)
        Me.Label22.TabIndex = 143
        Me.Label22.Text = "Proof Valid Till:"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(393, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 15)
        Me.Label10.TabIndex = 142
        Me.Label10.Text = "*"
        Me.Label10.Visible = False
        '
        'dgvProofField
        '
        Me.dgvProofField.Location = New System.Drawing.Point(9, 51)
        Me.dgvProofField.Name = "dgvProofField"
        Me.dgvProofField.Size = New System.Drawing.Size(314, 172)
        Me.dgvProofField.TabIndex = 2
        '
        'cmbProofCategory
        '
        Me.cmbProofCategory.BackColor = System.Drawing.Color.White
        Me.cmbProofCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProofCategory.DropDownWidth = 150
        Me.cmbProofCategory.Location = New System.Drawing.Point(230, 23)
        Me.cmbProofCategory.Name = "cmbProofCategory"
        Me.cmbProofCategory.Size = New System.Drawing.Size(162, 21)
        Me.cmbProofCategory.TabIndex = 1
        '
        'btnProofBrowse
        '
        Me.btnProofBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnProofBrowse.Location = New System.Drawing.Point(327, 95)
        Me.btnProofBrowse.Name = "btnProofBrowse"
        Me.btnProofBrowse.Size = New System.Drawing.Size(80, 40)
        Me.btnProofBrowse.TabIndex = 4
        Me.btnProofBrowse.Text = "Browse"
        Me.btnProofBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofBrowse.UseVisualStyleBackColor = True
        '
        'btnProofViewFullSize
        '
        Me.btnProofViewFullSize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofViewFullSize.Image = WinResourceFile.ss_sub_view_fullsize
        Me.btnProofViewFullSize.Location = New System.Drawing.Point(326, 139)
        Me.btnProofViewFullSize.Name = "btnProofViewFullSize"
        Me.btnProofViewFullSize.Size = New System.Drawing.Size(80, 40)
        Me.btnProofViewFullSize.TabIndex = 5
        Me.btnProofViewFullSize.Text = "View Full Size"
        Me.btnProofViewFullSize.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofViewFullSize.UseVisualStyleBackColor = True
        '
        'cmbProofType
        '
        Me.cmbProofType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProofType.DropDownWidth = 170
        Me.cmbProofType.Location = New System.Drawing.Point(9, 23)
        Me.cmbProofType.Name = "cmbProofType"
        Me.cmbProofType.Size = New System.Drawing.Size(162, 21)
        Me.cmbProofType.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 133
        Me.Label8.Text = "Type:"
        '
        'btnProofSaveAdd
        '
        Me.btnProofSaveAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofSaveAdd.Image = WinResourceFile.ss_sub_save_add
        Me.btnProofSaveAdd.Location = New System.Drawing.Point(327, 183)
        Me.btnProofSaveAdd.Name = "btnProofSaveAdd"
        Me.btnProofSaveAdd.Size = New System.Drawing.Size(80, 40)
        Me.btnProofSaveAdd.TabIndex = 6
        Me.btnProofSaveAdd.Text = "Save / Add"
        Me.btnProofSaveAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofSaveAdd.UseVisualStyleBackColor = True
        '
        'picProofPreview
        '
        Me.picProofPreview.BackColor = System.Drawing.Color.Transparent
        Me.picProofPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProofPreview.Location = New System.Drawing.Point(9, 229)
        Me.picProofPreview.Name = "picProofPreview"
        Me.picProofPreview.Size = New System.Drawing.Size(314, 100)
        Me.picProofPreview.TabIndex = 131
        Me.picProofPreview.TabStop = False
        '
        'btnProofAcquire
        '
        Me.btnProofAcquire.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofAcquire.Image = WinResourceFile.ss_sub_acquire
        Me.btnProofAcquire.Location = New System.Drawing.Point(326, 51)
        Me.btnProofAcquire.Name = "btnProofAcquire"
        Me.btnProofAcquire.Size = New System.Drawing.Size(80, 40)
        Me.btnProofAcquire.TabIndex = 3
        Me.btnProofAcquire.Text = "Acquire"
        Me.btnProofAcquire.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofAcquire.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(172, 27)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 15)
        Me.Label13.TabIndex = 136
        Me.Label13.Text = "*"
        Me.Label13.Visible = False
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Location = New System.Drawing.Point(230, 8)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(85, 13)
        Me.Label79.TabIndex = 139
        Me.Label79.Text = "Proof Category:"
        '
        'txtCreditLimit1
        '
        Me.txtCreditLimit1.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCreditLimit1.Location = New System.Drawing.Point(399, 61)
        Me.txtCreditLimit1.Name = "txtCreditLimit1"
        Me.txtCreditLimit1.Size = New System.Drawing.Size(67, 20)
        Me.txtCreditLimit1.TabIndex = 13
        Me.txtCreditLimit1.Text = "0.0"
        Me.txtCreditLimit1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCreditLimit
        '
        Me.txtCreditLimit.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCreditLimit.Location = New System.Drawing.Point(399, 61)
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.Size = New System.Drawing.Size(67, 20)
        Me.txtCreditLimit.TabIndex = 13
        Me.txtCreditLimit.Text = "0.0"
        Me.txtCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmSaleConnectionWizardMVNO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(743, 556)
        Me.Controls.Add(Me.pnlFotter)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSaleConnectionWizardMVNO"
        Me.ShowInTaskbar = False
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.dgvPrevProofs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPreviousProofs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFotter.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.tcConectionWizard.ResumeLayout(False)
        Me.tpgCustomer.ResumeLayout(False)
        Me.pnlEditSearch.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.pnlCustomerSearch.ResumeLayout(False)
        Me.pnlCustomerView.ResumeLayout(False)
        Me.tpgProduct.ResumeLayout(False)
        Me.flpProduct.ResumeLayout(False)
        Me.pnlSelect.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.flpSelectDeal.ResumeLayout(False)
        Me.pnlScan.ResumeLayout(False)
        Me.pnlScanProduct.ResumeLayout(False)
        Me.pnlScanProduct.PerformLayout()
        Me.pnlScanSerialNo.ResumeLayout(False)
        Me.pnlScanSerialNo.PerformLayout()
        Me.pnlTariffNDevice.ResumeLayout(False)
        Me.pnlTariffNDevice.PerformLayout()
        Me.pnlAddInsurance.ResumeLayout(False)
        Me.pnlAddInsurance.PerformLayout()
        Me.pnlSIM.ResumeLayout(False)
        Me.pnlSIM.PerformLayout()
        Me.pnlInsurance.ResumeLayout(False)
        Me.pnlInsurance.PerformLayout()
        Me.pnlTrackableNumbers.ResumeLayout(False)
        Me.pnlTrackableNumbers.PerformLayout()
        Me.pnlSmallTab.ResumeLayout(False)
        Me.tcFotter.ResumeLayout(False)
        Me.tpgConDetails.ResumeLayout(False)
        Me.flpConDtls.ResumeLayout(False)
        Me.pnlPhoneNumber.ResumeLayout(False)
        Me.pnlReEnterPhoneNo.ResumeLayout(False)
        Me.pnlReEnterPhoneNo.PerformLayout()
        Me.pnlPhoneNo.ResumeLayout(False)
        Me.pnlPhoneNo.PerformLayout()
        Me.flpAgreementReference.ResumeLayout(False)
        Me.pnlAgreementRef.ResumeLayout(False)
        Me.pnlAgreementRef.PerformLayout()
        Me.pnlAltAgreementRef.ResumeLayout(False)
        Me.pnlAltAgreementRef.PerformLayout()
        Me.pnlUserNamenBillingDate.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.pnlBillingDate.ResumeLayout(False)
        Me.pnlBillingDate.PerformLayout()
        Me.pnlConnectionNRenewalDate.ResumeLayout(False)
        Me.pnlConnectionDate.ResumeLayout(False)
        Me.pnlConnectionDate.PerformLayout()
        Me.pnlRenewalDate.ResumeLayout(False)
        Me.pnlRenewalDate.PerformLayout()
        Me.tpgNumberPorting.ResumeLayout(False)
        Me.flpNumberPorting.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.pnlExistingPhoneNoForPort.ResumeLayout(False)
        Me.pnlExistingPhoneNoForPort.PerformLayout()
        Me.pnlEstimatedActivationDate.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.pnlCheckBox.ResumeLayout(False)
        Me.pnlCheckBox.PerformLayout()
        Me.pnlRegisterConAuto.ResumeLayout(False)
        Me.tpgCreditCheck.ResumeLayout(False)
        Me.flpCreditCheck.ResumeLayout(False)
        Me.pnlPaymentMethod.ResumeLayout(False)
        Me.pnlPaymentMethod.PerformLayout()
        Me.pnlCreditCheck.ResumeLayout(False)
        Me.pnlCreditCheck.PerformLayout()
        Me.pnlMultipleAddress.ResumeLayout(False)
        Me.gbMultipleAddress.ResumeLayout(False)
        Me.tpgBoltons.ResumeLayout(False)
        Me.tpgBoltons.PerformLayout()
        Me.pnlBoltOns.ResumeLayout(False)
        Me.pnlServices.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlTariffOptions.ResumeLayout(False)
        Me.pnlTariffOptionsHeader.ResumeLayout(False)
        Me.pnlTariffOptionsHeader.PerformLayout()
        Me.tpgProofs.ResumeLayout(False)
        Me.flpProofs.ResumeLayout(False)
        Me.pnlProofsLeft.ResumeLayout(False)
        Me.gbProofs.ResumeLayout(False)
        Me.flpProofLeft.ResumeLayout(False)
        Me.pnlProofSearch.ResumeLayout(False)
        Me.pnlProofSearch.PerformLayout()
        Me.pnlproof.ResumeLayout(False)
        Me.pnlProofGrid.ResumeLayout(False)
        CType(Me.dgvProof, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.pnlProofsRight.ResumeLayout(False)
        Me.gbProofsRight.ResumeLayout(False)
        Me.gbProofsRight.PerformLayout()
        CType(Me.dgvProofField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picProofPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
