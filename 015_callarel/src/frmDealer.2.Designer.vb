Partial Class frmDealer
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealer))
        Me.ZxczxcToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZxczxcToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtIMEI = New System.Windows.Forms.TextBox
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.ToolTip1 = New Calritro.View.Common.ToolTip
        Me.btnAllowEdit = New System.Windows.Forms.Button
        Me.btnAddressSearch = New System.Windows.Forms.Button
        Me.cbxConnectionActive = New System.Windows.Forms.CheckBox
        Me.cbxConnectionClawedBack = New System.Windows.Forms.CheckBox
        Me.cbxConnectionExpired = New System.Windows.Forms.CheckBox
        Me.cbxConnectionAll = New System.Windows.Forms.CheckBox
        Me.btnConnectionSearch = New System.Windows.Forms.Button
        Me.btnConnectionDocuments = New System.Windows.Forms.Button
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnAddressValidation = New System.Windows.Forms.Button
        Me.pnlFunction = New System.Windows.Forms.Panel
        Me.tsSales = New System.Windows.Forms.ToolStrip
        Me.tbSales = New System.Windows.Forms.ToolStripSplitButton
        Me.tsMenuSale = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmenuOpenSale = New System.Windows.Forms.ToolStripMenuItem
        Me.btnCusDelete = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnNavigateNext = New System.Windows.Forms.Button
        Me.btnNavigatePrevious = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.plAccMsg = New System.Windows.Forms.Panel
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblOnstop = New System.Windows.Forms.Label
        Me.lblAwaitingApproval = New System.Windows.Forms.Label
        Me.tsDealerStop = New System.Windows.Forms.ToolStrip
        Me.tsSplitbtnStop = New System.Windows.Forms.ToolStripSplitButton
        Me.tsMenu1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.tcCustomer = New System.Windows.Forms.TabControl
        Me.tpGeneral = New System.Windows.Forms.TabPage
        Me.pnlGeneral = New System.Windows.Forms.Panel
        Me.lblDeleted = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.cmbVAT = New System.Windows.Forms.ComboBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.cmbCurrency = New System.Windows.Forms.ComboBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.chkMergeInvoices = New System.Windows.Forms.CheckBox
        Me.chkSharedAccountManager = New System.Windows.Forms.CheckedListBox
        Me.lblSharedAccountManager = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.RdoNormalDealer = New System.Windows.Forms.RadioButton
        Me.rdoSpecialDealer = New System.Windows.Forms.RadioButton
        Me.Label20 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtHouseName = New System.Windows.Forms.TextBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.cboPremisesType = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnPostCode = New System.Windows.Forms.Button
        Me.txtAddressLine5 = New System.Windows.Forms.TextBox
        Me.txtAddressLine4 = New System.Windows.Forms.TextBox
        Me.txtAddressLine3 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbCountry = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtPostCode = New System.Windows.Forms.TextBox
        Me.txtAddressLine2 = New System.Windows.Forms.TextBox
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox
        Me.lblCountryID = New System.Windows.Forms.Label
        Me.lblPostCode = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.lblCity = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtComunicationType10 = New System.Windows.Forms.TextBox
        Me.lblComunicationType10 = New System.Windows.Forms.Label
        Me.txtComunicationType1 = New System.Windows.Forms.TextBox
        Me.lblComunicationType1 = New System.Windows.Forms.Label
        Me.txtComunicationType3 = New System.Windows.Forms.TextBox
        Me.cmbTitle = New System.Windows.Forms.ComboBox
        Me.txtComunicationType2 = New System.Windows.Forms.TextBox
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblComunicationType3 = New System.Windows.Forms.Label
        Me.lblComunicationType2 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.lblLastName = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.dtpIntroductionDate = New System.Windows.Forms.DateTimePicker
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.cmbAccountManager = New System.Windows.Forms.ComboBox
        Me.txtCompanyVatNo = New System.Windows.Forms.TextBox
        Me.lblCompanyVATNo = New System.Windows.Forms.Label
        Me.txtAlternateRef = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.lblMedetory = New System.Windows.Forms.Label
        Me.txtOrganisationName = New System.Windows.Forms.TextBox
        Me.lblOrganisationName = New System.Windows.Forms.Label
        Me.lblCustomerCategory = New System.Windows.Forms.Label
        Me.cmbDealerCategory = New System.Windows.Forms.ComboBox
        Me.cmbSource = New System.Windows.Forms.ComboBox
        Me.lblSource = New System.Windows.Forms.Label
        Me.txtReference = New System.Windows.Forms.TextBox
        Me.lblReference = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.tpBusiness = New System.Windows.Forms.TabPage
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.lnkDealerSellingPriceBookCategory = New System.Windows.Forms.LinkLabel
        Me.Label27 = New System.Windows.Forms.Label
        Me.lnkDealerPriceBookHistory = New System.Windows.Forms.LinkLabel
        Me.cbCreditCategory = New System.Windows.Forms.ComboBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.rdoNet = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.tcDealerNetworks = New System.Windows.Forms.TabControl
        Me.tcVolumeBonus = New System.Windows.Forms.TabPage
        Me.pnlVolumeBonus = New System.Windows.Forms.Panel
        Me.dgvDealerNetworks = New System.Windows.Forms.DataGridView
        Me.IsApproved = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.NetworkID = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.ConnectionTypeID = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.AcceleratorID = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.NetworkDealerCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bNetDealer = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnNewDealerNetwrk = New System.Windows.Forms.Button
        Me.tcPriceBook = New System.Windows.Forms.TabPage
        Me.pnlPriceBook = New System.Windows.Forms.Panel
        Me.dgvDealerPriceBook = New System.Windows.Forms.DataGridView
        Me.rdoGross = New System.Windows.Forms.RadioButton
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.cmbSelfBillPolicy = New System.Windows.Forms.ComboBox
        Me.txtCreditRating = New System.Windows.Forms.TextBox
        Me.txtCreditLimit = New CurrencyTextBox
        Me.cmbCreditTerms = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkLevel2Pasword = New System.Windows.Forms.CheckBox
        Me.chkLevel1Pasword = New System.Windows.Forms.CheckBox
        Me.txtLevel2Password = New System.Windows.Forms.TextBox
        Me.txtLevel1Password = New System.Windows.Forms.TextBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.lblApprovedBy = New System.Windows.Forms.Label
        Me.chkReject = New System.Windows.Forms.CheckBox
        Me.chkApproved = New System.Windows.Forms.CheckBox
        Me.lblReject = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.tpSites = New System.Windows.Forms.TabPage
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.chkbActive = New System.Windows.Forms.CheckBox
        Me.lblSearch = New System.Windows.Forms.Label
        Me.txtAddressSearch = New System.Windows.Forms.TextBox
        Me.dgvAddress = New System.Windows.Forms.DataGridView
        Me.btnNewAddress = New System.Windows.Forms.Button
        Me.btnSelectAddress = New System.Windows.Forms.Button
        Me.tpAdvanced = New System.Windows.Forms.TabPage
        Me.pnlBusiness = New System.Windows.Forms.Panel
        Me.grpCalritrologindetails = New System.Windows.Forms.GroupBox
        Me.btnCheckConnectivity = New System.Windows.Forms.Button
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtLoginName = New System.Windows.Forms.TextBox
        Me.txtDealerCode = New System.Windows.Forms.TextBox
        Me.txtServerURL = New System.Windows.Forms.TextBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.chkCalritroDealer = New System.Windows.Forms.CheckBox
        Me.grpSalestarlogindetails = Me.grpCalritrologindetails
        Me.chkSalestarDealer = Me.chkCalritroDealer
        Me.txtSendAddress = New System.Windows.Forms.ComboBox
        Me.cmbOrderConfirmEmail = New System.Windows.Forms.ComboBox
        Me.cmbDispatchConfirmEmail = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCompanyRegNo = New System.Windows.Forms.TextBox
        Me.lblCompanyRegNo = New System.Windows.Forms.Label
        Me.cmbReceiveFormat = New System.Windows.Forms.ComboBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.cmbReceiveMethod = New System.Windows.Forms.ComboBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.cmbSendFormat = New System.Windows.Forms.ComboBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.cmbSendMethod = New System.Windows.Forms.ComboBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.cmbAreaCode = New System.Windows.Forms.ComboBox
        Me.lblDemographicCategory1 = New System.Windows.Forms.Label
        Me.btnLogo = New System.Windows.Forms.Button
        Me.pbLogo = New System.Windows.Forms.PictureBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.cmbDeliveryAddress = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.cmbAlternativeAddress = New System.Windows.Forms.ComboBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.cmbInvoiceAddress = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.cmbMailingAddress = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtWebSite = New System.Windows.Forms.TextBox
        Me.lblWebSite = New System.Windows.Forms.Label
        Me.cmbEmployeeCount = New System.Windows.Forms.ComboBox
        Me.cmbTurnover = New System.Windows.Forms.ComboBox
        Me.lblEmployeeCount = New System.Windows.Forms.Label
        Me.lblTurnover = New System.Windows.Forms.Label
        Me.tpContact = New System.Windows.Forms.TabPage
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.chkActiveContacts = New System.Windows.Forms.CheckBox
        Me.btnSelectContact = New System.Windows.Forms.Button
        Me.Label28 = New System.Windows.Forms.Label
        Me.dgvContactCommunication = New System.Windows.Forms.DataGridView
        Me.btnNewContact = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.txtNameSearch = New System.Windows.Forms.TextBox
        Me.txtEmailSearch = New System.Windows.Forms.TextBox
        Me.txtPhoneSearch = New System.Windows.Forms.TextBox
        Me.txtDesignationSearch = New System.Windows.Forms.TextBox
        Me.tpBank = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txtBBMNumber = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txt_BankNote = New System.Windows.Forms.TextBox
        Me.lbl_Bank_Note = New System.Windows.Forms.Label
        Me.txtBankAddress5 = New System.Windows.Forms.TextBox
        Me.txtBankAddress4 = New System.Windows.Forms.TextBox
        Me.txtBankAddress3 = New System.Windows.Forms.TextBox
        Me.cmbBankCountry = New System.Windows.Forms.ComboBox
        Me.txtBankState = New System.Windows.Forms.TextBox
        Me.txtBankCity = New System.Windows.Forms.TextBox
        Me.txtBankPostCode = New System.Windows.Forms.TextBox
        Me.txtBankAddress2 = New System.Windows.Forms.TextBox
        Me.txtBankAddress1 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.btnBank = New System.Windows.Forms.Button
        Me.txtAccountAge = New System.Windows.Forms.TextBox
        Me.txtBankPhoneNumber = New System.Windows.Forms.TextBox
        Me.txtBankAccountNumber = New System.Windows.Forms.TextBox
        Me.txtBranchName = New System.Windows.Forms.TextBox
        Me.txtBankName = New System.Windows.Forms.TextBox
        Me.txtBankAccountHolder = New System.Windows.Forms.TextBox
        Me.txtBankSortCode = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.tpDocumentation = New System.Windows.Forms.TabPage
        Me.picProofPreview = New System.Windows.Forms.PictureBox
        Me.dgvProof = New System.Windows.Forms.DataGridView
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtProofName = New System.Windows.Forms.TextBox
        Me.cmbProofType = New System.Windows.Forms.ComboBox
        Me.dtpProofValidTill = New System.Windows.Forms.DateTimePicker
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.cmbProofCategory = New System.Windows.Forms.ComboBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.btnSaveToFolder = New System.Windows.Forms.Button
        Me.btnProofSelect = New System.Windows.Forms.Button
        Me.btnProofSaveAdd = New System.Windows.Forms.Button
        Me.btnProofViewFullSize = New System.Windows.Forms.Button
        Me.btnProofDelete = New System.Windows.Forms.Button
        Me.btnProofBrowse = New System.Windows.Forms.Button
        Me.btnProofAcquire = New System.Windows.Forms.Button
        Me.Label71 = New System.Windows.Forms.Label
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.btnProofFilter = New System.Windows.Forms.Button
        Me.txtProofNameFilter = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.cmbProofCategoryFilter = New System.Windows.Forms.ComboBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnFind = New System.Windows.Forms.Button
        Me.txtComment = New System.Windows.Forms.RichTextBox
        Me.btnAddTimeStamp = New System.Windows.Forms.Button
        Me.tpAccounts = New System.Windows.Forms.TabPage
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbPrint = New System.Windows.Forms.ToolStripSplitButton
        Me.tsView = New System.Windows.Forms.ToolStripMenuItem
        Me.tsSummary = New System.Windows.Forms.ToolStripMenuItem
        Me.tsDetails = New System.Windows.Forms.ToolStripMenuItem
        Me.tsPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.tsEmail = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.grCurrency = New System.Windows.Forms.GroupBox
        Me.rdoCurrecyCustomer = New System.Windows.Forms.RadioButton
        Me.rdoCurrecyBase = New System.Windows.Forms.RadioButton
        Me.optAll = New System.Windows.Forms.RadioButton
        Me.chkUnAllocated = New System.Windows.Forms.CheckBox
        Me.optPLedgerOnly = New System.Windows.Forms.RadioButton
        Me.optSLedgerOnly = New System.Windows.Forms.RadioButton
        Me.btnSelectionSearch = New System.Windows.Forms.Button
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.dtpTo = New System.Windows.Forms.DateTimePicker
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.btnPrint = New System.Windows.Forms.Button
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtPurchesLedgerBalance = New CurrencyTextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.txtSalesLedgerBalance = New CurrencyTextBox
        Me.txtAccountBalance = New CurrencyTextBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.lnkAccount = New System.Windows.Forms.LinkLabel
        Me.txtCreditLimt = New CurrencyTextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtAccountCode = New System.Windows.Forms.TextBox
        Me.btnHistory = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgvAccDetail = New System.Windows.Forms.DataGridView
        Me.tpOrderHistory = New System.Windows.Forms.TabPage
        Me.btnDespatch = New System.Windows.Forms.Button
        Me.txtGP = New System.Windows.Forms.TextBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label64 = New System.Windows.Forms.Label
        Me.CboStatus = New System.Windows.Forms.ComboBox
        Me.btnOrderHistory = New System.Windows.Forms.Button
        Me.dtpOHistoryEnd = New System.Windows.Forms.DateTimePicker
        Me.dtpOHistoryStart = New System.Windows.Forms.DateTimePicker
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.dgvOrderHistory = New System.Windows.Forms.DataGridView
        Me.txtTotalSales1 = New CurrencyTextBox
        Me.tpCRM = New System.Windows.Forms.TabPage
        Me.wbCrm = New System.Windows.Forms.WebBrowser
        Me.pnlFunction.SuspendLayout()
        Me.tsSales.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.plAccMsg.SuspendLayout()
        Me.tsDealerStop.SuspendLayout()
        Me.tcCustomer.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.pnlGeneral.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpBusiness.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tcDealerNetworks.SuspendLayout()
        Me.tcVolumeBonus.SuspendLayout()
        Me.pnlVolumeBonus.SuspendLayout()
        CType(Me.dgvDealerNetworks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcPriceBook.SuspendLayout()
        Me.pnlPriceBook.SuspendLayout()
        CType(Me.dgvDealerPriceBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.tpSites.SuspendLayout()
        Me.Panel13.SuspendLayout()
        CType(Me.dgvAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAdvanced.SuspendLayout()
        Me.pnlBusiness.SuspendLayout()
        Me.grpCalritrologindetails.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpContact.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.dgvContactCommunication, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBank.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tpDocumentation.SuspendLayout()
        CType(Me.picProofPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvProof, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel15.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tpAccounts.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.grCurrency.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvAccDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOrderHistory.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dgvOrderHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCRM.SuspendLayout()
        Me.SuspendLayout()
        '
        'ZxczxcToolStripMenuItem
        '
        Me.ZxczxcToolStripMenuItem.Name = "ZxczxcToolStripMenuItem"
        Me.ZxczxcToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ZxczxcToolStripMenuItem.Text = "History"
        '
        'ZxczxcToolStripMenuItem1
        '
        Me.ZxczxcToolStripMenuItem1.Name = "ZxczxcToolStripMenuItem1"
        Me.ZxczxcToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.ZxczxcToolStripMenuItem1.Text = "zxczxc"
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(136, 72)
        Me.TextBox3.MaxLength = 50
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(216, 24)
        Me.TextBox3.TabIndex = 140
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 17)
        Me.Label8.TabIndex = 141
        Me.Label8.Text = "Password2:"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(136, 47)
        Me.TextBox2.MaxLength = 50
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(216, 24)
        Me.TextBox2.TabIndex = 138
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(4, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 17)
        Me.Label6.TabIndex = 139
        Me.Label6.Text = "Password1:"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(137, 23)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(216, 22)
        Me.TextBox5.TabIndex = 116
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 17)
        Me.Label2.TabIndex = 117
        Me.Label2.Text = "User Name:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "Security Details:"
        '
        'txtIMEI
        '
        Me.txtIMEI.Location = New System.Drawing.Point(77, 51)
        Me.txtIMEI.Name = "txtIMEI"
        Me.txtIMEI.Size = New System.Drawing.Size(150, 22)
        Me.txtIMEI.TabIndex = 5
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Location = New System.Drawing.Point(374, 51)
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(150, 22)
        Me.txtPhoneNumber.TabIndex = 6
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(42, 54)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(29, 13)
        Me.Label29.TabIndex = 7
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(291, 54)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(78, 13)
        Me.Label30.TabIndex = 8
        '
        'btnAllowEdit
        '
        Me.btnAllowEdit.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnAllowEdit.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAllowEdit.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAllowEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllowEdit.Image = WinResourceFile.ss_sub_override_16
        Me.btnAllowEdit.Location = New System.Drawing.Point(328, 67)
        Me.btnAllowEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAllowEdit.Name = "btnAllowEdit"
        Me.btnAllowEdit.Size = New System.Drawing.Size(33, 29)
        Me.btnAllowEdit.TabIndex = 2
        Me.btnAllowEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAddressSearch
        '
        Me.btnAddressSearch.BackgroundImage = CType(resources.GetObject("btnAddressSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnAddressSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddressSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddressSearch.Image = WinResourceFile.ss_sub_find_16
        Me.btnAddressSearch.Location = New System.Drawing.Point(496, 551)
        Me.btnAddressSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddressSearch.Name = "btnAddressSearch"
        Me.btnAddressSearch.Size = New System.Drawing.Size(33, 29)
        Me.btnAddressSearch.TabIndex = 33
        Me.btnAddressSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddressSearch.UseVisualStyleBackColor = True
        '
        'cbxConnectionActive
        '
        Me.cbxConnectionActive.AutoSize = True
        Me.cbxConnectionActive.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.cbxConnectionActive.Checked = True
        Me.cbxConnectionActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxConnectionActive.Location = New System.Drawing.Point(45, 13)
        Me.cbxConnectionActive.Name = "cbxConnectionActive"
        Me.cbxConnectionActive.Size = New System.Drawing.Size(56, 17)
        Me.cbxConnectionActive.TabIndex = 0
        Me.cbxConnectionActive.Text = "Active"
        Me.cbxConnectionActive.UseVisualStyleBackColor = False
        '
        'cbxConnectionClawedBack
        '
        Me.cbxConnectionClawedBack.AutoSize = True
        Me.cbxConnectionClawedBack.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.cbxConnectionClawedBack.Location = New System.Drawing.Point(180, 13)
        Me.cbxConnectionClawedBack.Name = "cbxConnectionClawedBack"
        Me.cbxConnectionClawedBack.Size = New System.Drawing.Size(89, 17)
        Me.cbxConnectionClawedBack.TabIndex = 1
        Me.cbxConnectionClawedBack.Text = "calritro connect"
        Me.cbxConnectionClawedBack.UseVisualStyleBackColor = False
        '
        'cbxConnectionExpired
        '
        Me.cbxConnectionExpired.AutoSize = True
        Me.cbxConnectionExpired.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.cbxConnectionExpired.Location = New System.Drawing.Point(345, 13)
        Me.cbxConnectionExpired.Name = "cbxConnectionExpired"
        Me.cbxConnectionExpired.Size = New System.Drawing.Size(61, 17)
        Me.cbxConnectionExpired.TabIndex = 2
        Me.cbxConnectionExpired.Text = "Expired"
        Me.cbxConnectionExpired.UseVisualStyleBackColor = False
        '
        'cbxConnectionAll
        '
        Me.cbxConnectionAll.AutoSize = True
        Me.cbxConnectionAll.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.cbxConnectionAll.Location = New System.Drawing.Point(486, 13)
        Me.cbxConnectionAll.Name = "cbxConnectionAll"
        Me.cbxConnectionAll.Size = New System.Drawing.Size(37, 17)
        Me.cbxConnectionAll.TabIndex = 3
        Me.cbxConnectionAll.Text = "All"
        Me.cbxConnectionAll.UseVisualStyleBackColor = False
        '
        'btnConnectionSearch
        '
        Me.btnConnectionSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConnectionSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnConnectionSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConnectionSearch.Location = New System.Drawing.Point(612, 6)
        Me.btnConnectionSearch.Name = "btnConnectionSearch"
        Me.btnConnectionSearch.Size = New System.Drawing.Size(94, 32)
        Me.btnConnectionSearch.TabIndex = 4
        Me.btnConnectionSearch.Text = "Search"
        Me.btnConnectionSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnConnectionSearch.UseVisualStyleBackColor = True
        '
        'btnConnectionDocuments
        '
        Me.btnConnectionDocuments.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConnectionDocuments.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnConnectionDocuments.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConnectionDocuments.Location = New System.Drawing.Point(612, 51)
        Me.btnConnectionDocuments.Name = "btnConnectionDocuments"
        Me.btnConnectionDocuments.Size = New System.Drawing.Size(94, 32)
        Me.btnConnectionDocuments.TabIndex = 9
        Me.btnConnectionDocuments.Text = "Documents"
        Me.btnConnectionDocuments.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnConnectionDocuments.UseVisualStyleBackColor = True
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.AutoSize = False
        Me.ToolStripMenuItem1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(90, 22)
        Me.ToolStripMenuItem1.Text = "History"
        Me.ToolStripMenuItem1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Image = WinResourceFile.add_24x24_
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem2.Text = "New Sale"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Image = WinResourceFile.folder_view_24x24
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem3.Text = "Open Sale"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Image = WinResourceFile.add_24x24_
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem4.Text = "New Sale"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Image = WinResourceFile.folder_view_24x24
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem5.Text = "Open Sale"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Image = WinResourceFile.add_24x24_
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem6.Text = "New Sale"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Image = WinResourceFile.folder_view_24x24
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem7.Text = "Open Sale"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Image = WinResourceFile.add_24x24_
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem8.Text = "New Sale"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Image = WinResourceFile.folder_view_24x24
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem9.Text = "Open Sale"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Image = WinResourceFile.add_24x24_
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem10.Text = "New Sale"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Image = WinResourceFile.folder_view_24x24
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem11.Text = "Open Sale"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Image = WinResourceFile.add_24x24_
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem12.Text = "New Sale"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Image = WinResourceFile.folder_view_24x24
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem13.Text = "Open Sale"
        '
        'ToolTip2
        '
        Me.ToolTip2.IsBalloon = True
        '
        'btnAddressValidation
        '
        Me.btnAddressValidation.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnAddressValidation.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddressValidation.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddressValidation.Image = WinResourceFile.ss_sub_find_16
        Me.btnAddressValidation.Location = New System.Drawing.Point(395, 220)
        Me.btnAddressValidation.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddressValidation.Name = "btnAddressValidation"
        Me.btnAddressValidation.Size = New System.Drawing.Size(33, 29)
        Me.btnAddressValidation.TabIndex = 237
        Me.ToolTip2.SetToolTip(Me.btnAddressValidation, "Search By Address")
        '
        'pnlFunction
        '
        Me.pnlFunction.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFunction.Controls.Add(Me.tsSales)
        Me.pnlFunction.Controls.Add(Me.btnCusDelete)
        Me.pnlFunction.Controls.Add(Me.GroupBox6)
        Me.pnlFunction.Controls.Add(Me.btnNavigateNext)
        Me.pnlFunction.Controls.Add(Me.btnNavigatePrevious)
        Me.pnlFunction.Controls.Add(Me.Panel5)
        Me.pnlFunction.Controls.Add(Me.tsDealerStop)
        Me.pnlFunction.Controls.Add(Me.btnSave)
        Me.pnlFunction.Controls.Add(Me.btnCancel)
        Me.pnlFunction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFunction.Location = New System.Drawing.Point(13, 628)
        Me.pnlFunction.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlFunction.Name = "pnlFunction"
        Me.pnlFunction.Size = New System.Drawing.Size(995, 69)
        Me.pnlFunction.TabIndex = 1
        '
        'tsSales
        '
        Me.tsSales.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsSales.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsSales.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSales.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSales.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsSales.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbSales})
        Me.tsSales.Location = New System.Drawing.Point(349, 18)
        Me.tsSales.Name = "tsSales"
        Me.tsSales.Size = New System.Drawing.Size(93, 38)
        Me.tsSales.TabIndex = 235
        Me.tsSales.Text = "ToolStrip2"
        '
        'tbSales
        '
        Me.tbSales.AutoSize = False
        Me.tbSales.AutoToolTip = False
        Me.tbSales.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tbSales.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.tbSales.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMenuSale, Me.tsmenuOpenSale})
        Me.tbSales.Image = WinResourceFile.ss_m_icon_Distribution
        Me.tbSales.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSales.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSales.Name = "tbSales"
        Me.tbSales.Size = New System.Drawing.Size(90, 35)
        Me.tbSales.Text = "Sales"
        '
        'tsMenuSale
        '
        Me.tsMenuSale.Image = WinResourceFile.add_24x24_
        Me.tsMenuSale.Name = "tsMenuSale"
        Me.tsMenuSale.Size = New System.Drawing.Size(152, 26)
        Me.tsMenuSale.Text = "New Sale"
        '
        'tsmenuOpenSale
        '
        Me.tsmenuOpenSale.Image = WinResourceFile.folder_view_24x24
        Me.tsmenuOpenSale.Name = "tsmenuOpenSale"
        Me.tsmenuOpenSale.Size = New System.Drawing.Size(152, 26)
        Me.tsmenuOpenSale.Text = "Open Sale"
        '
        'btnCusDelete
        '
        Me.btnCusDelete.BackgroundImage = CType(resources.GetObject("btnCusDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnCusDelete.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnCusDelete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCusDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCusDelete.Image = WinResourceFile.ss_sub_cancel
        Me.btnCusDelete.Location = New System.Drawing.Point(616, 18)
        Me.btnCusDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCusDelete.Name = "btnCusDelete"
        Me.btnCusDelete.Size = New System.Drawing.Size(120, 50)
        Me.btnCusDelete.TabIndex = 1011
        Me.btnCusDelete.Text = "Delete"
        Me.btnCusDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCusDelete.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox6.Location = New System.Drawing.Point(-120, 9)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox6.Size = New System.Drawing.Size(1236, 1)
        Me.GroupBox6.TabIndex = 232
        Me.GroupBox6.TabStop = False
        '
        'btnNavigateNext
        '
        Me.btnNavigateNext.BackgroundImage = CType(resources.GetObject("btnNavigateNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigateNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigateNext.Enabled = False
        Me.btnNavigateNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigateNext.Image = WinResourceFile.ss_sub_next
        Me.btnNavigateNext.Location = New System.Drawing.Point(69, 33)
        Me.btnNavigateNext.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNavigateNext.Name = "btnNavigateNext"
        Me.btnNavigateNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigateNext.Size = New System.Drawing.Size(56, 37)
        Me.btnNavigateNext.TabIndex = 1010
        Me.btnNavigateNext.UseVisualStyleBackColor = True
        Me.btnNavigateNext.Visible = False
        '
        'btnNavigatePrevious
        '
        Me.btnNavigatePrevious.BackgroundImage = CType(resources.GetObject("btnNavigatePrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigatePrevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigatePrevious.Enabled = False
        Me.btnNavigatePrevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigatePrevious.Image = WinResourceFile.ss_sub_previous
        Me.btnNavigatePrevious.Location = New System.Drawing.Point(7, 33)
        Me.btnNavigatePrevious.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNavigatePrevious.Name = "btnNavigatePrevious"
        Me.btnNavigatePrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigatePrevious.Size = New System.Drawing.Size(56, 37)
        Me.btnNavigatePrevious.TabIndex = 1009
        Me.btnNavigatePrevious.UseVisualStyleBackColor = True
        Me.btnNavigatePrevious.Visible = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.plAccMsg)
        Me.Panel5.Controls.Add(Me.lblOnstop)
        Me.Panel5.Controls.Add(Me.lblAwaitingApproval)
        Me.Panel5.Location = New System.Drawing.Point(5, 8)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(340, 29)
        Me.Panel5.TabIndex = 236
        '
        'plAccMsg
        '
        Me.plAccMsg.Controls.Add(Me.lblMsg)
        Me.plAccMsg.Location = New System.Drawing.Point(4, 3)
        Me.plAccMsg.Margin = New System.Windows.Forms.Padding(4)
        Me.plAccMsg.Name = "plAccMsg"
        Me.plAccMsg.Size = New System.Drawing.Size(332, 35)
        Me.plAccMsg.TabIndex = 237
        Me.plAccMsg.Visible = False
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Location = New System.Drawing.Point(17, 9)
        Me.lblMsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(0, 17)
        Me.lblMsg.TabIndex = 55
        '
        'lblOnstop
        '
        Me.lblOnstop.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblOnstop.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnstop.ForeColor = System.Drawing.Color.Red
        Me.lblOnstop.Location = New System.Drawing.Point(203, 0)
        Me.lblOnstop.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOnstop.Name = "lblOnstop"
        Me.lblOnstop.Size = New System.Drawing.Size(100, 29)
        Me.lblOnstop.TabIndex = 122
        Me.lblOnstop.Text = "On Stop !"
        Me.lblOnstop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOnstop.Visible = False
        '
        'lblAwaitingApproval
        '
        Me.lblAwaitingApproval.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblAwaitingApproval.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAwaitingApproval.ForeColor = System.Drawing.Color.Red
        Me.lblAwaitingApproval.Location = New System.Drawing.Point(0, 0)
        Me.lblAwaitingApproval.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAwaitingApproval.Name = "lblAwaitingApproval"
        Me.lblAwaitingApproval.Size = New System.Drawing.Size(203, 29)
        Me.lblAwaitingApproval.TabIndex = 122
        Me.lblAwaitingApproval.Text = "Awaiting Approval!"
        Me.lblAwaitingApproval.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAwaitingApproval.Visible = False
        '
        'tsDealerStop
        '
        Me.tsDealerStop.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsDealerStop.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.tsDealerStop.Dock = System.Windows.Forms.DockStyle.None
        Me.tsDealerStop.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsDealerStop.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsDealerStop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSplitbtnStop})
        Me.tsDealerStop.Location = New System.Drawing.Point(483, 18)
        Me.tsDealerStop.Name = "tsDealerStop"
        Me.tsDealerStop.Size = New System.Drawing.Size(93, 38)
        Me.tsDealerStop.TabIndex = 234
        Me.tsDealerStop.Text = "ToolStrip2"
        '
        'tsSplitbtnStop
        '
        Me.tsSplitbtnStop.AutoSize = False
        Me.tsSplitbtnStop.AutoToolTip = False
        Me.tsSplitbtnStop.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsSplitbtnStop.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.tsSplitbtnStop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMenu1})
        Me.tsSplitbtnStop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsSplitbtnStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSplitbtnStop.Name = "tsSplitbtnStop"
        Me.tsSplitbtnStop.Size = New System.Drawing.Size(90, 35)
        '
        'tsMenu1
        '
        Me.tsMenu1.AutoSize = False
        Me.tsMenu1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsMenu1.Name = "tsMenu1"
        Me.tsMenu1.Size = New System.Drawing.Size(152, 22)
        Me.tsMenu1.Text = "Dealer Stop History             "
        Me.tsMenu1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(744, 18)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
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
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(871, 18)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 50)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tcCustomer
        '
        Me.tcCustomer.Controls.Add(Me.tpGeneral)
        Me.tcCustomer.Controls.Add(Me.tpBusiness)
        Me.tcCustomer.Controls.Add(Me.tpSites)
        Me.tcCustomer.Controls.Add(Me.tpAdvanced)
        Me.tcCustomer.Controls.Add(Me.tpContact)
        Me.tcCustomer.Controls.Add(Me.tpBank)
        Me.tcCustomer.Controls.Add(Me.tpDocumentation)
        Me.tcCustomer.Controls.Add(Me.TabPage1)
        Me.tcCustomer.Controls.Add(Me.tpAccounts)
        Me.tcCustomer.Controls.Add(Me.tpOrderHistory)
        Me.tcCustomer.Controls.Add(Me.tpCRM)
        Me.tcCustomer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcCustomer.Location = New System.Drawing.Point(13, 13)
        Me.tcCustomer.Margin = New System.Windows.Forms.Padding(4)
        Me.tcCustomer.Name = "tcCustomer"
        Me.tcCustomer.Padding = New System.Drawing.Point(0, 0)
        Me.tcCustomer.SelectedIndex = 0
        Me.tcCustomer.Size = New System.Drawing.Size(995, 684)
        Me.tcCustomer.TabIndex = 0
        '
        'tpGeneral
        '
        Me.tpGeneral.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpGeneral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpGeneral.Controls.Add(Me.pnlGeneral)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 26)
        Me.tpGeneral.Margin = New System.Windows.Forms.Padding(0)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(987, 654)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General "
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'pnlGeneral
        '
        Me.pnlGeneral.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlGeneral.Controls.Add(Me.lblDeleted)
        Me.pnlGeneral.Controls.Add(Me.Label75)
        Me.pnlGeneral.Controls.Add(Me.cmbVAT)
        Me.pnlGeneral.Controls.Add(Me.Label77)
        Me.pnlGeneral.Controls.Add(Me.cmbCurrency)
        Me.pnlGeneral.Controls.Add(Me.Label76)
        Me.pnlGeneral.Controls.Add(Me.chkMergeInvoices)
        Me.pnlGeneral.Controls.Add(Me.chkSharedAccountManager)
        Me.pnlGeneral.Controls.Add(Me.lblSharedAccountManager)
        Me.pnlGeneral.Controls.Add(Me.Label55)
        Me.pnlGeneral.Controls.Add(Me.GroupBox7)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
