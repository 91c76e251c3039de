Imports Calritro.View.Common
Imports Calritro.View.UserControls

Partial Class frmSaleConnectionWizardEE
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleConnectionWizardEE))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCreditCheck = New System.Windows.Forms.Timer(Me.components)
        Me.pnlFotter = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblGP = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblDeposit = New System.Windows.Forms.Label()
        Me.lblMRC = New System.Windows.Forms.Label()
        Me.lblOnOffCost = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tcConectionWizard = New System.Windows.Forms.TabControl()
        Me.tpgCustomer = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlCustomerSearch = New System.Windows.Forms.Panel()
        Me.UcCustomerSearch1 = New Calritro.View.UserControls.ucCustomerSearch()
        Me.pnlCustomerView = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.wbCustomerVIew = New System.Windows.Forms.WebBrowser()
        Me.UcCustomerPanel2 = New Calritro.View.UserControls.ucCustomerPanel()
        Me.pnlEditSearch = New System.Windows.Forms.Panel()
        Me.btnTransactionHistory = New System.Windows.Forms.Button()
        Me.btnSearchCustomer = New System.Windows.Forms.Button()
        Me.btnEditCustomer = New System.Windows.Forms.Button()
        Me.btnViewCustomer = New System.Windows.Forms.Button()
        Me.tpgProofs = New System.Windows.Forms.TabPage()
        Me.flpProofs = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlProofsLeft = New System.Windows.Forms.Panel()
        Me.gbProofs = New System.Windows.Forms.GroupBox()
        Me.flpProofLeft = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlCheckProofsForValidity = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.lnkSrchPrevious = New System.Windows.Forms.LinkLabel()
        Me.chkProofShowPrevious = New System.Windows.Forms.CheckBox()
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
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pnlProofsRight = New System.Windows.Forms.Panel()
        Me.gbProofsRight = New System.Windows.Forms.GroupBox()
        Me.dgvProofField = New System.Windows.Forms.DataGridView()
        Me.dtpProofValidTill = New System.Windows.Forms.DateTimePicker()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtProofName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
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
        Me.tpgCreditCheck = New System.Windows.Forms.TabPage()
        Me.flpCreditCheck = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlExistingCustomerToNetwork = New System.Windows.Forms.Panel()
        Me.chkExistingCustomerf = New System.Windows.Forms.CheckBox()
        Me.pnlExistingMobile = New System.Windows.Forms.Panel()
        Me.txtExistingPhonef = New System.Windows.Forms.TextBox()
        Me.lblExistingMobile = New System.Windows.Forms.Label()
        Me.lblExMobilef = New System.Windows.Forms.Label()
        Me.pnlUpgradeType = New System.Windows.Forms.Panel()
        Me.lblMandUpgradeType = New System.Windows.Forms.Label()
        Me.cmbUpgradeType = New System.Windows.Forms.ComboBox()
        Me.lblUpgradeType = New System.Windows.Forms.Label()
        Me.pnlZShar = New System.Windows.Forms.Panel()
        Me.chkSharer = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlNumberOfConnectionRequiredForNew = New System.Windows.Forms.Panel()
        Me.txtNumberOfConnectionsRequired = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.pnlPaymentMethod = New System.Windows.Forms.Panel()
        Me.cmbPaymentBy = New System.Windows.Forms.ComboBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.pnlOwnsCreditCard = New System.Windows.Forms.Panel()
        Me.Label92f = New System.Windows.Forms.Label()
        Me.Label19f = New System.Windows.Forms.Label()
        Me.cmbOwnsCreditCardf = New System.Windows.Forms.ComboBox()
        Me.pnlProductInformation = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblValProductInformation = New System.Windows.Forms.Label()
        Me.cboProductInformation = New System.Windows.Forms.ComboBox()
        Me.pnlValidatePortRequest = New System.Windows.Forms.Panel()
        Me.txtNumberPortingStatus = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.btnValidatePortDetails = New System.Windows.Forms.Button()
        Me.pnlExistingPhoneNumberForUpgrade = New System.Windows.Forms.Panel()
        Me.lblValExistingPhone = New System.Windows.Forms.Label()
        Me.lblValNewPhone = New System.Windows.Forms.Label()
        Me.rbtExistingPhone = New System.Windows.Forms.RadioButton()
        Me.rbtNewPhoneNo = New System.Windows.Forms.RadioButton()
        Me.pnlNewPhoneNo = New System.Windows.Forms.Panel()
        Me.txtNewPhoneNumber = New System.Windows.Forms.TextBox()
        Me.cmbCalritroExistingPhoneNo = New System.Windows.Forms.ComboBox()
        Me.pnlMigratePhoneNumber = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtMigratePhoneNumber = New System.Windows.Forms.TextBox()
        Me.pnlCreditCheck = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.gbExistingAccountInfo = New System.Windows.Forms.GroupBox()
        Me.txtAccountInfo = New System.Windows.Forms.TextBox()
        Me.btnRecheck = New System.Windows.Forms.Button()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.txtCreditCheckResult = New System.Windows.Forms.TextBox()
        Me.txtMaxMRCNA = New System.Windows.Forms.TextBox()
        Me.txtMaxMRC = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblCreditCheckValidityPeriodMessage = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.btnCreditCheck = New System.Windows.Forms.Button()
        Me.cmbCreditStatus = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtCreditReference = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.pnlMultipleAddress = New System.Windows.Forms.Panel()
        Me.gbMultipleAddress = New System.Windows.Forms.GroupBox()
        Me.btnMultipleAddress = New System.Windows.Forms.Button()
        Me.cmbMultipleAddress = New System.Windows.Forms.ComboBox()
        Me.lblMultipleAddress = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.pnlDepositRequiredFromNetwork = New System.Windows.Forms.Label()
        Me.tpgProduct = New System.Windows.Forms.TabPage()
        Me.flpProduct = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlSelect = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.flpSelectDeal = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlOffer = New System.Windows.Forms.Panel()
        Me.btnCheckOffers = New System.Windows.Forms.Button()
        Me.txtOffer = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlTariffNDevice = New System.Windows.Forms.Panel()
        Me.btnTariffHandsetMatrix = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmbTariffSearch = New System.Windows.Forms.ComboBox()
        Me.btnTariffBrowse = New System.Windows.Forms.Button()
        Me.pnlScan = New System.Windows.Forms.Panel()
        Me.pnlScanProduct = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSacnProductCode = New System.Windows.Forms.TextBox()
        Me.pnlScanSerialNo = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtScanSerial = New System.Windows.Forms.TextBox()
        Me.pnlAddInsurance = New System.Windows.Forms.Panel()
        Me.cmbPhoneSearch = New System.Windows.Forms.ComboBox()
        Me.btnPhoneBrowse = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.pnlSIM = New System.Windows.Forms.Panel()
        Me.cmbSimSwapDelay = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbSIM = New System.Windows.Forms.ComboBox()
        Me.lblSimSwapDelay = New System.Windows.Forms.Label()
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
        Me.pnlConnectionDate = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.dtpConnectionDate = New System.Windows.Forms.DateTimePicker()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.pnlConnectionNRenewalDate = New System.Windows.Forms.Panel()
        Me.pnlRenewalDate = New System.Windows.Forms.Panel()
        Me.dtpConnectionRenewalDate = New System.Windows.Forms.DateTimePicker()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.pnlBillingDate = New System.Windows.Forms.Panel()
        Me.DtpBillingDate = New System.Windows.Forms.DateTimePicker()
        Me.Label28 = New System.Windows.Forms.Label()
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
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnValidatePDetails = New System.Windows.Forms.Button()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.lblLines = New System.Windows.Forms.Label()
        Me.lblNumberOfLines = New System.Windows.Forms.Label()
        Me.pnlCheckBox = New System.Windows.Forms.Panel()
        Me.chkRegisterConAuto = New System.Windows.Forms.CheckBox()
        Me.pnlRegisterConAuto = New System.Windows.Forms.Panel()
        Me.chkOverrideHTRestrictions = New System.Windows.Forms.CheckBox()
        Me.lblPreviousNetwork = New System.Windows.Forms.Label()
        Me.lblDPreviousNetwork = New System.Windows.Forms.Label()
        Me.tpgBoltons = New System.Windows.Forms.TabPage()
        Me.pnlBoltOns = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GrpFilterNew = New System.Windows.Forms.GroupBox()
        Me.rbAvailableBoltOns = New System.Windows.Forms.RadioButton()
        Me.rbIncludedBoltOns = New System.Windows.Forms.RadioButton()
        Me.rbAllBoltOns = New System.Windows.Forms.RadioButton()
        Me.rbMigratedBoltOns = New System.Windows.Forms.RadioButton()
        Me.rbDeletedBoltOns = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.dgvServices = New System.Windows.Forms.DataGridView()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbtAll = New System.Windows.Forms.RadioButton()
        Me.rbtFeatures = New System.Windows.Forms.RadioButton()
        Me.rbtServices = New System.Windows.Forms.RadioButton()
        Me.rbtFreeBoosters = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkServices = New System.Windows.Forms.CheckedListBox()
        Me.chkTariffOptions = New System.Windows.Forms.CheckedListBox()
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.ToolTip2 = New Calritro.View.Common.ToolTip()
        Me.pnlFotter.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tcConectionWizard.SuspendLayout()
        Me.tpgCustomer.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.pnlCustomerSearch.SuspendLayout()
        Me.pnlCustomerView.SuspendLayout()
        Me.pnlEditSearch.SuspendLayout()
        Me.tpgProofs.SuspendLayout()
        Me.flpProofs.SuspendLayout()
        Me.pnlProofsLeft.SuspendLayout()
        Me.gbProofs.SuspendLayout()
        Me.flpProofLeft.SuspendLayout()
        Me.pnlCheckProofsForValidity.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.pnlProofSearch.SuspendLayout()
        Me.pnlproof.SuspendLayout()
        Me.pnlProofGrid.SuspendLayout()
        CType(Me.dgvProof, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlProofsRight.SuspendLayout()
        Me.gbProofsRight.SuspendLayout()
        CType(Me.dgvProofField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picProofPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgCreditCheck.SuspendLayout()
        Me.flpCreditCheck.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.pnlExistingCustomerToNetwork.SuspendLayout()
        Me.pnlExistingMobile.SuspendLayout()
        Me.pnlUpgradeType.SuspendLayout()
        Me.pnlZShar.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.pnlNumberOfConnectionRequiredForNew.SuspendLayout()
        Me.pnlPaymentMethod.SuspendLayout()
        Me.pnlOwnsCreditCard.SuspendLayout()
        Me.pnlProductInformation.SuspendLayout()
        Me.pnlValidatePortRequest.SuspendLayout()
        Me.pnlExistingPhoneNumberForUpgrade.SuspendLayout()
        Me.pnlNewPhoneNo.SuspendLayout()
        Me.pnlMigratePhoneNumber.SuspendLayout()
        Me.pnlCreditCheck.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gbExistingAccountInfo.SuspendLayout()
        Me.pnlMultipleAddress.SuspendLayout()
        Me.gbMultipleAddress.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.tpgProduct.SuspendLayout()
        Me.flpProduct.SuspendLayout()
        Me.pnlSelect.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.flpSelectDeal.SuspendLayout()
        Me.pnlOffer.SuspendLayout()
        Me.pnlTariffNDevice.SuspendLayout()
        Me.pnlScan.SuspendLayout()
        Me.pnlScanProduct.SuspendLayout()
        Me.pnlScanSerialNo.SuspendLayout()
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
        Me.pnlConnectionDate.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.pnlConnectionNRenewalDate.SuspendLayout()
        Me.pnlRenewalDate.SuspendLayout()
        Me.pnlBillingDate.SuspendLayout()
        Me.tpgNumberPorting.SuspendLayout()
        Me.flpNumberPorting.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnlExistingPhoneNoForPort.SuspendLayout()
        Me.pnlEstimatedActivationDate.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.pnlCheckBox.SuspendLayout()
        Me.pnlRegisterConAuto.SuspendLayout()
        Me.tpgBoltons.SuspendLayout()
        Me.pnlBoltOns.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GrpFilterNew.SuspendLayout()
        CType(Me.dgvServices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        Me.ImageList1.Images.SetKeyName(11, "")
        Me.ImageList1.Images.SetKeyName(12, "")
        Me.ImageList1.Images.SetKeyName(13, "")
        Me.ImageList1.Images.SetKeyName(14, "")
        Me.ImageList1.Images.SetKeyName(15, "")
        Me.ImageList1.Images.SetKeyName(16, "")
        Me.ImageList1.Images.SetKeyName(17, "")
        Me.ImageList1.Images.SetKeyName(18, "")
        Me.ImageList1.Images.SetKeyName(19, "")
        Me.ImageList1.Images.SetKeyName(20, "")
        Me.ImageList1.Images.SetKeyName(21, "")
        Me.ImageList1.Images.SetKeyName(22, "")
        Me.ImageList1.Images.SetKeyName(23, "")
        Me.ImageList1.Images.SetKeyName(24, "")
        Me.ImageList1.Images.SetKeyName(25, "")
        Me.ImageList1.Images.SetKeyName(26, "folder_view.ico")
        Me.ImageList1.Images.SetKeyName(27, "row.ico")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        '
        'Timer1
        '
        Me.Timer1.Interval = 90000
        '
        'tmrCreditCheck
        '
        Me.tmrCreditCheck.Interval = 2000
        '
        'pnlFotter
        '
        Me.pnlFotter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFotter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlFotter.Controls.Add(Me.GroupBox2)
        Me.pnlFotter.Controls.Add(Me.btnNext)
        Me.pnlFotter.Controls.Add(Me.btnPrevious)
        Me.pnlFotter.Controls.Add(Me.btnCancel)
        Me.pnlFotter.Controls.Add(Me.btnOK)
        Me.pnlFotter.Controls.Add(Me.GroupBox6)
        Me.pnlFotter.Location = New System.Drawing.Point(5, 539)
        Me.pnlFotter.Name = "pnlFotter"
        Me.pnlFotter.Size = New System.Drawing.Size(733, 43)
        Me.pnlFotter.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblGP)
        Me.GroupBox2.Location = New System.Drawing.Point(141, 1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(61, 39)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'lblGP
        '
        Me.lblGP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblGP.Location = New System.Drawing.Point(6, 19)
        Me.lblGP.Name = "lblGP"
        Me.lblGP.Size = New System.Drawing.Size(113, 13)
        Me.lblGP.TabIndex = 0
        Me.lblGP.Text = "GP: 0"
        '
        'btnNext
        '
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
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
        Me.btnPrevious.BackgroundImage = CType(resources.GetObject("btnPrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnPrevious.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrevious.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevious.Image = WinResourceFile.arrow_left_blue
        Me.btnPrevious.Location = New System.Drawing.Point(10, 1)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(60, 40)
        Me.btnPrevious.TabIndex = 0
        Me.btnPrevious.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel
        Me.btnCancel.Location = New System.Drawing.Point(642, 1)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 40)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(557, 1)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 40)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Finish"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.lblDeposit)
        Me.GroupBox6.Controls.Add(Me.lblMRC)
        Me.GroupBox6.Controls.Add(Me.lblOnOffCost)
        Me.GroupBox6.Location = New System.Drawing.Point(208, 1)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(343, 39)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Tag = "Inc. VAT"
        Me.GroupBox6.Text = "Inc. VAT"
        '
        'Label29
        '
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label29.Location = New System.Drawing.Point(7, 19)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(36, 13)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "MRC :"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(92, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Deposit:"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(186, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "One off Cost:"
        '
        'lblDeposit
        '
        Me.lblDeposit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDeposit.Location = New System.Drawing.Point(137, 19)
        Me.lblDeposit.Name = "lblDeposit"
        Me.lblDeposit.Size = New System.Drawing.Size(43, 13)
        Me.lblDeposit.TabIndex = 2
        Me.lblDeposit.Text = "0"
        '
        'lblMRC
        '
        Me.lblMRC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMRC.Location = New System.Drawing.Point(43, 19)
        Me.lblMRC.Name = "lblMRC"
        Me.lblMRC.Size = New System.Drawing.Size(58, 13)
        Me.lblMRC.TabIndex = 2
        Me.lblMRC.Text = "0"
        '
        'lblOnOffCost
        '
        Me.lblOnOffCost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOnOffCost.Location = New System.Drawing.Point(263, 19)
        Me.lblOnOffCost.Name = "lblOnOffCost"
        Me.lblOnOffCost.Size = New System.Drawing.Size(74, 13)
        Me.lblOnOffCost.TabIndex = 0
        Me.lblOnOffCost.Text = "0"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.tcConectionWizard)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel2.Size = New System.Drawing.Size(743, 533)
        Me.Panel2.TabIndex = 1
        '
        'tcConectionWizard
        '
        Me.tcConectionWizard.Controls.Add(Me.tpgCustomer)
        Me.tcConectionWizard.Controls.Add(Me.tpgProofs)
        Me.tcConectionWizard.Controls.Add(Me.tpgCreditCheck)
        Me.tcConectionWizard.Controls.Add(Me.tpgProduct)
        Me.tcConectionWizard.Controls.Add(Me.tpgBoltons)
        Me.tcConectionWizard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcConectionWizard.Location = New System.Drawing.Point(5, 5)
        Me.tcConectionWizard.Name = "tcConectionWizard"
        Me.tcConectionWizard.Padding = New System.Drawing.Point(6, 6)
        Me.tcConectionWizard.SelectedIndex = 0
        Me.tcConectionWizard.Size = New System.Drawing.Size(733, 523)
        Me.tcConectionWizard.TabIndex = 0
        '
        'tpgCustomer
        '
        Me.tpgCustomer.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgCustomer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgCustomer.Controls.Add(Me.FlowLayoutPanel2)
        Me.tpgCustomer.Controls.Add(Me.pnlEditSearch)
        Me.tpgCustomer.Location = New System.Drawing.Point(4, 28)
        Me.tpgCustomer.Name = "tpgCustomer"
        Me.tpgCustomer.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgCustomer.Size = New System.Drawing.Size(725, 491)
        Me.tpgCustomer.TabIndex = 1
        Me.tpgCustomer.Text = "Customer"
        Me.tpgCustomer.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoScroll = True
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlCustomerSearch)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlCustomerView)
        Me.FlowLayoutPanel2.Controls.Add(Me.UcCustomerPanel2)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(719, 440)
        Me.FlowLayoutPanel2.TabIndex = 23
        '
        'pnlCustomerSearch
        '
        Me.pnlCustomerSearch.Controls.Add(Me.UcCustomerSearch1)
        Me.pnlCustomerSearch.Location = New System.Drawing.Point(3, 3)
        Me.pnlCustomerSearch.Name = "pnlCustomerSearch"
        Me.pnlCustomerSearch.Size = New System.Drawing.Size(697, 411)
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
        Me.pnlCustomerView.Controls.Add(Me.Panel1)
        Me.pnlCustomerView.Controls.Add(Me.wbCustomerVIew)
        Me.pnlCustomerView.Location = New System.Drawing.Point(3, 420)
        Me.pnlCustomerView.Name = "pnlCustomerView"
        Me.pnlCustomerView.Size = New System.Drawing.Size(702, 432)
        Me.pnlCustomerView.TabIndex = 23
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(47, 432)
        Me.Panel1.TabIndex = 1
        '
        'wbCustomerVIew
        '
        Me.wbCustomerVIew.Location = New System.Drawing.Point(43, 0)
        Me.wbCustomerVIew.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbCustomerVIew.Name = "wbCustomerVIew"
        Me.wbCustomerVIew.Size = New System.Drawing.Size(659, 429)
        Me.wbCustomerVIew.TabIndex = 0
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
        Me.UcCustomerPanel2.DOB = #6/2/2012#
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
        Me.UcCustomerPanel2.Network = Calritro.View.UserControls.ucCustomerPanel.eNetwork.EE
        Me.UcCustomerPanel2.NetworkReferenceNo = ""
        Me.UcCustomerPanel2.OwnsCreditCard = ""
        Me.UcCustomerPanel2.PhoneNo = ""
        Me.UcCustomerPanel2.PostCode = ""
        Me.UcCustomerPanel2.PostCodeVisible = False
        Me.UcCustomerPanel2.ResidentialStatus = "0"
        Me.UcCustomerPanel2.ShowExistingCustomertoTheNetwork = True
        Me.UcCustomerPanel2.ShowExistingMobileNumber = True
        Me.UcCustomerPanel2.ShowOwnsCreditCard = True
        Me.UcCustomerPanel2.Size = New System.Drawing.Size(694, 433)
        Me.UcCustomerPanel2.State = ""
        Me.UcCustomerPanel2.TabIndex = 1
        Me.UcCustomerPanel2.TimeWithAddressVisible = False
        Me.UcCustomerPanel2.Title = ""
        Me.UcCustomerPanel2.VisibleEEMarketingPreference = False
        Me.UcCustomerPanel2.YearsAtAddress = ""
        Me.UcCustomerPanel2.YearsBank = ""
        '
        'pnlEditSearch
        '
        Me.pnlEditSearch.Controls.Add(Me.btnTransactionHistory)
        Me.pnlEditSearch.Controls.Add(Me.btnSearchCustomer)
        Me.pnlEditSearch.Controls.Add(Me.btnEditCustomer)
        Me.pnlEditSearch.Controls.Add(Me.btnViewCustomer)
        Me.pnlEditSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlEditSearch.Location = New System.Drawing.Point(3, 449)
        Me.pnlEditSearch.Name = "pnlEditSearch"
        Me.pnlEditSearch.Size = New System.Drawing.Size(719, 39)
        Me.pnlEditSearch.TabIndex = 24
        '
        'btnTransactionHistory
        '
        Me.btnTransactionHistory.BackgroundImage = CType(resources.GetObject("btnTransactionHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnTransactionHistory.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnTransactionHistory.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnTransactionHistory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransactionHistory.Image = WinResourceFile.ss_m_icon_Debtor_Report
        Me.btnTransactionHistory.Location = New System.Drawing.Point(354, 3)
        Me.btnTransactionHistory.Name = "btnTransactionHistory"
        Me.btnTransactionHistory.Size = New System.Drawing.Size(88, 36)
        Me.btnTransactionHistory.TabIndex = 240
        Me.btnTransactionHistory.Text = "History"
        Me.btnTransactionHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSearchCustomer
        '
        Me.btnSearchCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchCustomer.BackgroundImage = CType(resources.GetObject("btnSearchCustomer.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchCustomer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearchCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchCustomer.Image = WinResourceFile.ss_sub_find
        Me.btnSearchCustomer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearchCustomer.Location = New System.Drawing.Point(633, 3)
        Me.btnSearchCustomer.Name = "btnSearchCustomer"
        Me.btnSearchCustomer.Size = New System.Drawing.Size(88, 36)
        Me.btnSearchCustomer.TabIndex = 8
        Me.btnSearchCustomer.Text = "Search"
        Me.btnSearchCustomer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnEditCustomer
        '
        Me.btnEditCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditCustomer.BackgroundImage = CType(resources.GetObject("btnEditCustomer.BackgroundImage"), System.Drawing.Image)
        Me.btnEditCustomer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEditCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditCustomer.Image = WinResourceFile.ss_sub_notes
        Me.btnEditCustomer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEditCustomer.Location = New System.Drawing.Point(540, 3)
        Me.btnEditCustomer.Name = "btnEditCustomer"
        Me.btnEditCustomer.Size = New System.Drawing.Size(88, 36)
        Me.btnEditCustomer.TabIndex = 7
        Me.btnEditCustomer.Text = "Edit"
        Me.btnEditCustomer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnViewCustomer
        '
        Me.btnViewCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewCustomer.BackgroundImage = CType(resources.GetObject("btnViewCustomer.BackgroundImage"), System.Drawing.Image)
        Me.btnViewCustomer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnViewCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewCustomer.Image = WinResourceFile.ss_main_corporate_customer
        Me.btnViewCustomer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnViewCustomer.Location = New System.Drawing.Point(447, 3)
        Me.btnViewCustomer.Name = "btnViewCustomer"
        Me.btnViewCustomer.Size = New System.Drawing.Size(88, 36)
        Me.btnViewCustomer.TabIndex = 6
        Me.btnViewCustomer.Text = "View"
        Me.btnViewCustomer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tpgProofs
        '
        Me.tpgProofs.BackColor = System.Drawing.Color.Transparent
        Me.tpgProofs.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgProofs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgProofs.Controls.Add(Me.flpProofs)
        Me.tpgProofs.Location = New System.Drawing.Point(4, 28)
        Me.tpgProofs.Name = "tpgProofs"
        Me.tpgProofs.Size = New System.Drawing.Size(725, 491)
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
        Me.flpProofs.Size = New System.Drawing.Size(725, 491)
        Me.flpProofs.TabIndex = 0
        '
        'pnlProofsLeft
        '
        Me.pnlProofsLeft.Controls.Add(Me.gbProofs)
        Me.pnlProofsLeft.Location = New System.Drawing.Point(3, 3)
        Me.pnlProofsLeft.Name = "pnlProofsLeft"
        Me.pnlProofsLeft.Size = New System.Drawing.Size(301, 480)
        Me.pnlProofsLeft.TabIndex = 0
        '
        'gbProofs
        '
        Me.gbProofs.BackColor = System.Drawing.Color.Transparent
        Me.gbProofs.Controls.Add(Me.flpProofLeft)
        Me.gbProofs.Location = New System.Drawing.Point(0, 0)
        Me.gbProofs.Name = "gbProofs"
        Me.gbProofs.Size = New System.Drawing.Size(301, 480)
        Me.gbProofs.TabIndex = 0
        Me.gbProofs.TabStop = False
        '
        'flpProofLeft
        '
        Me.flpProofLeft.Controls.Add(Me.pnlCheckProofsForValidity)
        Me.flpProofLeft.Controls.Add(Me.Panel8)
        Me.flpProofLeft.Controls.Add(Me.pnlProofSearch)
        Me.flpProofLeft.Controls.Add(Me.pnlproof)
        Me.flpProofLeft.Controls.Add(Me.Label12)
        Me.flpProofLeft.Location = New System.Drawing.Point(3, 12)
        Me.flpProofLeft.Name = "flpProofLeft"
        Me.flpProofLeft.Size = New System.Drawing.Size(296, 462)
        Me.flpProofLeft.TabIndex = 1
        '
        'pnlCheckProofsForValidity
        '
        Me.pnlCheckProofsForValidity.Controls.Add(Me.Label21)
        Me.pnlCheckProofsForValidity.Location = New System.Drawing.Point(3, 3)
        Me.pnlCheckProofsForValidity.Name = "pnlCheckProofsForValidity"
        Me.pnlCheckProofsForValidity.Size = New System.Drawing.Size(289, 19)
        Me.pnlCheckProofsForValidity.TabIndex = 3
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(0, 2)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(283, 12)
        Me.Label21.TabIndex = 0
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.lnkSrchPrevious)
        Me.Panel8.Controls.Add(Me.chkProofShowPrevious)
        Me.Panel8.Location = New System.Drawing.Point(3, 28)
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
        'pnlProofSearch
        '
        Me.pnlProofSearch.Controls.Add(Me.cmbProofCategoryFilter)
        Me.pnlProofSearch.Controls.Add(Me.Label80)
        Me.pnlProofSearch.Controls.Add(Me.Label81)
        Me.pnlProofSearch.Controls.Add(Me.btnProofFilter)
        Me.pnlProofSearch.Controls.Add(Me.txtProofNameFilter)
        Me.pnlProofSearch.Location = New System.Drawing.Point(3, 57)
        Me.pnlProofSearch.Name = "pnlProofSearch"
        Me.pnlProofSearch.Size = New System.Drawing.Size(290, 86)
        Me.pnlProofSearch.TabIndex = 1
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
        Me.cmbProofCategoryFilter.TabIndex = 3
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
        Me.btnProofFilter.BackgroundImage = CType(resources.GetObject("btnProofFilter.BackgroundImage"), System.Drawing.Image)
        Me.btnProofFilter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofFilter.Image = WinResourceFile.ss_sub_find
        Me.btnProofFilter.Location = New System.Drawing.Point(248, 54)
        Me.btnProofFilter.Name = "btnProofFilter"
        Me.btnProofFilter.Size = New System.Drawing.Size(41, 30)
        Me.btnProofFilter.TabIndex = 4
        '
        'txtProofNameFilter
        '
        Me.txtProofNameFilter.AcceptsTab = True
        Me.txtProofNameFilter.Location = New System.Drawing.Point(2, 17)
        Me.txtProofNameFilter.Name = "txtProofNameFilter"
        Me.txtProofNameFilter.Size = New System.Drawing.Size(240, 21)
        Me.txtProofNameFilter.TabIndex = 1
        '
        'pnlproof
        '
        Me.pnlproof.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlproof.BackColor = System.Drawing.Color.Transparent
        Me.pnlproof.Controls.Add(Me.btnProofSelect)
        Me.pnlproof.Controls.Add(Me.pnlProofGrid)
        Me.pnlproof.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlproof.Location = New System.Drawing.Point(3, 149)
        Me.pnlproof.Name = "pnlproof"
        Me.pnlproof.Size = New System.Drawing.Size(291, 273)
        Me.pnlproof.TabIndex = 2
        '
        'btnProofSelect
        '
        Me.btnProofSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProofSelect.BackgroundImage = CType(resources.GetObject("btnProofSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnProofSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnProofSelect.Location = New System.Drawing.Point(246, 3)
        Me.btnProofSelect.Name = "btnProofSelect"
        Me.btnProofSelect.Size = New System.Drawing.Size(41, 30)
        Me.btnProofSelect.TabIndex = 0
        Me.btnProofSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofSelect.UseVisualStyleBackColor = True
        '
        'pnlProofGrid
        '
        Me.pnlProofGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlProofGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlProofGrid.Controls.Add(Me.dgvProof)
        Me.pnlProofGrid.Location = New System.Drawing.Point(3, 3)
        Me.pnlProofGrid.Name = "pnlProofGrid"
        Me.pnlProofGrid.Size = New System.Drawing.Size(237, 267)
        Me.pnlProofGrid.TabIndex = 0
        '
        'dgvProof
        '
        Me.dgvProof.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProof.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProof.Location = New System.Drawing.Point(0, 0)
        Me.dgvProof.Name = "dgvProof"
        Me.dgvProof.Size = New System.Drawing.Size(237, 267)
        Me.dgvProof.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(3, 425)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(283, 27)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Warning: Credit card details should not be stored in the system."
        '
        'pnlProofsRight
        '
        Me.pnlProofsRight.Controls.Add(Me.gbProofsRight)
        Me.pnlProofsRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlProofsRight.Location = New System.Drawing.Point(310, 3)
        Me.pnlProofsRight.Name = "pnlProofsRight"
        Me.pnlProofsRight.Size = New System.Drawing.Size(412, 480)
        Me.pnlProofsRight.TabIndex = 1
        '
        'gbProofsRight
        '
        Me.gbProofsRight.Controls.Add(Me.dgvProofField)
        Me.gbProofsRight.Controls.Add(Me.dtpProofValidTill)
        Me.gbProofsRight.Controls.Add(Me.Label22)
        Me.gbProofsRight.Controls.Add(Me.Label7)
        Me.gbProofsRight.Controls.Add(Me.txtProofName)
        Me.gbProofsRight.Controls.Add(Me.Label10)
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
        Me.gbProofsRight.Size = New System.Drawing.Size(412, 480)
        Me.gbProofsRight.TabIndex = 0
        Me.gbProofsRight.TabStop = False
        '
        'dgvProofField
        '
        Me.dgvProofField.Location = New System.Drawing.Point(10, 55)
        Me.dgvProofField.Name = "dgvProofField"
        Me.dgvProofField.Size = New System.Drawing.Size(270, 149)
        Me.dgvProofField.TabIndex = 142
        '
        'dtpProofValidTill
        '
        Me.dtpProofValidTill.Checked = False
        Me.dtpProofValidTill.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpProofValidTill.Location = New System.Drawing.Point(91, 376)
        Me.dtpProofValidTill.Name = "dtpProofValidTill"
        Me.dtpProofValidTill.ShowCheckBox = True
        Me.dtpProofValidTill.Size = New System.Drawing.Size(106, 21)
        Me.dtpProofValidTill.TabIndex = 141
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 380)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(77, 13)
        Me.Label22.TabIndex = 140
        Me.Label22.Text = "Proof Valid Till:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 401)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 129
        Me.Label7.Text = "Notes:"
        '
        'txtProofName
        '
        Me.txtProofName.Location = New System.Drawing.Point(11, 417)
        Me.txtProofName.Multiline = True
        Me.txtProofName.Name = "txtProofName"
        Me.txtProofName.Size = New System.Drawing.Size(316, 55)
        Me.txtProofName.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(393, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 15)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "*"
        '
        'cmbProofCategory
        '
        Me.cmbProofCategory.BackColor = System.Drawing.Color.White
        Me.cmbProofCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProofCategory.DropDownWidth = 150
        Me.cmbProofCategory.Location = New System.Drawing.Point(222, 28)
        Me.cmbProofCategory.Name = "cmbProofCategory"
        Me.cmbProofCategory.Size = New System.Drawing.Size(169, 21)
        Me.cmbProofCategory.TabIndex = 3
        '
        'btnProofBrowse
        '
        Me.btnProofBrowse.BackgroundImage = CType(resources.GetObject("btnProofBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnProofBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnProofBrowse.Location = New System.Drawing.Point(329, 99)
        Me.btnProofBrowse.Name = "btnProofBrowse"
        Me.btnProofBrowse.Size = New System.Drawing.Size(80, 40)
        Me.btnProofBrowse.TabIndex = 7
        Me.btnProofBrowse.Text = "Browse"
        Me.btnProofBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofBrowse.UseVisualStyleBackColor = True
        '
        'btnProofViewFullSize
        '
        Me.btnProofViewFullSize.BackgroundImage = CType(resources.GetObject("btnProofViewFullSize.BackgroundImage"), System.Drawing.Image)
        Me.btnProofViewFullSize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofViewFullSize.Image = WinResourceFile.ss_sub_view_fullsize
        Me.btnProofViewFullSize.Location = New System.Drawing.Point(328, 143)
        Me.btnProofViewFullSize.Name = "btnProofViewFullSize"
        Me.btnProofViewFullSize.Size = New System.Drawing.Size(80, 40)
        Me.btnProofViewFullSize.TabIndex = 8
        Me.btnProofViewFullSize.Text = "View Full Size"
        Me.btnProofViewFullSize.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofViewFullSize.UseVisualStyleBackColor = True
        '
        'cmbProofType
        '
        Me.cmbProofType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProofType.DropDownWidth = 170
        Me.cmbProofType.Location = New System.Drawing.Point(11, 28)
        Me.cmbProofType.Name = "cmbProofType"
        Me.cmbProofType.Size = New System.Drawing.Size(169, 21)
        Me.cmbProofType.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Type:"
        '
        'btnProofSaveAdd
        '
        Me.btnProofSaveAdd.BackgroundImage = CType(resources.GetObject("btnProofSaveAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnProofSaveAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofSaveAdd.Image = WinResourceFile.ss_sub_save_add
        Me.btnProofSaveAdd.Location = New System.Drawing.Point(329, 187)
        Me.btnProofSaveAdd.Name = "btnProofSaveAdd"
        Me.btnProofSaveAdd.Size = New System.Drawing.Size(80, 40)
        Me.btnProofSaveAdd.TabIndex = 9
        Me.btnProofSaveAdd.Text = "Save / Add"
        Me.btnProofSaveAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofSaveAdd.UseVisualStyleBackColor = True
        '
        'picProofPreview
        '
        Me.picProofPreview.BackColor = System.Drawing.Color.Transparent
        Me.picProofPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProofPreview.Location = New System.Drawing.Point(11, 232)
        Me.picProofPreview.Name = "picProofPreview"
        Me.picProofPreview.Size = New System.Drawing.Size(314, 135)
        Me.picProofPreview.TabIndex = 131
        Me.picProofPreview.TabStop = False
        '
        'btnProofAcquire
        '
        Me.btnProofAcquire.BackgroundImage = CType(resources.GetObject("btnProofAcquire.BackgroundImage"), System.Drawing.Image)
        Me.btnProofAcquire.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProofAcquire.Image = WinResourceFile.ss_sub_acquire
        Me.btnProofAcquire.Location = New System.Drawing.Point(328, 55)
        Me.btnProofAcquire.Name = "btnProofAcquire"
        Me.btnProofAcquire.Size = New System.Drawing.Size(80, 40)
        Me.btnProofAcquire.TabIndex = 6
        Me.btnProofAcquire.Text = "Acquire"
        Me.btnProofAcquire.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProofAcquire.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(181, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 15)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "*"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Location = New System.Drawing.Point(219, 12)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(85, 13)
        Me.Label79.TabIndex = 139
        Me.Label79.Text = "Proof Category:"
        '
        'tpgCreditCheck
        '
        Me.tpgCreditCheck.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgCreditCheck.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgCreditCheck.Controls.Add(Me.flpCreditCheck)
        Me.tpgCreditCheck.Location = New System.Drawing.Point(4, 28)
        Me.tpgCreditCheck.Name = "tpgCreditCheck"
        Me.tpgCreditCheck.Size = New System.Drawing.Size(725, 491)
        Me.tpgCreditCheck.TabIndex = 2
        Me.tpgCreditCheck.Text = "Credit Check"
        Me.tpgCreditCheck.UseVisualStyleBackColor = True
        '
        'flpCreditCheck
        '
        Me.flpCreditCheck.BackColor = System.Drawing.Color.Transparent
        Me.flpCreditCheck.Controls.Add(Me.FlowLayoutPanel1)
        Me.flpCreditCheck.Controls.Add(Me.pnlMultipleAddress)
        Me.flpCreditCheck.Controls.Add(Me.Panel5)
        Me.flpCreditCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpCreditCheck.Location = New System.Drawing.Point(0, 0)
        Me.flpCreditCheck.Name = "flpCreditCheck"
        Me.flpCreditCheck.Size = New System.Drawing.Size(725, 491)
        Me.flpCreditCheck.TabIndex = 0
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlExistingPhoneNumberForUpgrade)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlMigratePhoneNumber)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlCreditCheck)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(719, 418)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.FlowLayoutPanel4)
        Me.Panel3.Controls.Add(Me.FlowLayoutPanel3)
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(712, 114)
        Me.Panel3.TabIndex = 0
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Controls.Add(Me.pnlExistingCustomerToNetwork)
        Me.FlowLayoutPanel4.Controls.Add(Me.pnlExistingMobile)
        Me.FlowLayoutPanel4.Controls.Add(Me.pnlUpgradeType)
        Me.FlowLayoutPanel4.Controls.Add(Me.pnlZShar)
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(424, 2)
        Me.FlowLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(285, 109)
        Me.FlowLayoutPanel4.TabIndex = 19
        '
        'pnlExistingCustomerToNetwork
        '
        Me.pnlExistingCustomerToNetwork.Controls.Add(Me.chkExistingCustomerf)
        Me.pnlExistingCustomerToNetwork.Location = New System.Drawing.Point(0, 0)
        Me.pnlExistingCustomerToNetwork.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlExistingCustomerToNetwork.Name = "pnlExistingCustomerToNetwork"
        Me.pnlExistingCustomerToNetwork.Size = New System.Drawing.Size(285, 26)
        Me.pnlExistingCustomerToNetwork.TabIndex = 0
        '
        'chkExistingCustomerf
        '
        Me.chkExistingCustomerf.AutoSize = True
        Me.chkExistingCustomerf.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkExistingCustomerf.Location = New System.Drawing.Point(8, 3)
        Me.chkExistingCustomerf.Name = "chkExistingCustomerf"
        Me.chkExistingCustomerf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExistingCustomerf.Size = New System.Drawing.Size(231, 17)
        Me.chkExistingCustomerf.TabIndex = 0
        Me.chkExistingCustomerf.Text = "Existing Customer to Network                     "
        Me.chkExistingCustomerf.UseVisualStyleBackColor = True
        '
        'pnlExistingMobile
        '
        Me.pnlExistingMobile.Controls.Add(Me.txtExistingPhonef)
        Me.pnlExistingMobile.Controls.Add(Me.lblExistingMobile)
        Me.pnlExistingMobile.Controls.Add(Me.lblExMobilef)
        Me.pnlExistingMobile.Location = New System.Drawing.Point(0, 26)
        Me.pnlExistingMobile.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlExistingMobile.Name = "pnlExistingMobile"
        Me.pnlExistingMobile.Size = New System.Drawing.Size(285, 24)
        Me.pnlExistingMobile.TabIndex = 1
        '
        'txtExistingPhonef
        '
        Me.txtExistingPhonef.Location = New System.Drawing.Point(118, 1)
        Me.txtExistingPhonef.MaxLength = 15
        Me.txtExistingPhonef.Name = "txtExistingPhonef"
        Me.txtExistingPhonef.Size = New System.Drawing.Size(121, 21)
        Me.txtExistingPhonef.TabIndex = 0
        '
        'lblExistingMobile
        '
        Me.lblExistingMobile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExistingMobile.AutoSize = True
        Me.lblExistingMobile.Location = New System.Drawing.Point(9, 4)
        Me.lblExistingMobile.Name = "lblExistingMobile"
        Me.lblExistingMobile.Size = New System.Drawing.Size(81, 13)
        Me.lblExistingMobile.TabIndex = 14
        Me.lblExistingMobile.Text = "Existing Mobile:"
        '
        'lblExMobilef
        '
        Me.lblExMobilef.BackColor = System.Drawing.Color.Transparent
        Me.lblExMobilef.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExMobilef.ForeColor = System.Drawing.Color.Red
        Me.lblExMobilef.Location = New System.Drawing.Point(244, 3)
        Me.lblExMobilef.Name = "lblExMobilef"
        Me.lblExMobilef.Size = New System.Drawing.Size(16, 17)
        Me.lblExMobilef.TabIndex = 15
        Me.lblExMobilef.Text = "*"
        Me.lblExMobilef.Visible = False
        '
        'pnlUpgradeType
        '
        Me.pnlUpgradeType.Controls.Add(Me.lblMandUpgradeType)
        Me.pnlUpgradeType.Controls.Add(Me.cmbUpgradeType)
        Me.pnlUpgradeType.Controls.Add(Me.lblUpgradeType)
        Me.pnlUpgradeType.Location = New System.Drawing.Point(0, 50)
        Me.pnlUpgradeType.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlUpgradeType.Name = "pnlUpgradeType"
        Me.pnlUpgradeType.Size = New System.Drawing.Size(285, 29)
        Me.pnlUpgradeType.TabIndex = 2
        '
        'lblMandUpgradeType
        '
        Me.lblMandUpgradeType.BackColor = System.Drawing.Color.Transparent
        Me.lblMandUpgradeType.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMandUpgradeType.ForeColor = System.Drawing.Color.Red
        Me.lblMandUpgradeType.Location = New System.Drawing.Point(244, 6)
        Me.lblMandUpgradeType.Name = "lblMandUpgradeType"
        Me.lblMandUpgradeType.Size = New System.Drawing.Size(16, 17)
        Me.lblMandUpgradeType.TabIndex = 16
        Me.lblMandUpgradeType.Text = "*"
        Me.lblMandUpgradeType.Visible = False
        '
        'cmbUpgradeType
        '
        Me.cmbUpgradeType.FormattingEnabled = True
        Me.cmbUpgradeType.Location = New System.Drawing.Point(118, 4)
        Me.cmbUpgradeType.Name = "cmbUpgradeType"
        Me.cmbUpgradeType.Size = New System.Drawing.Size(121, 21)
        Me.cmbUpgradeType.TabIndex = 0
        '
        'lblUpgradeType
        '
        Me.lblUpgradeType.AutoSize = True
        Me.lblUpgradeType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblUpgradeType.Location = New System.Drawing.Point(9, 7)
        Me.lblUpgradeType.Name = "lblUpgradeType"
        Me.lblUpgradeType.Size = New System.Drawing.Size(82, 13)
        Me.lblUpgradeType.TabIndex = 10
        Me.lblUpgradeType.Text = "Upgrade Type :"
        '
        'pnlZShar
        '
        Me.pnlZShar.Controls.Add(Me.chkSharer)
        Me.pnlZShar.Location = New System.Drawing.Point(0, 79)
        Me.pnlZShar.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlZShar.Name = "pnlZShar"
        Me.pnlZShar.Size = New System.Drawing.Size(285, 28)
        Me.pnlZShar.TabIndex = 3
        '
        'chkSharer
        '
        Me.chkSharer.AutoSize = True
        Me.chkSharer.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSharer.Location = New System.Drawing.Point(6, 3)
        Me.chkSharer.Name = "chkSharer"
        Me.chkSharer.Size = New System.Drawing.Size(234, 17)
        Me.chkSharer.TabIndex = 0
        Me.chkSharer.Text = "Get a sharer connection                               "
        Me.chkSharer.UseVisualStyleBackColor = True
        Me.chkSharer.Visible = False
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.pnlNumberOfConnectionRequiredForNew)
        Me.FlowLayoutPanel3.Controls.Add(Me.pnlPaymentMethod)
        Me.FlowLayoutPanel3.Controls.Add(Me.pnlOwnsCreditCard)
        Me.FlowLayoutPanel3.Controls.Add(Me.pnlProductInformation)
        Me.FlowLayoutPanel3.Controls.Add(Me.pnlValidatePortRequest)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(3, 0)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(343, 149)
        Me.FlowLayoutPanel3.TabIndex = 18
        '
        'pnlNumberOfConnectionRequiredForNew
        '
        Me.pnlNumberOfConnectionRequiredForNew.Controls.Add(Me.txtNumberOfConnectionsRequired)
        Me.pnlNumberOfConnectionRequiredForNew.Controls.Add(Me.Label84)
        Me.pnlNumberOfConnectionRequiredForNew.Location = New System.Drawing.Point(0, 0)
        Me.pnlNumberOfConnectionRequiredForNew.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlNumberOfConnectionRequiredForNew.Name = "pnlNumberOfConnectionRequiredForNew"
        Me.pnlNumberOfConnectionRequiredForNew.Size = New System.Drawing.Size(340, 27)
        Me.pnlNumberOfConnectionRequiredForNew.TabIndex = 0
        '
        'txtNumberOfConnectionsRequired
        '
        Me.txtNumberOfConnectionsRequired.Location = New System.Drawing.Point(178, 0)
        Me.txtNumberOfConnectionsRequired.Name = "txtNumberOfConnectionsRequired"
        Me.txtNumberOfConnectionsRequired.Size = New System.Drawing.Size(62, 21)
        Me.txtNumberOfConnectionsRequired.TabIndex = 0
        Me.txtNumberOfConnectionsRequired.Text = "1"
        Me.txtNumberOfConnectionsRequired.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(6, 3)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(164, 13)
        Me.Label84.TabIndex = 0
        Me.Label84.Text = "Number of connections required:"
        '
        'pnlPaymentMethod
        '
        Me.pnlPaymentMethod.BackColor = System.Drawing.Color.Transparent
        Me.pnlPaymentMethod.Controls.Add(Me.cmbPaymentBy)
        Me.pnlPaymentMethod.Controls.Add(Me.Label70)
        Me.pnlPaymentMethod.Location = New System.Drawing.Point(0, 27)
        Me.pnlPaymentMethod.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlPaymentMethod.Name = "pnlPaymentMethod"
        Me.pnlPaymentMethod.Size = New System.Drawing.Size(340, 25)
        Me.pnlPaymentMethod.TabIndex = 1
        '
        'cmbPaymentBy
        '
        Me.cmbPaymentBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaymentBy.FormattingEnabled = True
        Me.cmbPaymentBy.Items.AddRange(New Object() {"Direct Debit", "Invoice"})
        Me.cmbPaymentBy.Location = New System.Drawing.Point(119, 2)
        Me.cmbPaymentBy.Name = "cmbPaymentBy"
        Me.cmbPaymentBy.Size = New System.Drawing.Size(121, 21)
        Me.cmbPaymentBy.TabIndex = 0
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(6, 5)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(94, 16)
        Me.Label70.TabIndex = 0
        Me.Label70.Text = "Payment By :"
        '
        'pnlOwnsCreditCard
        '
        Me.pnlOwnsCreditCard.Controls.Add(Me.Label92f)
        Me.pnlOwnsCreditCard.Controls.Add(Me.Label19f)
        Me.pnlOwnsCreditCard.Controls.Add(Me.cmbOwnsCreditCardf)
        Me.pnlOwnsCreditCard.Location = New System.Drawing.Point(0, 52)
        Me.pnlOwnsCreditCard.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlOwnsCreditCard.Name = "pnlOwnsCreditCard"
        Me.pnlOwnsCreditCard.Size = New System.Drawing.Size(340, 29)
        Me.pnlOwnsCreditCard.TabIndex = 2
        '
        'Label92f
        '
        Me.Label92f.AutoSize = True
        Me.Label92f.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label92f.Location = New System.Drawing.Point(6, 7)
        Me.Label92f.Name = "Label92f"
        Me.Label92f.Size = New System.Drawing.Size(96, 13)
        Me.Label92f.TabIndex = 10
        Me.Label92f.Text = "Owns Credit Card:"
        '
        'Label19f
        '
        Me.Label19f.BackColor = System.Drawing.Color.Transparent
        Me.Label19f.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19f.ForeColor = System.Drawing.Color.Red
        Me.Label19f.Location = New System.Drawing.Point(246, 4)
        Me.Label19f.Name = "Label19f"
        Me.Label19f.Size = New System.Drawing.Size(16, 17)
        Me.Label19f.TabIndex = 12
        Me.Label19f.Text = "*"
        '
        'cmbOwnsCreditCardf
        '
        Me.cmbOwnsCreditCardf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOwnsCreditCardf.FormattingEnabled = True
        Me.cmbOwnsCreditCardf.Items.AddRange(New Object() {"<<Select>>", "Yes", "No"})
        Me.cmbOwnsCreditCardf.Location = New System.Drawing.Point(118, 3)
        Me.cmbOwnsCreditCardf.Name = "cmbOwnsCreditCardf"
        Me.cmbOwnsCreditCardf.Size = New System.Drawing.Size(122, 21)
        Me.cmbOwnsCreditCardf.TabIndex = 0
        '
        'pnlProductInformation
        '
        Me.pnlProductInformation.Controls.Add(Me.Label30)
        Me.pnlProductInformation.Controls.Add(Me.lblValProductInformation)
        Me.pnlProductInformation.Controls.Add(Me.cboProductInformation)
        Me.pnlProductInformation.Location = New System.Drawing.Point(0, 81)
        Me.pnlProductInformation.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlProductInformation.Name = "pnlProductInformation"
        Me.pnlProductInformation.Size = New System.Drawing.Size(340, 29)
        Me.pnlProductInformation.TabIndex = 2
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label30.Location = New System.Drawing.Point(6, 7)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(99, 13)
        Me.Label30.TabIndex = 10
        Me.Label30.Text = "Product Infomation"
        '
        'lblValProductInformation
        '
        Me.lblValProductInformation.BackColor = System.Drawing.Color.Transparent
        Me.lblValProductInformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValProductInformation.ForeColor = System.Drawing.Color.Red
        Me.lblValProductInformation.Location = New System.Drawing.Point(321, 6)
        Me.lblValProductInformation.Name = "lblValProductInformation"
        Me.lblValProductInformation.Size = New System.Drawing.Size(16, 17)
        Me.lblValProductInformation.TabIndex = 12
        Me.lblValProductInformation.Text = "*"
        '
        'cboProductInformation
        '
        Me.cboProductInformation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductInformation.FormattingEnabled = True
        Me.cboProductInformation.Items.AddRange(New Object() {"<<Select>>", "Yes", "No"})
        Me.cboProductInformation.Location = New System.Drawing.Point(118, 3)
        Me.cboProductInformation.Name = "cboProductInformation"
        Me.cboProductInformation.Size = New System.Drawing.Size(202, 21)
        Me.cboProductInformation.TabIndex = 0
        '
        'pnlValidatePortRequest
        '
        Me.pnlValidatePortRequest.Controls.Add(Me.txtNumberPortingStatus)
        Me.pnlValidatePortRequest.Controls.Add(Me.Label31)
        Me.pnlValidatePortRequest.Controls.Add(Me.btnValidatePortDetails)
        Me.pnlValidatePortRequest.Location = New System.Drawing.Point(3, 113)
        Me.pnlValidatePortRequest.Name = "pnlValidatePortRequest"
        Me.pnlValidatePortRequest.Size = New System.Drawing.Size(337, 33)
        Me.pnlValidatePortRequest.TabIndex = 3
        '
        'txtNumberPortingStatus
        '
        Me.txtNumberPortingStatus.Location = New System.Drawing.Point(115, 6)
        Me.txtNumberPortingStatus.Name = "txtNumberPortingStatus"
        Me.txtNumberPortingStatus.ReadOnly = True
        Me.txtNumberPortingStatus.Size = New System.Drawing.Size(122, 21)
        Me.txtNumberPortingStatus.TabIndex = 12
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label31.Location = New System.Drawing.Point(5, 10)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(74, 13)
        Me.Label31.TabIndex = 11
        Me.Label31.Text = "Porting status"
        '
        'btnValidatePortDetails
        '
        Me.btnValidatePortDetails.BackgroundImage = WinResourceFile.NumberPorting
        Me.btnValidatePortDetails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnValidatePortDetails.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnValidatePortDetails.Location = New System.Drawing.Point(239, 0)
        Me.btnValidatePortDetails.Name = "btnValidatePortDetails"
        Me.btnValidatePortDetails.Size = New System.Drawing.Size(31, 31)
        Me.btnValidatePortDetails.TabIndex = 0
        Me.btnValidatePortDetails.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnValidatePortDetails.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnValidatePortDetails.UseVisualStyleBackColor = True
        '
        'pnlExistingPhoneNumberForUpgrade
        '
        Me.pnlExistingPhoneNumberForUpgrade.Controls.Add(Me.lblValExistingPhone)
        Me.pnlExistingPhoneNumberForUpgrade.Controls.Add(Me.lblValNewPhone)
        Me.pnlExistingPhoneNumberForUpgrade.Controls.Add(Me.rbtExistingPhone)
        Me.pnlExistingPhoneNumberForUpgrade.Controls.Add(Me.rbtNewPhoneNo)
        Me.pnlExistingPhoneNumberForUpgrade.Controls.Add(Me.pnlNewPhoneNo)
        Me.pnlExistingPhoneNumberForUpgrade.Controls.Add(Me.cmbCalritroExistingPhoneNo)
        Me.pnlExistingPhoneNumberForUpgrade.Location = New System.Drawing.Point(3, 123)
        Me.pnlExistingPhoneNumberForUpgrade.Name = "pnlExistingPhoneNumberForUpgrade"
        Me.pnlExistingPhoneNumberForUpgrade.Size = New System.Drawing.Size(712, 51)
        Me.pnlExistingPhoneNumberForUpgrade.TabIndex = 1
        '
        'lblValExistingPhone
        '
        Me.lblValExistingPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblValExistingPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValExistingPhone.ForeColor = System.Drawing.Color.Red
        Me.lblValExistingPhone.Location = New System.Drawing.Point(391, 28)
        Me.lblValExistingPhone.Name = "lblValExistingPhone"
        Me.lblValExistingPhone.Size = New System.Drawing.Size(16, 17)
        Me.lblValExistingPhone.TabIndex = 18
        Me.lblValExistingPhone.Text = "*"
        Me.lblValExistingPhone.Visible = False
        '
        'lblValNewPhone
        '
        Me.lblValNewPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblValNewPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValNewPhone.ForeColor = System.Drawing.Color.Red
        Me.lblValNewPhone.Location = New System.Drawing.Point(391, 5)
        Me.lblValNewPhone.Name = "lblValNewPhone"
        Me.lblValNewPhone.Size = New System.Drawing.Size(16, 17)
        Me.lblValNewPhone.TabIndex = 18
        Me.lblValNewPhone.Text = "*"
        Me.lblValNewPhone.Visible = False
        '
        'rbtExistingPhone
        '
        Me.rbtExistingPhone.AutoSize = True
        Me.rbtExistingPhone.Location = New System.Drawing.Point(10, 28)
        Me.rbtExistingPhone.Name = "rbtExistingPhone"
        Me.rbtExistingPhone.Size = New System.Drawing.Size(111, 17)
        Me.rbtExistingPhone.TabIndex = 4
        Me.rbtExistingPhone.TabStop = True
        Me.rbtExistingPhone.Text = "Existing Phone No"
        Me.rbtExistingPhone.UseVisualStyleBackColor = True
        '
        'rbtNewPhoneNo
        '
        Me.rbtNewPhoneNo.AutoSize = True
        Me.rbtNewPhoneNo.Checked = True
        Me.rbtNewPhoneNo.Location = New System.Drawing.Point(10, 5)
        Me.rbtNewPhoneNo.Name = "rbtNewPhoneNo"
        Me.rbtNewPhoneNo.Size = New System.Drawing.Size(102, 17)
        Me.rbtNewPhoneNo.TabIndex = 3
        Me.rbtNewPhoneNo.TabStop = True
        Me.rbtNewPhoneNo.Text = "New Number to "
        Me.rbtNewPhoneNo.UseVisualStyleBackColor = True
        '
        'pnlNewPhoneNo
        '
        Me.pnlNewPhoneNo.Controls.Add(Me.txtNewPhoneNumber)
        Me.pnlNewPhoneNo.Location = New System.Drawing.Point(244, 3)
        Me.pnlNewPhoneNo.Name = "pnlNewPhoneNo"
        Me.pnlNewPhoneNo.Size = New System.Drawing.Size(141, 26)
        Me.pnlNewPhoneNo.TabIndex = 2
        '
        'txtNewPhoneNumber
        '
        Me.txtNewPhoneNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNewPhoneNumber.Location = New System.Drawing.Point(0, 0)
        Me.txtNewPhoneNumber.Name = "txtNewPhoneNumber"
        Me.txtNewPhoneNumber.Size = New System.Drawing.Size(141, 21)
        Me.txtNewPhoneNumber.TabIndex = 0
        '
        'cmbCalritroExistingPhoneNo
        '
        Me.cmbCalritroExistingPhoneNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCalritroExistingPhoneNo.DropDownWidth = 300
        Me.cmbCalritroExistingPhoneNo.FormattingEnabled = True
        Me.cmbCalritroExistingPhoneNo.Location = New System.Drawing.Point(121, 28)
        Me.cmbCalritroExistingPhoneNo.Name = "cmbCalritroExistingPhoneNo"
        Me.cmbCalritroExistingPhoneNo.Size = New System.Drawing.Size(264, 21)
        Me.cmbCalritroExistingPhoneNo.TabIndex = 3
        Me.cmbCalritroExistingPhoneNo.Visible = False
        '
        'pnlMigratePhoneNumber
        '
        Me.pnlMigratePhoneNumber.Controls.Add(Me.Label19)
        Me.pnlMigratePhoneNumber.Controls.Add(Me.Label20)
        Me.pnlMigratePhoneNumber.Controls.Add(Me.txtMigratePhoneNumber)
        Me.pnlMigratePhoneNumber.Location = New System.Drawing.Point(3, 180)
        Me.pnlMigratePhoneNumber.Name = "pnlMigratePhoneNumber"
        Me.pnlMigratePhoneNumber.Size = New System.Drawing.Size(712, 24)
        Me.pnlMigratePhoneNumber.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(665, 4)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(16, 17)
        Me.Label19.TabIndex = 17
        Me.Label19.Text = "*"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(432, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(78, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Migration CTN:"
        '
        'txtMigratePhoneNumber
        '
        Me.txtMigratePhoneNumber.Location = New System.Drawing.Point(542, 1)
        Me.txtMigratePhoneNumber.Name = "txtMigratePhoneNumber"
        Me.txtMigratePhoneNumber.Size = New System.Drawing.Size(121, 21)
        Me.txtMigratePhoneNumber.TabIndex = 1
        '
        'pnlCreditCheck
        '
        Me.pnlCreditCheck.BackColor = System.Drawing.Color.Transparent
        Me.pnlCreditCheck.Controls.Add(Me.GroupBox3)
        Me.pnlCreditCheck.Location = New System.Drawing.Point(3, 210)
        Me.pnlCreditCheck.Name = "pnlCreditCheck"
        Me.pnlCreditCheck.Size = New System.Drawing.Size(712, 227)
        Me.pnlCreditCheck.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.gbExistingAccountInfo)
        Me.GroupBox3.Controls.Add(Me.txtNotes)
        Me.GroupBox3.Controls.Add(Me.txtCreditCheckResult)
        Me.GroupBox3.Controls.Add(Me.txtMaxMRCNA)
        Me.GroupBox3.Controls.Add(Me.txtMaxMRC)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.lblCreditCheckValidityPeriodMessage)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.btnCreditCheck)
        Me.GroupBox3.Controls.Add(Me.cmbCreditStatus)
        Me.GroupBox3.Controls.Add(Me.Label54)
        Me.GroupBox3.Controls.Add(Me.txtCreditReference)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Location = New System.Drawing.Point(3, -4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(706, 210)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'gbExistingAccountInfo
        '
        Me.gbExistingAccountInfo.Controls.Add(Me.txtAccountInfo)
        Me.gbExistingAccountInfo.Controls.Add(Me.btnRecheck)
        Me.gbExistingAccountInfo.Location = New System.Drawing.Point(421, 1)
        Me.gbExistingAccountInfo.Name = "gbExistingAccountInfo"
        Me.gbExistingAccountInfo.Size = New System.Drawing.Size(285, 143)
        Me.gbExistingAccountInfo.TabIndex = 6
        Me.gbExistingAccountInfo.TabStop = False
        Me.gbExistingAccountInfo.Text = "Existing account info"
        Me.gbExistingAccountInfo.Visible = False
        '
        'txtAccountInfo
        '
        Me.txtAccountInfo.Location = New System.Drawing.Point(6, 62)
        Me.txtAccountInfo.Multiline = True
        Me.txtAccountInfo.Name = "txtAccountInfo"
        Me.txtAccountInfo.ReadOnly = True
        Me.txtAccountInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAccountInfo.Size = New System.Drawing.Size(273, 75)
        Me.txtAccountInfo.TabIndex = 1
        '
        'btnRecheck
        '
        Me.btnRecheck.BackgroundImage = CType(resources.GetObject("btnRecheck.BackgroundImage"), System.Drawing.Image)
        Me.btnRecheck.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRecheck.Image = WinResourceFile.creadit_check
        Me.btnRecheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRecheck.Location = New System.Drawing.Point(6, 15)
        Me.btnRecheck.Name = "btnRecheck"
        Me.btnRecheck.Size = New System.Drawing.Size(102, 40)
        Me.btnRecheck.TabIndex = 0
        Me.btnRecheck.Text = "Re-Check"
        Me.btnRecheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRecheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRecheck.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(118, 138)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ReadOnly = True
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(264, 43)
        Me.txtNotes.TabIndex = 5
        '
        'txtCreditCheckResult
        '
        Me.txtCreditCheckResult.BackColor = System.Drawing.SystemColors.Menu
        Me.txtCreditCheckResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCreditCheckResult.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditCheckResult.ForeColor = System.Drawing.Color.DarkGreen
        Me.txtCreditCheckResult.Location = New System.Drawing.Point(118, 16)
        Me.txtCreditCheckResult.Multiline = True
        Me.txtCreditCheckResult.Name = "txtCreditCheckResult"
        Me.txtCreditCheckResult.Size = New System.Drawing.Size(264, 36)
        Me.txtCreditCheckResult.TabIndex = 1
        '
        'txtMaxMRCNA
        '
        Me.txtMaxMRCNA.Enabled = False
        Me.txtMaxMRCNA.Location = New System.Drawing.Point(118, 111)
        Me.txtMaxMRCNA.Name = "txtMaxMRCNA"
        Me.txtMaxMRCNA.Size = New System.Drawing.Size(92, 21)
        Me.txtMaxMRCNA.TabIndex = 4
        Me.txtMaxMRCNA.Text = "N/A"
        '
        'txtMaxMRC
        '
        Me.txtMaxMRC.BackColor = System.Drawing.Color.White
        Me.txtMaxMRC.ForeColor = System.Drawing.Color.Red
        Me.txtMaxMRC.Location = New System.Drawing.Point(118, 111)
        Me.txtMaxMRC.Name = "txtMaxMRC"
        Me.txtMaxMRC.ReadOnly = True
        Me.txtMaxMRC.Size = New System.Drawing.Size(92, 21)
        Me.txtMaxMRC.TabIndex = 8
        Me.txtMaxMRC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(6, 114)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(112, 17)
        Me.Label23.TabIndex = 7
        Me.Label23.Text = "MAX MRC (Incl. VAT)"
        '
        'lblCreditCheckValidityPeriodMessage
        '
        Me.lblCreditCheckValidityPeriodMessage.Location = New System.Drawing.Point(8, 189)
        Me.lblCreditCheckValidityPeriodMessage.Name = "lblCreditCheckValidityPeriodMessage"
        Me.lblCreditCheckValidityPeriodMessage.Size = New System.Drawing.Size(690, 19)
        Me.lblCreditCheckValidityPeriodMessage.TabIndex = 5
        Me.lblCreditCheckValidityPeriodMessage.Text = "If not connected immediately, the credit result can be reused for up to 60 days fr" & _
            "om the date of credit check"
        Me.lblCreditCheckValidityPeriodMessage.Visible = False
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(6, 141)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(94, 17)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "Notes:"
        '
        'btnCreditCheck
        '
        Me.btnCreditCheck.BackgroundImage = CType(resources.GetObject("btnCreditCheck.BackgroundImage"), System.Drawing.Image)
        Me.btnCreditCheck.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCreditCheck.Image = WinResourceFile.creadit_check
        Me.btnCreditCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreditCheck.Location = New System.Drawing.Point(6, 16)
        Me.btnCreditCheck.Name = "btnCreditCheck"
        Me.btnCreditCheck.Size = New System.Drawing.Size(102, 40)
        Me.btnCreditCheck.TabIndex = 0
        Me.btnCreditCheck.Text = "Perform Credit Check"
        Me.btnCreditCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreditCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCreditCheck.UseVisualStyleBackColor = True
        '
        'cmbCreditStatus
        '
        Me.cmbCreditStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCreditStatus.Enabled = False
        Me.cmbCreditStatus.FormattingEnabled = True
        Me.cmbCreditStatus.Location = New System.Drawing.Point(118, 58)
        Me.cmbCreditStatus.Name = "cmbCreditStatus"
        Me.cmbCreditStatus.Size = New System.Drawing.Size(170, 21)
        Me.cmbCreditStatus.TabIndex = 2
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(6, 62)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(73, 13)
        Me.Label54.TabIndex = 1
        Me.Label54.Text = "Credit Result:"
        '
        'txtCreditReference
        '
        Me.txtCreditReference.Location = New System.Drawing.Point(118, 85)
        Me.txtCreditReference.Name = "txtCreditReference"
        Me.txtCreditReference.ReadOnly = True
        Me.txtCreditReference.Size = New System.Drawing.Size(264, 21)
        Me.txtCreditReference.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 88)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(94, 17)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Credit Reference:"
        '
        'pnlMultipleAddress
        '
        Me.pnlMultipleAddress.Controls.Add(Me.gbMultipleAddress)
        Me.pnlMultipleAddress.Location = New System.Drawing.Point(3, 427)
        Me.pnlMultipleAddress.Name = "pnlMultipleAddress"
        Me.pnlMultipleAddress.Size = New System.Drawing.Size(722, 64)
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
        Me.gbMultipleAddress.Size = New System.Drawing.Size(719, 56)
        Me.gbMultipleAddress.TabIndex = 0
        Me.gbMultipleAddress.TabStop = False
        Me.gbMultipleAddress.Text = "Address Selection "
        Me.gbMultipleAddress.Visible = False
        '
        'btnMultipleAddress
        '
        Me.btnMultipleAddress.BackColor = System.Drawing.Color.Transparent
        Me.btnMultipleAddress.BackgroundImage = CType(resources.GetObject("btnMultipleAddress.BackgroundImage"), System.Drawing.Image)
        Me.btnMultipleAddress.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMultipleAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMultipleAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMultipleAddress.Image = CType(resources.GetObject("btnMultipleAddress.Image"), System.Drawing.Image)
        Me.btnMultipleAddress.Location = New System.Drawing.Point(480, 19)
        Me.btnMultipleAddress.Name = "btnMultipleAddress"
        Me.btnMultipleAddress.Size = New System.Drawing.Size(25, 22)
        Me.btnMultipleAddress.TabIndex = 2
        Me.btnMultipleAddress.UseVisualStyleBackColor = False
        '
        'cmbMultipleAddress
        '
        Me.cmbMultipleAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMultipleAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMultipleAddress.FormattingEnabled = True
        Me.cmbMultipleAddress.Location = New System.Drawing.Point(121, 20)
        Me.cmbMultipleAddress.Name = "cmbMultipleAddress"
        Me.cmbMultipleAddress.Size = New System.Drawing.Size(353, 21)
        Me.cmbMultipleAddress.TabIndex = 1
        '
        'lblMultipleAddress
        '
        Me.lblMultipleAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMultipleAddress.Location = New System.Drawing.Point(9, 23)
        Me.lblMultipleAddress.Name = "lblMultipleAddress"
        Me.lblMultipleAddress.Size = New System.Drawing.Size(94, 17)
        Me.lblMultipleAddress.TabIndex = 0
        Me.lblMultipleAddress.Text = "Address:"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.pnlDepositRequiredFromNetwork)
        Me.Panel5.Location = New System.Drawing.Point(3, 497)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(719, 79)
        Me.Panel5.TabIndex = 3
        '
        'pnlDepositRequiredFromNetwork
        '
        Me.pnlDepositRequiredFromNetwork.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDepositRequiredFromNetwork.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlDepositRequiredFromNetwork.ForeColor = System.Drawing.Color.Blue
        Me.pnlDepositRequiredFromNetwork.Location = New System.Drawing.Point(0, 35)
        Me.pnlDepositRequiredFromNetwork.Name = "pnlDepositRequiredFromNetwork"
        Me.pnlDepositRequiredFromNetwork.Size = New System.Drawing.Size(719, 44)
        Me.pnlDepositRequiredFromNetwork.TabIndex = 0
        Me.pnlDepositRequiredFromNetwork.Text = resources.GetString("pnlDepositRequiredFromNetwork.Text")
        Me.pnlDepositRequiredFromNetwork.Visible = False
        '
        'tpgProduct
        '
        Me.tpgProduct.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgProduct.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgProduct.Controls.Add(Me.flpProduct)
        Me.tpgProduct.Location = New System.Drawing.Point(4, 28)
        Me.tpgProduct.Name = "tpgProduct"
        Me.tpgProduct.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgProduct.Size = New System.Drawing.Size(725, 491)
        Me.tpgProduct.TabIndex = 0
        Me.tpgProduct.Text = "Deal / Package"
        Me.tpgProduct.UseVisualStyleBackColor = True
        '
        'flpProduct
        '
        Me.flpProduct.BackColor = System.Drawing.Color.Transparent
        Me.flpProduct.Controls.Add(Me.pnlSelect)
        Me.flpProduct.Controls.Add(Me.pnlSmallTab)
        Me.flpProduct.Controls.Add(Me.Panel10)
        Me.flpProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpProduct.Location = New System.Drawing.Point(3, 3)
        Me.flpProduct.Name = "flpProduct"
        Me.flpProduct.Size = New System.Drawing.Size(719, 485)
        Me.flpProduct.TabIndex = 0
        '
        'pnlSelect
        '
        Me.pnlSelect.Controls.Add(Me.GroupBox1)
        Me.pnlSelect.Location = New System.Drawing.Point(3, 3)
        Me.pnlSelect.Name = "pnlSelect"
        Me.pnlSelect.Size = New System.Drawing.Size(716, 293)
        Me.pnlSelect.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.flpSelectDeal)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(716, 293)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Deal"
        '
        'flpSelectDeal
        '
        Me.flpSelectDeal.Controls.Add(Me.pnlOffer)
        Me.flpSelectDeal.Controls.Add(Me.pnlTariffNDevice)
        Me.flpSelectDeal.Controls.Add(Me.pnlScan)
        Me.flpSelectDeal.Controls.Add(Me.pnlAddInsurance)
        Me.flpSelectDeal.Controls.Add(Me.pnlSIM)
        Me.flpSelectDeal.Controls.Add(Me.pnlInsurance)
        Me.flpSelectDeal.Controls.Add(Me.pnlTrackableNumbers)
        Me.flpSelectDeal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSelectDeal.Location = New System.Drawing.Point(3, 17)
        Me.flpSelectDeal.Name = "flpSelectDeal"
        Me.flpSelectDeal.Size = New System.Drawing.Size(710, 273)
        Me.flpSelectDeal.TabIndex = 0
        '
        'pnlOffer
        '
        Me.pnlOffer.Controls.Add(Me.btnCheckOffers)
        Me.pnlOffer.Controls.Add(Me.txtOffer)
        Me.pnlOffer.Controls.Add(Me.Label5)
        Me.pnlOffer.Location = New System.Drawing.Point(3, 3)
        Me.pnlOffer.Name = "pnlOffer"
        Me.pnlOffer.Size = New System.Drawing.Size(705, 40)
        Me.pnlOffer.TabIndex = 1
        '
        'btnCheckOffers
        '
        Me.btnCheckOffers.BackgroundImage = CType(resources.GetObject("btnCheckOffers.BackgroundImage"), System.Drawing.Image)
        Me.btnCheckOffers.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnCheckOffers.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCheckOffers.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheckOffers.Image = WinResourceFile._24_view_list_and_allocate
        Me.btnCheckOffers.Location = New System.Drawing.Point(610, 2)
        Me.btnCheckOffers.Name = "btnCheckOffers"
        Me.btnCheckOffers.Size = New System.Drawing.Size(84, 38)
        Me.btnCheckOffers.TabIndex = 1
        Me.btnCheckOffers.Text = "Check Offers"
        Me.btnCheckOffers.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCheckOffers.UseVisualStyleBackColor = True
        '
        'txtOffer
        '
        Me.txtOffer.Location = New System.Drawing.Point(63, 8)
        Me.txtOffer.Name = "txtOffer"
        Me.txtOffer.ReadOnly = True
        Me.txtOffer.Size = New System.Drawing.Size(541, 21)
        Me.txtOffer.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Offer:"
        '
        'pnlTariffNDevice
        '
        Me.pnlTariffNDevice.Controls.Add(Me.btnTariffHandsetMatrix)
        Me.pnlTariffNDevice.Controls.Add(Me.Label27)
        Me.pnlTariffNDevice.Controls.Add(Me.cmbTariffSearch)
        Me.pnlTariffNDevice.Controls.Add(Me.btnTariffBrowse)
        Me.pnlTariffNDevice.Location = New System.Drawing.Point(3, 49)
        Me.pnlTariffNDevice.Name = "pnlTariffNDevice"
        Me.pnlTariffNDevice.Size = New System.Drawing.Size(705, 40)
        Me.pnlTariffNDevice.TabIndex = 2
        '
        'btnTariffHandsetMatrix
        '
        Me.btnTariffHandsetMatrix.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnTariffHandsetMatrix.BackgroundImage = CType(resources.GetObject("btnTariffHandsetMatrix.BackgroundImage"), System.Drawing.Image)
        Me.btnTariffHandsetMatrix.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnTariffHandsetMatrix.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnTariffHandsetMatrix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTariffHandsetMatrix.Image = WinResourceFile.row
        Me.btnTariffHandsetMatrix.Location = New System.Drawing.Point(663, 2)
        Me.btnTariffHandsetMatrix.Name = "btnTariffHandsetMatrix"
        Me.btnTariffHandsetMatrix.Size = New System.Drawing.Size(32, 38)
        Me.btnTariffHandsetMatrix.TabIndex = 3
        Me.btnTariffHandsetMatrix.Text = "Tariff/ Handset Matrix"
        Me.btnTariffHandsetMatrix.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTariffHandsetMatrix.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 14)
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
        Me.cmbTariffSearch.Location = New System.Drawing.Point(63, 10)
        Me.cmbTariffSearch.Name = "cmbTariffSearch"
        Me.cmbTariffSearch.Size = New System.Drawing.Size(541, 21)
        Me.cmbTariffSearch.TabIndex = 0
        '
        'btnTariffBrowse
        '
        Me.btnTariffBrowse.BackgroundImage = CType(resources.GetObject("btnTariffBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnTariffBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTariffBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTariffBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnTariffBrowse.Location = New System.Drawing.Point(610, 6)
        Me.btnTariffBrowse.Name = "btnTariffBrowse"
        Me.btnTariffBrowse.Size = New System.Drawing.Size(44, 27)
        Me.btnTariffBrowse.TabIndex = 1
        Me.btnTariffBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlScan
        '
        Me.pnlScan.Controls.Add(Me.pnlScanProduct)
        Me.pnlScan.Controls.Add(Me.pnlScanSerialNo)
        Me.pnlScan.Location = New System.Drawing.Point(3, 95)
        Me.pnlScan.Name = "pnlScan"
        Me.pnlScan.Size = New System.Drawing.Size(707, 43)
        Me.pnlScan.TabIndex = 7
        '
        'pnlScanProduct
        '
        Me.pnlScanProduct.Controls.Add(Me.Label1)
        Me.pnlScanProduct.Controls.Add(Me.txtSacnProductCode)
        Me.pnlScanProduct.Location = New System.Drawing.Point(348, 2)
        Me.pnlScanProduct.Name = "pnlScanProduct"
        Me.pnlScanProduct.Size = New System.Drawing.Size(358, 39)
        Me.pnlScanProduct.TabIndex = 0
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
        'pnlAddInsurance
        '
        Me.pnlAddInsurance.Controls.Add(Me.cmbPhoneSearch)
        Me.pnlAddInsurance.Controls.Add(Me.btnPhoneBrowse)
        Me.pnlAddInsurance.Controls.Add(Me.Label26)
        Me.pnlAddInsurance.Location = New System.Drawing.Point(3, 144)
        Me.pnlAddInsurance.Name = "pnlAddInsurance"
        Me.pnlAddInsurance.Size = New System.Drawing.Size(706, 29)
        Me.pnlAddInsurance.TabIndex = 8
        '
        'cmbPhoneSearch
        '
        Me.cmbPhoneSearch.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPhoneSearch.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPhoneSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPhoneSearch.FormattingEnabled = True
        Me.cmbPhoneSearch.Location = New System.Drawing.Point(63, 4)
        Me.cmbPhoneSearch.Name = "cmbPhoneSearch"
        Me.cmbPhoneSearch.Size = New System.Drawing.Size(541, 21)
        Me.cmbPhoneSearch.TabIndex = 0
        '
        'btnPhoneBrowse
        '
        Me.btnPhoneBrowse.BackgroundImage = CType(resources.GetObject("btnPhoneBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnPhoneBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPhoneBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPhoneBrowse.Image = WinResourceFile.ss_sub_browse
        Me.btnPhoneBrowse.Location = New System.Drawing.Point(610, 0)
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
        Me.pnlSIM.Controls.Add(Me.cmbSimSwapDelay)
        Me.pnlSIM.Controls.Add(Me.Label3)
        Me.pnlSIM.Controls.Add(Me.cmbSIM)
        Me.pnlSIM.Controls.Add(Me.lblSimSwapDelay)
        Me.pnlSIM.Location = New System.Drawing.Point(3, 179)
        Me.pnlSIM.Name = "pnlSIM"
        Me.pnlSIM.Size = New System.Drawing.Size(705, 25)
        Me.pnlSIM.TabIndex = 9
        '
        'cmbSimSwapDelay
        '
        Me.cmbSimSwapDelay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSimSwapDelay.FormattingEnabled = True
        Me.cmbSimSwapDelay.Items.AddRange(New Object() {"No", "Yes"})
        Me.cmbSimSwapDelay.Location = New System.Drawing.Point(621, 2)
        Me.cmbSimSwapDelay.Name = "cmbSimSwapDelay"
        Me.cmbSimSwapDelay.Size = New System.Drawing.Size(74, 21)
        Me.cmbSimSwapDelay.TabIndex = 2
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
        Me.cmbSIM.Size = New System.Drawing.Size(465, 21)
        Me.cmbSIM.TabIndex = 0
        '
        'lblSimSwapDelay
        '
        Me.lblSimSwapDelay.AutoSize = True
        Me.lblSimSwapDelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSimSwapDelay.Location = New System.Drawing.Point(530, 6)
        Me.lblSimSwapDelay.Name = "lblSimSwapDelay"
        Me.lblSimSwapDelay.Size = New System.Drawing.Size(93, 13)
        Me.lblSimSwapDelay.TabIndex = 1
        Me.lblSimSwapDelay.Text = " Delay Sim Swap :"
        '
        'pnlInsurance
        '
        Me.pnlInsurance.Controls.Add(Me.btnViewInsurance)
        Me.pnlInsurance.Controls.Add(Me.cmbInsurance)
        Me.pnlInsurance.Controls.Add(Me.Label11)
        Me.pnlInsurance.Location = New System.Drawing.Point(3, 210)
        Me.pnlInsurance.Name = "pnlInsurance"
        Me.pnlInsurance.Size = New System.Drawing.Size(705, 29)
        Me.pnlInsurance.TabIndex = 10
        '
        'btnViewInsurance
        '
        Me.btnViewInsurance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewInsurance.BackgroundImage = CType(resources.GetObject("btnViewInsurance.BackgroundImage"), System.Drawing.Image)
        Me.btnViewInsurance.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnViewInsurance.Image = WinResourceFile.ss_sub_preview
        Me.btnViewInsurance.Location = New System.Drawing.Point(610, 1)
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
        Me.cmbInsurance.Size = New System.Drawing.Size(541, 21)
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
        Me.pnlTrackableNumbers.Location = New System.Drawing.Point(3, 245)
        Me.pnlTrackableNumbers.Name = "pnlTrackableNumbers"
        Me.pnlTrackableNumbers.Size = New System.Drawing.Size(706, 29)
        Me.pnlTrackableNumbers.TabIndex = 11
        '
        'btnClearSIM
        '
        Me.btnClearSIM.BackgroundImage = CType(resources.GetObject("btnClearSIM.BackgroundImage"), System.Drawing.Image)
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
        Me.btnClearDevice.BackgroundImage = CType(resources.GetObject("btnClearDevice.BackgroundImage"), System.Drawing.Image)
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
        Me.pnlSmallTab.Location = New System.Drawing.Point(3, 302)
        Me.pnlSmallTab.Name = "pnlSmallTab"
        Me.pnlSmallTab.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlSmallTab.Size = New System.Drawing.Size(714, 158)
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
        Me.tcFotter.Size = New System.Drawing.Size(710, 154)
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
        Me.tpgConDetails.Size = New System.Drawing.Size(702, 128)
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
        Me.flpConDtls.Size = New System.Drawing.Size(696, 122)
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
        Me.Label83.Visible = False
        '
        'txtRePhoneNo
        '
        Me.txtRePhoneNo.Enabled = False
        Me.txtRePhoneNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRePhoneNo.Location = New System.Drawing.Point(157, 4)
        Me.txtRePhoneNo.Name = "txtRePhoneNo"
        Me.txtRePhoneNo.ShortcutsEnabled = False
        Me.txtRePhoneNo.Size = New System.Drawing.Size(182, 20)
        Me.txtRePhoneNo.TabIndex = 0
        Me.txtRePhoneNo.Visible = False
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
        Me.txtPhoneNo.Enabled = False
        Me.txtPhoneNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNo.Location = New System.Drawing.Point(130, 4)
        Me.txtPhoneNo.MaxLength = 11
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
        Me.txtAgreementReferenceNo.ReadOnly = True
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
        Me.pnlUserNamenBillingDate.Controls.Add(Me.pnlConnectionDate)
        Me.pnlUserNamenBillingDate.Controls.Add(Me.Panel9)
        Me.pnlUserNamenBillingDate.Location = New System.Drawing.Point(3, 66)
        Me.pnlUserNamenBillingDate.Name = "pnlUserNamenBillingDate"
        Me.pnlUserNamenBillingDate.Size = New System.Drawing.Size(693, 24)
        Me.pnlUserNamenBillingDate.TabIndex = 2
        '
        'pnlConnectionDate
        '
        Me.pnlConnectionDate.Controls.Add(Me.Label15)
        Me.pnlConnectionDate.Controls.Add(Me.dtpConnectionDate)
        Me.pnlConnectionDate.Location = New System.Drawing.Point(349, 0)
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
        Me.dtpConnectionDate.Enabled = False
        Me.dtpConnectionDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpConnectionDate.Location = New System.Drawing.Point(158, 1)
        Me.dtpConnectionDate.Name = "dtpConnectionDate"
        Me.dtpConnectionDate.Size = New System.Drawing.Size(108, 21)
        Me.dtpConnectionDate.TabIndex = 0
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
        'pnlConnectionNRenewalDate
        '
        Me.pnlConnectionNRenewalDate.Controls.Add(Me.pnlRenewalDate)
        Me.pnlConnectionNRenewalDate.Controls.Add(Me.pnlBillingDate)
        Me.pnlConnectionNRenewalDate.Location = New System.Drawing.Point(3, 96)
        Me.pnlConnectionNRenewalDate.Name = "pnlConnectionNRenewalDate"
        Me.pnlConnectionNRenewalDate.Size = New System.Drawing.Size(694, 25)
        Me.pnlConnectionNRenewalDate.TabIndex = 3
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
        Me.Label45.Size = New System.Drawing.Size(100, 13)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "Contract End Date:"
        '
        'pnlBillingDate
        '
        Me.pnlBillingDate.Controls.Add(Me.DtpBillingDate)
        Me.pnlBillingDate.Controls.Add(Me.Label28)
        Me.pnlBillingDate.Location = New System.Drawing.Point(2, 0)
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
        'tpgNumberPorting
        '
        Me.tpgNumberPorting.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgNumberPorting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgNumberPorting.Controls.Add(Me.flpNumberPorting)
        Me.tpgNumberPorting.Location = New System.Drawing.Point(4, 22)
        Me.tpgNumberPorting.Name = "tpgNumberPorting"
        Me.tpgNumberPorting.Size = New System.Drawing.Size(702, 128)
        Me.tpgNumberPorting.TabIndex = 2
        Me.tpgNumberPorting.Text = "Number Porting"
        Me.tpgNumberPorting.UseVisualStyleBackColor = True
        '
        'flpNumberPorting
        '
        Me.flpNumberPorting.Controls.Add(Me.Panel6)
        Me.flpNumberPorting.Controls.Add(Me.Panel7)
        Me.flpNumberPorting.Controls.Add(Me.Panel4)
        Me.flpNumberPorting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpNumberPorting.Location = New System.Drawing.Point(0, 0)
        Me.flpNumberPorting.Name = "flpNumberPorting"
        Me.flpNumberPorting.Size = New System.Drawing.Size(702, 128)
        Me.flpNumberPorting.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.pnlExistingPhoneNoForPort)
        Me.Panel6.Controls.Add(Me.pnlEstimatedActivationDate)
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(908, 26)
        Me.Panel6.TabIndex = 77
        '
        'pnlExistingPhoneNoForPort
        '
        Me.pnlExistingPhoneNoForPort.Controls.Add(Me.Label39)
        Me.pnlExistingPhoneNoForPort.Controls.Add(Me.txtExistingPortPhoneNo)
        Me.pnlExistingPhoneNoForPort.Location = New System.Drawing.Point(1, 0)
        Me.pnlExistingPhoneNoForPort.Name = "pnlExistingPhoneNoForPort"
        Me.pnlExistingPhoneNoForPort.Size = New System.Drawing.Size(362, 25)
        Me.pnlExistingPhoneNoForPort.TabIndex = 120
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
        Me.txtExistingPortPhoneNo.TabIndex = 73
        '
        'pnlEstimatedActivationDate
        '
        Me.pnlEstimatedActivationDate.Controls.Add(Me.dtpEstimatedActivationDate)
        Me.pnlEstimatedActivationDate.Controls.Add(Me.Label41)
        Me.pnlEstimatedActivationDate.Location = New System.Drawing.Point(369, 0)
        Me.pnlEstimatedActivationDate.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlEstimatedActivationDate.Name = "pnlEstimatedActivationDate"
        Me.pnlEstimatedActivationDate.Size = New System.Drawing.Size(330, 26)
        Me.pnlEstimatedActivationDate.TabIndex = 120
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
        Me.dtpEstimatedActivationDate.TabIndex = 74
        '
        'Label41
        '
        Me.Label41.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label41.Location = New System.Drawing.Point(5, 5)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(135, 13)
        Me.Label41.TabIndex = 76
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
        Me.Panel7.Controls.Add(Me.Label9)
        Me.Panel7.Controls.Add(Me.Label16)
        Me.Panel7.Location = New System.Drawing.Point(3, 32)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(697, 63)
        Me.Panel7.TabIndex = 78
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
        Me.dtpPACExpiryDate.TabIndex = 116
        '
        'cmdOtherNetworks
        '
        Me.cmdOtherNetworks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdOtherNetworks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOtherNetworks.FormattingEnabled = True
        Me.cmdOtherNetworks.Location = New System.Drawing.Point(168, 2)
        Me.cmdOtherNetworks.Name = "cmdOtherNetworks"
        Me.cmdOtherNetworks.Size = New System.Drawing.Size(182, 21)
        Me.cmdOtherNetworks.TabIndex = 113
        '
        'cmbTariffType
        '
        Me.cmbTariffType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTariffType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTariffType.FormattingEnabled = True
        Me.cmbTariffType.Location = New System.Drawing.Point(513, 2)
        Me.cmbTariffType.Name = "cmbTariffType"
        Me.cmbTariffType.Size = New System.Drawing.Size(182, 21)
        Me.cmbTariffType.TabIndex = 115
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(374, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 13)
        Me.Label6.TabIndex = 119
        Me.Label6.Text = "PAC Expiry Date:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(374, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 13)
        Me.Label14.TabIndex = 117
        Me.Label14.Text = "Existing Tariff Type:"
        '
        'txtPACNumber
        '
        Me.txtPACNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPACNumber.Location = New System.Drawing.Point(168, 33)
        Me.txtPACNumber.Name = "txtPACNumber"
        Me.txtPACNumber.Size = New System.Drawing.Size(182, 20)
        Me.txtPACNumber.TabIndex = 114
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 118
        Me.Label9.Text = "Network:"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 37)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 13)
        Me.Label16.TabIndex = 118
        Me.Label16.Text = "PAC Number:"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnValidatePDetails)
        Me.Panel4.Location = New System.Drawing.Point(0, 95)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(702, 33)
        Me.Panel4.TabIndex = 79
        '
        'btnValidatePDetails
        '
        Me.btnValidatePDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnValidatePDetails.BackgroundImage = CType(resources.GetObject("btnValidatePDetails.BackgroundImage"), System.Drawing.Image)
        Me.btnValidatePDetails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnValidatePDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnValidatePDetails.Image = WinResourceFile.ss_sub_ok
        Me.btnValidatePDetails.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnValidatePDetails.Location = New System.Drawing.Point(620, 0)
        Me.btnValidatePDetails.Name = "btnValidatePDetails"
        Me.btnValidatePDetails.Size = New System.Drawing.Size(80, 31)
        Me.btnValidatePDetails.TabIndex = 4
        Me.btnValidatePDetails.Text = "Validate"
        Me.btnValidatePDetails.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.lblLines)
        Me.Panel10.Controls.Add(Me.lblNumberOfLines)
        Me.Panel10.Controls.Add(Me.pnlCheckBox)
        Me.Panel10.Controls.Add(Me.lblPreviousNetwork)
        Me.Panel10.Controls.Add(Me.lblDPreviousNetwork)
        Me.Panel10.Location = New System.Drawing.Point(3, 466)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(677, 15)
        Me.Panel10.TabIndex = 3
        '
        'lblLines
        '
        Me.lblLines.AutoSize = True
        Me.lblLines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLines.Location = New System.Drawing.Point(490, 1)
        Me.lblLines.Name = "lblLines"
        Me.lblLines.Size = New System.Drawing.Size(0, 13)
        Me.lblLines.TabIndex = 0
        '
        'lblNumberOfLines
        '
        Me.lblNumberOfLines.AutoSize = True
        Me.lblNumberOfLines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberOfLines.Location = New System.Drawing.Point(363, 1)
        Me.lblNumberOfLines.Name = "lblNumberOfLines"
        Me.lblNumberOfLines.Size = New System.Drawing.Size(129, 13)
        Me.lblNumberOfLines.TabIndex = 0
        Me.lblNumberOfLines.Text = "Number of Eligible Lines : "
        '
        'pnlCheckBox
        '
        Me.pnlCheckBox.Controls.Add(Me.chkRegisterConAuto)
        Me.pnlCheckBox.Controls.Add(Me.pnlRegisterConAuto)
        Me.pnlCheckBox.Location = New System.Drawing.Point(672, 1)
        Me.pnlCheckBox.Name = "pnlCheckBox"
        Me.pnlCheckBox.Size = New System.Drawing.Size(25, 25)
        Me.pnlCheckBox.TabIndex = 2
        '
        'chkRegisterConAuto
        '
        Me.chkRegisterConAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRegisterConAuto.Location = New System.Drawing.Point(459, -1)
        Me.chkRegisterConAuto.Name = "chkRegisterConAuto"
        Me.chkRegisterConAuto.Size = New System.Drawing.Size(187, 18)
        Me.chkRegisterConAuto.TabIndex = 0
        Me.chkRegisterConAuto.Text = "Register Connection Automatically"
        Me.chkRegisterConAuto.UseVisualStyleBackColor = True
        Me.chkRegisterConAuto.Visible = False
        '
        'pnlRegisterConAuto
        '
        Me.pnlRegisterConAuto.Controls.Add(Me.chkOverrideHTRestrictions)
        Me.pnlRegisterConAuto.Location = New System.Drawing.Point(1, 0)
        Me.pnlRegisterConAuto.Name = "pnlRegisterConAuto"
        Me.pnlRegisterConAuto.Size = New System.Drawing.Size(250, 15)
        Me.pnlRegisterConAuto.TabIndex = 0
        '
        'chkOverrideHTRestrictions
        '
        Me.chkOverrideHTRestrictions.AutoSize = True
        Me.chkOverrideHTRestrictions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOverrideHTRestrictions.Location = New System.Drawing.Point(3, 0)
        Me.chkOverrideHTRestrictions.Name = "chkOverrideHTRestrictions"
        Me.chkOverrideHTRestrictions.Size = New System.Drawing.Size(202, 17)
        Me.chkOverrideHTRestrictions.TabIndex = 0
        Me.chkOverrideHTRestrictions.Text = "Override Handset / Tariff Restrictions"
        Me.chkOverrideHTRestrictions.UseVisualStyleBackColor = True
        '
        'lblPreviousNetwork
        '
        Me.lblPreviousNetwork.AutoSize = True
        Me.lblPreviousNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreviousNetwork.Location = New System.Drawing.Point(115, 0)
        Me.lblPreviousNetwork.Name = "lblPreviousNetwork"
        Me.lblPreviousNetwork.Size = New System.Drawing.Size(0, 13)
        Me.lblPreviousNetwork.TabIndex = 0
        '
        'lblDPreviousNetwork
        '
        Me.lblDPreviousNetwork.AutoSize = True
        Me.lblDPreviousNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDPreviousNetwork.Location = New System.Drawing.Point(18, 0)
        Me.lblDPreviousNetwork.Name = "lblDPreviousNetwork"
        Me.lblDPreviousNetwork.Size = New System.Drawing.Size(97, 13)
        Me.lblDPreviousNetwork.TabIndex = 0
        Me.lblDPreviousNetwork.Text = "Previous Network: "
        '
        'tpgBoltons
        '
        Me.tpgBoltons.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpgBoltons.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpgBoltons.Controls.Add(Me.pnlBoltOns)
        Me.tpgBoltons.Location = New System.Drawing.Point(4, 28)
        Me.tpgBoltons.Name = "tpgBoltons"
        Me.tpgBoltons.Size = New System.Drawing.Size(725, 491)
        Me.tpgBoltons.TabIndex = 3
        Me.tpgBoltons.Text = "Bolt-ons"
        Me.tpgBoltons.UseVisualStyleBackColor = True
        '
        'pnlBoltOns
        '
        Me.pnlBoltOns.AutoSize = True
        Me.pnlBoltOns.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlBoltOns.BackColor = System.Drawing.Color.Transparent
        Me.pnlBoltOns.Controls.Add(Me.SplitContainer1)
        Me.pnlBoltOns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBoltOns.Location = New System.Drawing.Point(0, 0)
        Me.pnlBoltOns.Name = "pnlBoltOns"
        Me.pnlBoltOns.Size = New System.Drawing.Size(725, 491)
        Me.pnlBoltOns.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GrpFilterNew)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvServices)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox4)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox5)
        Me.SplitContainer1.Size = New System.Drawing.Size(722, 491)
        Me.SplitContainer1.SplitterDistance = 351
        Me.SplitContainer1.TabIndex = 239
        '
        'GrpFilterNew
        '
        Me.GrpFilterNew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpFilterNew.BackColor = System.Drawing.Color.Transparent
        Me.GrpFilterNew.Controls.Add(Me.rbAvailableBoltOns)
        Me.GrpFilterNew.Controls.Add(Me.rbIncludedBoltOns)
        Me.GrpFilterNew.Controls.Add(Me.rbAllBoltOns)
        Me.GrpFilterNew.Controls.Add(Me.rbMigratedBoltOns)
        Me.GrpFilterNew.Controls.Add(Me.rbDeletedBoltOns)
        Me.GrpFilterNew.Controls.Add(Me.RadioButton4)
        Me.GrpFilterNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GrpFilterNew.Location = New System.Drawing.Point(3, 3)
        Me.GrpFilterNew.Name = "GrpFilterNew"
        Me.GrpFilterNew.Size = New System.Drawing.Size(713, 39)
        Me.GrpFilterNew.TabIndex = 2
        Me.GrpFilterNew.TabStop = False
        Me.GrpFilterNew.Text = "Filter"
        '
        'rbAvailableBoltOns
        '
        Me.rbAvailableBoltOns.Location = New System.Drawing.Point(471, 12)
        Me.rbAvailableBoltOns.Name = "rbAvailableBoltOns"
        Me.rbAvailableBoltOns.Size = New System.Drawing.Size(107, 24)
        Me.rbAvailableBoltOns.TabIndex = 5
        Me.rbAvailableBoltOns.TabStop = True
        Me.rbAvailableBoltOns.Text = "Available"
        Me.rbAvailableBoltOns.UseVisualStyleBackColor = True
        '
        'rbIncludedBoltOns
        '
        Me.rbIncludedBoltOns.Location = New System.Drawing.Point(307, 12)
        Me.rbIncludedBoltOns.Name = "rbIncludedBoltOns"
        Me.rbIncludedBoltOns.Size = New System.Drawing.Size(170, 24)
        Me.rbIncludedBoltOns.TabIndex = 4
        Me.rbIncludedBoltOns.TabStop = True
        Me.rbIncludedBoltOns.Text = "Included"
        Me.rbIncludedBoltOns.UseVisualStyleBackColor = True
        '
        'rbAllBoltOns
        '
        Me.rbAllBoltOns.Location = New System.Drawing.Point(629, 12)
        Me.rbAllBoltOns.Name = "rbAllBoltOns"
        Me.rbAllBoltOns.Size = New System.Drawing.Size(49, 24)
        Me.rbAllBoltOns.TabIndex = 3
        Me.rbAllBoltOns.TabStop = True
        Me.rbAllBoltOns.Text = "All"
        Me.rbAllBoltOns.UseVisualStyleBackColor = True
        '
        'rbMigratedBoltOns
        '
        Me.rbMigratedBoltOns.Location = New System.Drawing.Point(151, 12)
        Me.rbMigratedBoltOns.Name = "rbMigratedBoltOns"
        Me.rbMigratedBoltOns.Size = New System.Drawing.Size(170, 24)
        Me.rbMigratedBoltOns.TabIndex = 2
        Me.rbMigratedBoltOns.TabStop = True
        Me.rbMigratedBoltOns.Text = "Migrated"
        Me.rbMigratedBoltOns.UseVisualStyleBackColor = True
        '
        'rbDeletedBoltOns
        '
        Me.rbDeletedBoltOns.Location = New System.Drawing.Point(10, 12)
        Me.rbDeletedBoltOns.Name = "rbDeletedBoltOns"
        Me.rbDeletedBoltOns.Size = New System.Drawing.Size(112, 24)
        Me.rbDeletedBoltOns.TabIndex = 1
        Me.rbDeletedBoltOns.TabStop = True
        Me.rbDeletedBoltOns.Text = "Deleted"
        Me.rbDeletedBoltOns.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(9, 12)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(154, 24)
        Me.RadioButton4.TabIndex = 0
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Free boosters"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'dgvServices
        '
        Me.dgvServices.AllowUserToAddRows = False
        Me.dgvServices.AllowUserToDeleteRows = False
        Me.dgvServices.AllowUserToResizeColumns = False
        Me.dgvServices.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvServices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvServices.Location = New System.Drawing.Point(12, 45)
        Me.dgvServices.MultiSelect = False
        Me.dgvServices.Name = "dgvServices"
        Me.dgvServices.RowHeadersWidth = 22
        Me.dgvServices.Size = New System.Drawing.Size(700, 303)
        Me.dgvServices.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.rbtAll)
        Me.GroupBox4.Controls.Add(Me.rbtFeatures)
        Me.GroupBox4.Controls.Add(Me.rbtServices)
        Me.GroupBox4.Controls.Add(Me.rbtFreeBoosters)
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox4.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(713, 39)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Filter"
        '
        'rbtAll
        '
        Me.rbtAll.Location = New System.Drawing.Point(666, 12)
        Me.rbtAll.Name = "rbtAll"
        Me.rbtAll.Size = New System.Drawing.Size(49, 24)
        Me.rbtAll.TabIndex = 3
        Me.rbtAll.TabStop = True
        Me.rbtAll.Text = "All"
        Me.rbtAll.UseVisualStyleBackColor = True
        '
        'rbtFeatures
        '
        Me.rbtFeatures.Location = New System.Drawing.Point(270, 9)
        Me.rbtFeatures.Name = "rbtFeatures"
        Me.rbtFeatures.Size = New System.Drawing.Size(170, 24)
        Me.rbtFeatures.TabIndex = 2
        Me.rbtFeatures.TabStop = True
        Me.rbtFeatures.Text = "Standard network features"
        Me.rbtFeatures.UseVisualStyleBackColor = True
        '
        'rbtServices
        '
        Me.rbtServices.Location = New System.Drawing.Point(6, 12)
        Me.rbtServices.Name = "rbtServices"
        Me.rbtServices.Size = New System.Drawing.Size(170, 24)
        Me.rbtServices.TabIndex = 1
        Me.rbtServices.TabStop = True
        Me.rbtServices.Text = "Services"
        Me.rbtServices.UseVisualStyleBackColor = True
        '
        'rbtFreeBoosters
        '
        Me.rbtFreeBoosters.Checked = True
        Me.rbtFreeBoosters.Location = New System.Drawing.Point(9, 12)
        Me.rbtFreeBoosters.Name = "rbtFreeBoosters"
        Me.rbtFreeBoosters.Size = New System.Drawing.Size(170, 24)
        Me.rbtFreeBoosters.TabIndex = 0
        Me.rbtFreeBoosters.TabStop = True
        Me.rbtFreeBoosters.Text = "Free boosters"
        Me.rbtFreeBoosters.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.chkServices)
        Me.GroupBox5.Controls.Add(Me.chkTariffOptions)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(712, 130)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Additional Services"
        '
        'chkServices
        '
        Me.chkServices.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.chkServices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.chkServices.CheckOnClick = True
        Me.chkServices.Location = New System.Drawing.Point(9, 20)
        Me.chkServices.Name = "chkServices"
        Me.chkServices.Size = New System.Drawing.Size(697, 98)
        Me.chkServices.TabIndex = 0
        '
        'chkTariffOptions
        '
        Me.chkTariffOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTariffOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.chkTariffOptions.CheckOnClick = True
        Me.chkTariffOptions.Location = New System.Drawing.Point(33, 39)
        Me.chkTariffOptions.Name = "chkTariffOptions"
        Me.chkTariffOptions.Size = New System.Drawing.Size(530, 68)
        Me.chkTariffOptions.TabIndex = 1
        Me.chkTariffOptions.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'frmSaleConnectionWizardEE
        '
        Me.ClientSize = New System.Drawing.Size(743, 587)
        Me.Controls.Add(Me.pnlFotter)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "frmSaleConnectionWizardEE"
        Me.pnlFotter.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.tcConectionWizard.ResumeLayout(False)
        Me.tpgCustomer.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.pnlCustomerSearch.ResumeLayout(False)
        Me.pnlCustomerView.ResumeLayout(False)
        Me.pnlEditSearch.ResumeLayout(False)
        Me.tpgProofs.ResumeLayout(False)
        Me.flpProofs.ResumeLayout(False)
        Me.pnlProofsLeft.ResumeLayout(False)
        Me.gbProofs.ResumeLayout(False)
        Me.flpProofLeft.ResumeLayout(False)
        Me.pnlCheckProofsForValidity.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.pnlProofSearch.ResumeLayout(False)
        Me.pnlProofSearch.PerformLayout()
        Me.pnlproof.ResumeLayout(False)
        Me.pnlProofGrid.ResumeLayout(False)
        CType(Me.dgvProof, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlProofsRight.ResumeLayout(False)
        Me.gbProofsRight.ResumeLayout(False)
        Me.gbProofsRight.PerformLayout()
        CType(Me.dgvProofField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picProofPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgCreditCheck.ResumeLayout(False)
        Me.flpCreditCheck.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.pnlExistingCustomerToNetwork.ResumeLayout(False)
        Me.pnlExistingCustomerToNetwork.PerformLayout()
        Me.pnlExistingMobile.ResumeLayout(False)
        Me.pnlExistingMobile.PerformLayout()
        Me.pnlUpgradeType.ResumeLayout(False)
        Me.pnlUpgradeType.PerformLayout()
        Me.pnlZShar.ResumeLayout(False)
        Me.pnlZShar.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.pnlNumberOfConnectionRequiredForNew.ResumeLayout(False)
        Me.pnlNumberOfConnectionRequiredForNew.PerformLayout()
        Me.pnlPaymentMethod.ResumeLayout(False)
        Me.pnlOwnsCreditCard.ResumeLayout(False)
        Me.pnlOwnsCreditCard.PerformLayout()
        Me.pnlProductInformation.ResumeLayout(False)
        Me.pnlProductInformation.PerformLayout()
        Me.pnlValidatePortRequest.ResumeLayout(False)
        Me.pnlValidatePortRequest.PerformLayout()
        Me.pnlExistingPhoneNumberForUpgrade.ResumeLayout(False)
        Me.pnlExistingPhoneNumberForUpgrade.PerformLayout()
        Me.pnlNewPhoneNo.ResumeLayout(False)
        Me.pnlNewPhoneNo.PerformLayout()
        Me.pnlMigratePhoneNumber.ResumeLayout(False)
        Me.pnlMigratePhoneNumber.PerformLayout()
        Me.pnlCreditCheck.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.gbExistingAccountInfo.ResumeLayout(False)
        Me.gbExistingAccountInfo.PerformLayout()
        Me.pnlMultipleAddress.ResumeLayout(False)
        Me.gbMultipleAddress.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.tpgProduct.ResumeLayout(False)
        Me.flpProduct.ResumeLayout(False)
        Me.pnlSelect.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.flpSelectDeal.ResumeLayout(False)
        Me.pnlOffer.ResumeLayout(False)
        Me.pnlOffer.PerformLayout()
        Me.pnlTariffNDevice.ResumeLayout(False)
        Me.pnlTariffNDevice.PerformLayout()
        Me.pnlScan.ResumeLayout(False)
        Me.pnlScanProduct.ResumeLayout(False)
        Me.pnlScanProduct.PerformLayout()
        Me.pnlScanSerialNo.ResumeLayout(False)
        Me.pnlScanSerialNo.PerformLayout()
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
        Me.pnlConnectionDate.ResumeLayout(False)
        Me.pnlConnectionDate.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.pnlConnectionNRenewalDate.ResumeLayout(False)
        Me.pnlRenewalDate.ResumeLayout(False)
        Me.pnlRenewalDate.PerformLayout()
        Me.pnlBillingDate.ResumeLayout(False)
        Me.pnlBillingDate.PerformLayout()
        Me.tpgNumberPorting.ResumeLayout(False)
        Me.flpNumberPorting.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.pnlExistingPhoneNoForPort.ResumeLayout(False)
        Me.pnlExistingPhoneNoForPort.PerformLayout()
        Me.pnlEstimatedActivationDate.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.pnlCheckBox.ResumeLayout(False)
        Me.pnlRegisterConAuto.ResumeLayout(False)
        Me.pnlRegisterConAuto.PerformLayout()
        Me.tpgBoltons.ResumeLayout(False)
        Me.tpgBoltons.PerformLayout()
        Me.pnlBoltOns.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GrpFilterNew.ResumeLayout(False)
        CType(Me.dgvServices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
