Partial Class frmLeads
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tcMain = New System.Windows.Forms.TabControl()
        Me.tpGeneral = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlCompany = New System.Windows.Forms.Panel()
        Me.txtCompanyRegNoCor = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtVATNumberCor = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtCompanyCor = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lblCompanyRegNo = New System.Windows.Forms.Label()
        Me.lblCompanyNameCor = New System.Windows.Forms.Label()
        Me.pnlPersonal = New System.Windows.Forms.Panel()
        Me.cmbCampaignManager = New System.Windows.Forms.ComboBox()
        Me.cboContactCategory = New System.Windows.Forms.ComboBox()
        Me.lblCampaignManager = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cboTitle = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.chkDecisionMakerIdentified = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.txtNetworkRef = New System.Windows.Forms.TextBox()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblMiddleName = New System.Windows.Forms.Label()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.lblEMPStatus = New System.Windows.Forms.Label()
        Me.txtMiddleName = New System.Windows.Forms.TextBox()
        Me.lblEMPType = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblResidentialStatus = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblMaritalStatus = New System.Windows.Forms.Label()
        Me.lblSex = New System.Windows.Forms.Label()
        Me.cmbResidentialStatus = New System.Windows.Forms.ComboBox()
        Me.cboSex = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.grpCommunication = New System.Windows.Forms.GroupBox()
        Me.chkPS3 = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkFaxFPS = New System.Windows.Forms.CheckBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.chkPS2 = New System.Windows.Forms.CheckBox()
        Me.txtComunicationType3 = New System.Windows.Forms.TextBox()
        Me.chkPS1 = New System.Windows.Forms.CheckBox()
        Me.txtComunicationType2 = New System.Windows.Forms.TextBox()
        Me.lblComunicationType1 = New System.Windows.Forms.Label()
        Me.txtComunicationType1 = New System.Windows.Forms.TextBox()
        Me.lblComunicationType2 = New System.Windows.Forms.Label()
        Me.lblComunicationType3 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.dtpDOB = New System.Windows.Forms.DateTimePicker()
        Me.cmbEmploymentType = New System.Windows.Forms.ComboBox()
        Me.cmbMaritalStatus = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cmbEmploymentStatus = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pnlCorporate = New System.Windows.Forms.Panel()
        Me.cmbCampaignManagerCorp = New System.Windows.Forms.ComboBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkPS10Cor = New System.Windows.Forms.CheckBox()
        Me.txtComunicationType10Cor = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.chkFax18FPSCor = New System.Windows.Forms.CheckBox()
        Me.txtFax18Cor = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.cboContactCategoryCorp = New System.Windows.Forms.ComboBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.chkPS3Cor = New System.Windows.Forms.CheckBox()
        Me.chkPS9Cor = New System.Windows.Forms.CheckBox()
        Me.chkFaxFPSCor = New System.Windows.Forms.CheckBox()
        Me.chkPS1Cor = New System.Windows.Forms.CheckBox()
        Me.chkPS2Cor = New System.Windows.Forms.CheckBox()
        Me.chkPS7Cor = New System.Windows.Forms.CheckBox()
        Me.chkIsDecisionMakerCorp = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cboTitleCor = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtFirstNameCor = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtComunicationType3Cor = New System.Windows.Forms.TextBox()
        Me.txtComunicationType9Cor = New System.Windows.Forms.TextBox()
        Me.lblTitleCor = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtFaxCor = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtComunicationType1Cor = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtComunicationType2Cor = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtComunicationType7Cor = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtJobTitleCor = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtLastNameCor = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.lblOfficeEmailCor = New System.Windows.Forms.Label()
        Me.lblOfficePhoneCor = New System.Windows.Forms.Label()
        Me.lblDesignationCor = New System.Windows.Forms.Label()
        Me.lblLasNameCor = New System.Windows.Forms.Label()
        Me.lblFirstNameCor = New System.Windows.Forms.Label()
        Me.gbOpportunity = New System.Windows.Forms.GroupBox()
        Me.PnlOpp1 = New System.Windows.Forms.Panel()
        Me.txtHandset = New System.Windows.Forms.TextBox()
        Me.lblHandset = New System.Windows.Forms.Label()
        Me.txtMonthlyExpenditure = New CurrencyTextBox()
        Me.txtTarif = New System.Windows.Forms.TextBox()
        Me.lblTariff = New System.Windows.Forms.Label()
        Me.lblMonthlyExpenditure = New System.Windows.Forms.Label()
        Me.dtpRenewalDate = New System.Windows.Forms.DateTimePicker()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cbNetwork = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lnkCreatedCustomer = New System.Windows.Forms.LinkLabel()
        Me.lblCustomerCreatedAnswer = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblSuspectMsg = New System.Windows.Forms.LinkLabel()
        Me.lblCustomerCategory = New System.Windows.Forms.Label()
        Me.cboCustomerType = New System.Windows.Forms.ComboBox()
        Me.cmdLeadSource = New System.Windows.Forms.ComboBox()
        Me.grpAddress = New System.Windows.Forms.GroupBox()
        Me.lblHouseName = New System.Windows.Forms.Label()
        Me.txtHouseName = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.btnPostCode = New System.Windows.Forms.Button()
        Me.lblAddressType = New System.Windows.Forms.Label()
        Me.txtAddressLine5 = New System.Windows.Forms.TextBox()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.txtAddressLine4 = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtAddressLine3 = New System.Windows.Forms.TextBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblPostCode = New System.Windows.Forms.Label()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.lblCountryID = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtAddressLine2 = New System.Windows.Forms.TextBox()
        Me.cboAddressType = New System.Windows.Forms.ComboBox()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblLeadRef = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblAnswert = New System.Windows.Forms.Label()
        Me.lblDupliSus = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCusCategory = New System.Windows.Forms.Label()
        Me.lblSourceMan = New System.Windows.Forms.Label()
        Me.gbMarketingOptions = New System.Windows.Forms.GroupBox()
        Me.PnlForwardto3rdParties = New System.Windows.Forms.Panel()
        Me.chkForwardInformationToThirdParties = New System.Windows.Forms.CheckBox()
        Me.PnlMarketingAllowed = New System.Windows.Forms.Panel()
        Me.chkMarketingAllowed = New System.Windows.Forms.CheckBox()
        Me.pnlVerifiedCorp = New System.Windows.Forms.Panel()
        Me.ChkVerifiedCorp = New System.Windows.Forms.CheckBox()
        Me.lblVerifiedCorp = New System.Windows.Forms.Label()
        Me.pnlVerified = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tpContactAndCommunication = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.dgvContactCommunication = New System.Windows.Forms.DataGridView()
        Me.btnNewContact = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblName = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtEmailSearch = New System.Windows.Forms.TextBox()
        Me.txtPhoneSearch = New System.Windows.Forms.TextBox()
        Me.txtDesignationSearch = New System.Windows.Forms.TextBox()
        Me.tbAdvanced = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlJobComp = New System.Windows.Forms.Panel()
        Me.txtJobTitle = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtPotentialConnections = New IntegerTextBox()
        Me.lblPotentialConnections = New System.Windows.Forms.Label()
        Me.txtDemographicCategory1 = New System.Windows.Forms.TextBox()
        Me.cmbEmployeeCount = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbIndustry = New System.Windows.Forms.ComboBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.cboDemographicCategory1 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblDemographicCategory1 = New System.Windows.Forms.Label()
        Me.dtpRegisteredDate = New System.Windows.Forms.DateTimePicker()
        Me.txtBudgest = New CurrencyTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlWebContract = New System.Windows.Forms.Panel()
        Me.dtpContractEndDate = New System.Windows.Forms.DateTimePicker()
        Me.txtWebSite = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkMarketingByPost = New System.Windows.Forms.CheckBox()
        Me.chkMarketingByText = New System.Windows.Forms.CheckBox()
        Me.chkMarketingByEmail = New System.Windows.Forms.CheckBox()
        Me.chkMarketingByPhone = New System.Windows.Forms.CheckBox()
        Me.chkMarketingByFax = New System.Windows.Forms.CheckBox()
        Me.tpNotes = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.btnNote = New System.Windows.Forms.Button()
        Me.txtComment = New System.Windows.Forms.RichTextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnOppNew = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnOpportunitySearch = New System.Windows.Forms.Button()
        Me.dgvOpportunities = New System.Windows.Forms.DataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtPhoneNo = New System.Windows.Forms.TextBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.tpComHis = New System.Windows.Forms.TabPage()
        Me.wmComPlayer = New AxWMPLib.AxWindowsMediaPlayer()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.pnlPreview = New System.Windows.Forms.Panel()
        Me.picImagePreview = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dtpComAudioConversationDate = New System.Windows.Forms.DateTimePicker()
        Me.btnComSaveFolder = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtComDesc = New System.Windows.Forms.TextBox()
        Me.btnComSave = New System.Windows.Forms.Button()
        Me.btnComBrowse = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtComName = New System.Windows.Forms.TextBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.btnCommAttSale = New System.Windows.Forms.Button()
        Me.btnCommDelete = New System.Windows.Forms.Button()
        Me.btnCommSelect = New System.Windows.Forms.Button()
        Me.dgvCommHis = New System.Windows.Forms.DataGridView()
        Me.tpCommuniHistory = New System.Windows.Forms.TabPage()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.btnViewNote = New System.Windows.Forms.Button()
        Me.btnActivityDelete = New System.Windows.Forms.Button()
        Me.btnNewActivity = New System.Windows.Forms.Button()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tsBrowse = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiAudio = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDocument = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnViewListen = New System.Windows.Forms.Button()
        Me.dgvComHistory = New System.Windows.Forms.DataGridView()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.cbMediaType = New System.Windows.Forms.ComboBox()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.txtFreeText = New System.Windows.Forms.TextBox()
        Me.btnComSearch = New System.Windows.Forms.Button()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.tpCommunicationList = New System.Windows.Forms.TabPage()
        Me.dgvCommunicationList = New System.Windows.Forms.DataGridView()
        Me.CommunicationTypeID = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.lblDeleted = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.tsSales = New System.Windows.Forms.ToolStrip()
        Me.tssbNewSale = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiRetail = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCallCentre = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiB2B = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsCall = New System.Windows.Forms.ToolStrip()
        Me.tsCustomerCall = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiMakeCall = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReceiveCall = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnNavigateNext = New System.Windows.Forms.Button()
        Me.btnNavigatePrevious = New System.Windows.Forms.Button()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.dtpCommAudioConversationDate = New System.Windows.Forms.DateTimePicker()
        Me.btnCommView = New System.Windows.Forms.Button()
        Me.pnlCommViewImg = New System.Windows.Forms.Panel()
        Me.pnlCommViewWeb = New System.Windows.Forms.Panel()
        Me.pnlConnViewText = New System.Windows.Forms.Panel()
        Me.txtCommView = New System.Windows.Forms.TextBox()
        Me.webComm = New System.Windows.Forms.WebBrowser()
        Me.picCommView = New System.Windows.Forms.PictureBox()
        Me.wmPlayer2 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.txtCommAudioDesc = New System.Windows.Forms.TextBox()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.txtCommAudioName = New System.Windows.Forms.TextBox()
        Me.btnCommSaveFolder = New System.Windows.Forms.Button()
        Me.btnCommSave = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.tcMain.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlCompany.SuspendLayout()
        Me.pnlPersonal.SuspendLayout()
        Me.grpCommunication.SuspendLayout()
        Me.pnlCorporate.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.gbOpportunity.SuspendLayout()
        Me.PnlOpp1.SuspendLayout()
        Me.grpAddress.SuspendLayout()
        Me.gbMarketingOptions.SuspendLayout()
        Me.PnlForwardto3rdParties.SuspendLayout()
        Me.PnlMarketingAllowed.SuspendLayout()
        Me.pnlVerifiedCorp.SuspendLayout()
        Me.pnlVerified.SuspendLayout()
        Me.tpContactAndCommunication.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.dgvContactCommunication, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbAdvanced.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.pnlJobComp.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlWebContract.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpNotes.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgvOpportunities, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpComHis.SuspendLayout()
        CType(Me.wmComPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPreview.SuspendLayout()
        CType(Me.picImagePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox15.SuspendLayout()
        CType(Me.dgvCommHis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCommuniHistory.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.dgvComHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel18.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.tpCommunicationList.SuspendLayout()
        CType(Me.dgvCommunicationList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.tsSales.SuspendLayout()
        Me.tsCall.SuspendLayout()
        Me.pnlCommViewImg.SuspendLayout()
        Me.pnlCommViewWeb.SuspendLayout()
        Me.pnlConnViewText.SuspendLayout()
        CType(Me.picCommView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmPlayer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpGeneral)
        Me.tcMain.Controls.Add(Me.tpContactAndCommunication)
        Me.tcMain.Controls.Add(Me.tbAdvanced)
        Me.tcMain.Controls.Add(Me.tpNotes)
        Me.tcMain.Controls.Add(Me.TabPage1)
        Me.tcMain.Controls.Add(Me.tpComHis)
        Me.tcMain.Controls.Add(Me.tpCommuniHistory)
        Me.tcMain.Controls.Add(Me.tpCommunicationList)
        Me.tcMain.Location = New System.Drawing.Point(10, 38)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(754, 620)
        Me.tcMain.TabIndex = 2
        '
        'tpGeneral
        '
        Me.tpGeneral.BackColor = System.Drawing.Color.Transparent
        Me.tpGeneral.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpGeneral.Controls.Add(Me.FlowLayoutPanel1)
        Me.tpGeneral.Controls.Add(Me.gbOpportunity)
        Me.tpGeneral.Controls.Add(Me.lnkCreatedCustomer)
        Me.tpGeneral.Controls.Add(Me.lblCustomerCreatedAnswer)
        Me.tpGeneral.Controls.Add(Me.Label21)
        Me.tpGeneral.Controls.Add(Me.lblSuspectMsg)
        Me.tpGeneral.Controls.Add(Me.lblCustomerCategory)
        Me.tpGeneral.Controls.Add(Me.cboCustomerType)
        Me.tpGeneral.Controls.Add(Me.cmdLeadSource)
        Me.tpGeneral.Controls.Add(Me.grpAddress)
        Me.tpGeneral.Controls.Add(Me.lblLeadRef)
        Me.tpGeneral.Controls.Add(Me.Label16)
        Me.tpGeneral.Controls.Add(Me.lblAnswert)
        Me.tpGeneral.Controls.Add(Me.lblDupliSus)
        Me.tpGeneral.Controls.Add(Me.Label1)
        Me.tpGeneral.Controls.Add(Me.lblCusCategory)
        Me.tpGeneral.Controls.Add(Me.lblSourceMan)
        Me.tpGeneral.Controls.Add(Me.gbMarketingOptions)
        Me.tpGeneral.Controls.Add(Me.pnlVerifiedCorp)
        Me.tpGeneral.Controls.Add(Me.pnlVerified)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneral.Margin = New System.Windows.Forms.Padding(5)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneral.Size = New System.Drawing.Size(746, 594)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlCompany)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlPersonal)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlCorporate)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(7, 82)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(365, 506)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'pnlCompany
        '
        Me.pnlCompany.Controls.Add(Me.txtCompanyRegNoCor)
        Me.pnlCompany.Controls.Add(Me.Label43)
        Me.pnlCompany.Controls.Add(Me.txtVATNumberCor)
        Me.pnlCompany.Controls.Add(Me.Label42)
        Me.pnlCompany.Controls.Add(Me.txtCompanyCor)
        Me.pnlCompany.Controls.Add(Me.Label41)
        Me.pnlCompany.Controls.Add(Me.lblCompanyRegNo)
        Me.pnlCompany.Controls.Add(Me.lblCompanyNameCor)
        Me.pnlCompany.Location = New System.Drawing.Point(3, 3)
        Me.pnlCompany.Name = "pnlCompany"
        Me.pnlCompany.Size = New System.Drawing.Size(341, 77)
        Me.pnlCompany.TabIndex = 0
        '
        'txtCompanyRegNoCor
        '
        Me.txtCompanyRegNoCor.Location = New System.Drawing.Point(136, 56)
        Me.txtCompanyRegNoCor.Name = "txtCompanyRegNoCor"
        Me.txtCompanyRegNoCor.Size = New System.Drawing.Size(187, 21)
        Me.txtCompanyRegNoCor.TabIndex = 5
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(1, 59)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(98, 13)
        Me.Label43.TabIndex = 4
        Me.Label43.Text = "Company Reg. No:"
        '
        'txtVATNumberCor
        '
        Me.txtVATNumberCor.Location = New System.Drawing.Point(136, 29)
        Me.txtVATNumberCor.Name = "txtVATNumberCor"
        Me.txtVATNumberCor.Size = New System.Drawing.Size(187, 21)
        Me.txtVATNumberCor.TabIndex = 3
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(3, 32)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(70, 13)
        Me.Label42.TabIndex = 2
        Me.Label42.Text = "VAT Number:"
        '
        'txtCompanyCor
        '
        Me.txtCompanyCor.Location = New System.Drawing.Point(136, 2)
        Me.txtCompanyCor.Name = "txtCompanyCor"
        Me.txtCompanyCor.Size = New System.Drawing.Size(187, 21)
        Me.txtCompanyCor.TabIndex = 1
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(3, 5)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(86, 13)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Company Name:"
        '
        'lblCompanyRegNo
        '
        Me.lblCompanyRegNo.BackColor = System.Drawing.Color.Transparent
        Me.lblCompanyRegNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompanyRegNo.ForeColor = System.Drawing.Color.Red
        Me.lblCompanyRegNo.Location = New System.Drawing.Point(322, 59)
        Me.lblCompanyRegNo.Name = "lblCompanyRegNo"
        Me.lblCompanyRegNo.Size = New System.Drawing.Size(16, 17)
        Me.lblCompanyRegNo.TabIndex = 256
        Me.lblCompanyRegNo.Text = "*"
        Me.lblCompanyRegNo.Visible = False
        '
        'lblCompanyNameCor
        '
        Me.lblCompanyNameCor.BackColor = System.Drawing.Color.Transparent
        Me.lblCompanyNameCor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompanyNameCor.ForeColor = System.Drawing.Color.Red
        Me.lblCompanyNameCor.Location = New System.Drawing.Point(320, 5)
        Me.lblCompanyNameCor.Name = "lblCompanyNameCor"
        Me.lblCompanyNameCor.Size = New System.Drawing.Size(16, 17)
        Me.lblCompanyNameCor.TabIndex = 256
        Me.lblCompanyNameCor.Text = "*"
        Me.lblCompanyNameCor.Visible = False
        '
        'pnlPersonal
        '
        Me.pnlPersonal.Controls.Add(Me.cmbCampaignManager)
        Me.pnlPersonal.Controls.Add(Me.cboContactCategory)
        Me.pnlPersonal.Controls.Add(Me.lblCampaignManager)
        Me.pnlPersonal.Controls.Add(Me.Label27)
        Me.pnlPersonal.Controls.Add(Me.cboTitle)
        Me.pnlPersonal.Controls.Add(Me.Label2)
        Me.pnlPersonal.Controls.Add(Me.Label23)
        Me.pnlPersonal.Controls.Add(Me.Label4)
        Me.pnlPersonal.Controls.Add(Me.Label22)
        Me.pnlPersonal.Controls.Add(Me.chkDecisionMakerIdentified)
        Me.pnlPersonal.Controls.Add(Me.Label20)
        Me.pnlPersonal.Controls.Add(Me.Label19)
        Me.pnlPersonal.Controls.Add(Me.lblLastName)
        Me.pnlPersonal.Controls.Add(Me.txtNetworkRef)
        Me.pnlPersonal.Controls.Add(Me.txtLastName)
        Me.pnlPersonal.Controls.Add(Me.Label15)
        Me.pnlPersonal.Controls.Add(Me.lblMiddleName)
        Me.pnlPersonal.Controls.Add(Me.lblFirstName)
        Me.pnlPersonal.Controls.Add(Me.lblEMPStatus)
        Me.pnlPersonal.Controls.Add(Me.txtMiddleName)
        Me.pnlPersonal.Controls.Add(Me.lblEMPType)
        Me.pnlPersonal.Controls.Add(Me.txtFirstName)
        Me.pnlPersonal.Controls.Add(Me.Label28)
        Me.pnlPersonal.Controls.Add(Me.lblResidentialStatus)
        Me.pnlPersonal.Controls.Add(Me.Label3)
        Me.pnlPersonal.Controls.Add(Me.lblMaritalStatus)
        Me.pnlPersonal.Controls.Add(Me.lblSex)
        Me.pnlPersonal.Controls.Add(Me.cmbResidentialStatus)
        Me.pnlPersonal.Controls.Add(Me.cboSex)
        Me.pnlPersonal.Controls.Add(Me.Label36)
        Me.pnlPersonal.Controls.Add(Me.grpCommunication)
        Me.pnlPersonal.Controls.Add(Me.Label34)
        Me.pnlPersonal.Controls.Add(Me.dtpDOB)
        Me.pnlPersonal.Controls.Add(Me.cmbEmploymentType)
        Me.pnlPersonal.Controls.Add(Me.cmbMaritalStatus)
        Me.pnlPersonal.Controls.Add(Me.Label33)
        Me.pnlPersonal.Controls.Add(Me.cmbEmploymentStatus)
        Me.pnlPersonal.Controls.Add(Me.Label13)
        Me.pnlPersonal.Location = New System.Drawing.Point(3, 86)
        Me.pnlPersonal.Name = "pnlPersonal"
        Me.pnlPersonal.Size = New System.Drawing.Size(342, 496)
        Me.pnlPersonal.TabIndex = 0
        '
        'cmbCampaignManager
        '
        Me.cmbCampaignManager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCampaignManager.FormattingEnabled = True
        Me.cmbCampaignManager.Location = New System.Drawing.Point(136, 295)
        Me.cmbCampaignManager.Margin = New System.Windows.Forms.Padding(5)
        Me.cmbCampaignManager.Name = "cmbCampaignManager"
        Me.cmbCampaignManager.Size = New System.Drawing.Size(186, 21)
        Me.cmbCampaignManager.TabIndex = 11
        '
        'cboContactCategory
        '
        Me.cboContactCategory.BackColor = System.Drawing.Color.White
        Me.cboContactCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContactCategory.Items.AddRange(New Object() {"<<Not Set>>", "Male", "FeMale"})
        Me.cboContactCategory.Location = New System.Drawing.Point(135, 134)
        Me.cboContactCategory.Margin = New System.Windows.Forms.Padding(5)
        Me.cboContactCategory.Name = "cboContactCategory"
        Me.cboContactCategory.Size = New System.Drawing.Size(187, 21)
        Me.cboContactCategory.TabIndex = 266
        '
        'lblCampaignManager
        '
        Me.lblCampaignManager.AutoSize = True
        Me.lblCampaignManager.Location = New System.Drawing.Point(2, 300)
        Me.lblCampaignManager.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCampaignManager.Name = "lblCampaignManager"
        Me.lblCampaignManager.Size = New System.Drawing.Size(95, 13)
        Me.lblCampaignManager.TabIndex = 10
        Me.lblCampaignManager.Text = "Account Manager:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(1, 137)
        Me.Label27.Margin = New System.Windows.Forms.Padding(5)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(97, 13)
        Me.Label27.TabIndex = 265
        Me.Label27.Text = "Contact Category:"
        '
        'cboTitle
        '
        Me.cboTitle.BackColor = System.Drawing.Color.White
        Me.cboTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTitle.Location = New System.Drawing.Point(136, 2)
        Me.cboTitle.Margin = New System.Windows.Forms.Padding(5)
        Me.cboTitle.Name = "cboTitle"
        Me.cboTitle.Size = New System.Drawing.Size(187, 21)
        Me.cboTitle.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1, 7)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Title:"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Red
        Me.Label23.Location = New System.Drawing.Point(326, 345)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(16, 17)
        Me.Label23.TabIndex = 264
        Me.Label23.Text = "*"
        Me.Label23.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1, 113)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Date Of Birth:"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(325, 111)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(16, 17)
        Me.Label22.TabIndex = 263
        Me.Label22.Text = "*"
        Me.Label22.Visible = False
        '
        'chkDecisionMakerIdentified
        '
        Me.chkDecisionMakerIdentified.Location = New System.Drawing.Point(137, 320)
        Me.chkDecisionMakerIdentified.Margin = New System.Windows.Forms.Padding(5)
        Me.chkDecisionMakerIdentified.Name = "chkDecisionMakerIdentified"
        Me.chkDecisionMakerIdentified.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkDecisionMakerIdentified.Size = New System.Drawing.Size(14, 21)
        Me.chkDecisionMakerIdentified.TabIndex = 23
        Me.chkDecisionMakerIdentified.Text = " "
        Me.chkDecisionMakerIdentified.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDecisionMakerIdentified.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Red
        Me.Label20.Location = New System.Drawing.Point(325, 166)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(16, 17)
        Me.Label20.TabIndex = 262
        Me.Label20.Text = "*"
        Me.Label20.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(2, 323)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(132, 13)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Decision Maker Identified?"
        '
        'lblLastName
        '
        Me.lblLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblLastName.Location = New System.Drawing.Point(1, 87)
        Me.lblLastName.Margin = New System.Windows.Forms.Padding(5)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(112, 17)
        Me.lblLastName.TabIndex = 6
        Me.lblLastName.Text = "Last Name:"
        '
        'txtNetworkRef
        '
        Me.txtNetworkRef.Location = New System.Drawing.Point(136, 343)
        Me.txtNetworkRef.Margin = New System.Windows.Forms.Padding(5)
        Me.txtNetworkRef.MaxLength = 20
        Me.txtNetworkRef.Name = "txtNetworkRef"
        Me.txtNetworkRef.Size = New System.Drawing.Size(187, 21)
        Me.txtNetworkRef.TabIndex = 24
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(136, 81)
        Me.txtLastName.Margin = New System.Windows.Forms.Padding(5)
        Me.txtLastName.MaxLength = 30
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(187, 21)
        Me.txtLastName.TabIndex = 7
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(2, 347)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 13)
        Me.Label15.TabIndex = 257
        Me.Label15.Text = "Network Reference No:"
        '
        'lblMiddleName
        '
        Me.lblMiddleName.BackColor = System.Drawing.Color.Transparent
        Me.lblMiddleName.Location = New System.Drawing.Point(1, 62)
        Me.lblMiddleName.Margin = New System.Windows.Forms.Padding(5)
        Me.lblMiddleName.Name = "lblMiddleName"
        Me.lblMiddleName.Size = New System.Drawing.Size(112, 17)
        Me.lblMiddleName.TabIndex = 4
        Me.lblMiddleName.Text = "Middle Name:"
        '
        'lblFirstName
        '
        Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstName.Location = New System.Drawing.Point(1, 35)
        Me.lblFirstName.Margin = New System.Windows.Forms.Padding(5)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(77, 16)
        Me.lblFirstName.TabIndex = 2
        Me.lblFirstName.Text = "First Name:"
        '
        'lblEMPStatus
        '
        Me.lblEMPStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblEMPStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEMPStatus.ForeColor = System.Drawing.Color.Red
        Me.lblEMPStatus.Location = New System.Drawing.Point(325, 271)
        Me.lblEMPStatus.Name = "lblEMPStatus"
        Me.lblEMPStatus.Size = New System.Drawing.Size(16, 17)
        Me.lblEMPStatus.TabIndex = 255
        Me.lblEMPStatus.Text = "*"
        Me.lblEMPStatus.Visible = False
        '
        'txtMiddleName
        '
        Me.txtMiddleName.Location = New System.Drawing.Point(136, 54)
        Me.txtMiddleName.Margin = New System.Windows.Forms.Padding(5)
        Me.txtMiddleName.MaxLength = 20
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.Size = New System.Drawing.Size(187, 21)
        Me.txtMiddleName.TabIndex = 5
        '
        'lblEMPType
        '
        Me.lblEMPType.BackColor = System.Drawing.Color.Transparent
        Me.lblEMPType.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEMPType.ForeColor = System.Drawing.Color.Red
        Me.lblEMPType.Location = New System.Drawing.Point(325, 244)
        Me.lblEMPType.Name = "lblEMPType"
        Me.lblEMPType.Size = New System.Drawing.Size(16, 17)
        Me.lblEMPType.TabIndex = 254
        Me.lblEMPType.Text = "*"
        Me.lblEMPType.Visible = False
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(136, 29)
        Me.txtFirstName.Margin = New System.Windows.Forms.Padding(5)
        Me.txtFirstName.MaxLength = 20
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(187, 21)
        Me.txtFirstName.TabIndex = 3
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Red
        Me.Label28.Location = New System.Drawing.Point(324, 33)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(16, 17)
        Me.Label28.TabIndex = 218
        Me.Label28.Text = "*"
        '
        'lblResidentialStatus
        '
        Me.lblResidentialStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblResidentialStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResidentialStatus.ForeColor = System.Drawing.Color.Red
        Me.lblResidentialStatus.Location = New System.Drawing.Point(325, 217)
        Me.lblResidentialStatus.Name = "lblResidentialStatus"
        Me.lblResidentialStatus.Size = New System.Drawing.Size(16, 17)
        Me.lblResidentialStatus.TabIndex = 253
        Me.lblResidentialStatus.Text = "*"
        Me.lblResidentialStatus.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(324, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 17)
        Me.Label3.TabIndex = 219
        Me.Label3.Text = "*"
        '
        'lblMaritalStatus
        '
        Me.lblMaritalStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblMaritalStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaritalStatus.ForeColor = System.Drawing.Color.Red
        Me.lblMaritalStatus.Location = New System.Drawing.Point(325, 190)
        Me.lblMaritalStatus.Name = "lblMaritalStatus"
        Me.lblMaritalStatus.Size = New System.Drawing.Size(16, 17)
        Me.lblMaritalStatus.TabIndex = 252
        Me.lblMaritalStatus.Text = "*"
        Me.lblMaritalStatus.Visible = False
        '
        'lblSex
        '
        Me.lblSex.BackColor = System.Drawing.Color.Transparent
        Me.lblSex.Location = New System.Drawing.Point(1, 165)
        Me.lblSex.Margin = New System.Windows.Forms.Padding(5)
        Me.lblSex.Name = "lblSex"
        Me.lblSex.Size = New System.Drawing.Size(72, 17)
        Me.lblSex.TabIndex = 10
        Me.lblSex.Text = "Gender:"
        '
        'cmbResidentialStatus
        '
        Me.cmbResidentialStatus.BackColor = System.Drawing.Color.White
        Me.cmbResidentialStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResidentialStatus.Location = New System.Drawing.Point(136, 215)
        Me.cmbResidentialStatus.Name = "cmbResidentialStatus"
        Me.cmbResidentialStatus.Size = New System.Drawing.Size(187, 21)
        Me.cmbResidentialStatus.TabIndex = 15
        '
        'cboSex
        '
        Me.cboSex.BackColor = System.Drawing.Color.White
        Me.cboSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSex.Items.AddRange(New Object() {"<<Not Set>>", "Male", "FeMale"})
        Me.cboSex.Location = New System.Drawing.Point(136, 162)
        Me.cboSex.Margin = New System.Windows.Forms.Padding(5)
        Me.cboSex.Name = "cboSex"
        Me.cboSex.Size = New System.Drawing.Size(187, 21)
        Me.cboSex.TabIndex = 11
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Location = New System.Drawing.Point(2, 217)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(104, 17)
        Me.Label36.TabIndex = 14
        Me.Label36.Text = "Residential Status:"
        '
        'grpCommunication
        '
        Me.grpCommunication.BackColor = System.Drawing.Color.Transparent
        Me.grpCommunication.Controls.Add(Me.chkPS3)
        Me.grpCommunication.Controls.Add(Me.Label11)
        Me.grpCommunication.Controls.Add(Me.chkFaxFPS)
        Me.grpCommunication.Controls.Add(Me.txtFax)
        Me.grpCommunication.Controls.Add(Me.chkPS2)
        Me.grpCommunication.Controls.Add(Me.txtComunicationType3)
        Me.grpCommunication.Controls.Add(Me.chkPS1)
        Me.grpCommunication.Controls.Add(Me.txtComunicationType2)
        Me.grpCommunication.Controls.Add(Me.lblComunicationType1)
        Me.grpCommunication.Controls.Add(Me.txtComunicationType1)
        Me.grpCommunication.Controls.Add(Me.lblComunicationType2)
        Me.grpCommunication.Controls.Add(Me.lblComunicationType3)
        Me.grpCommunication.Controls.Add(Me.Label46)
        Me.grpCommunication.Controls.Add(Me.Label45)
        Me.grpCommunication.Controls.Add(Me.Label47)
        Me.grpCommunication.Location = New System.Drawing.Point(3, 368)
        Me.grpCommunication.Name = "grpCommunication"
        Me.grpCommunication.Padding = New System.Windows.Forms.Padding(5)
        Me.grpCommunication.Size = New System.Drawing.Size(335, 125)
        Me.grpCommunication.TabIndex = 25
        Me.grpCommunication.TabStop = False
        Me.grpCommunication.Text = "Communication"
        '
        'chkPS3
        '
        Me.chkPS3.AutoSize = True
        Me.chkPS3.Location = New System.Drawing.Point(288, 99)
        Me.chkPS3.Name = "chkPS3"
        Me.chkPS3.Size = New System.Drawing.Size(49, 17)
        Me.chkPS3.TabIndex = 247
        Me.chkPS3.Text = "MPS"
        Me.chkPS3.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(7, 73)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Fax:"
        '
        'chkFaxFPS
        '
        Me.chkFaxFPS.AutoSize = True
        Me.chkFaxFPS.Location = New System.Drawing.Point(288, 72)
        Me.chkFaxFPS.Name = "chkFaxFPS"
        Me.chkFaxFPS.Size = New System.Drawing.Size(46, 17)
        Me.chkFaxFPS.TabIndex = 249
        Me.chkFaxFPS.Text = "FPS"
        Me.chkFaxFPS.UseVisualStyleBackColor = True
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(132, 70)
        Me.txtFax.Margin = New System.Windows.Forms.Padding(5)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(140, 21)
        Me.txtFax.TabIndex = 5
        '
        'chkPS2
        '
        Me.chkPS2.AutoSize = True
        Me.chkPS2.Location = New System.Drawing.Point(288, 45)
        Me.chkPS2.Name = "chkPS2"
        Me.chkPS2.Size = New System.Drawing.Size(47, 17)
        Me.chkPS2.TabIndex = 248
        Me.chkPS2.Text = "TPS"
        Me.chkPS2.UseVisualStyleBackColor = True
        '
        'txtComunicationType3
        '
        Me.txtComunicationType3.Location = New System.Drawing.Point(132, 97)
        Me.txtComunicationType3.Margin = New System.Windows.Forms.Padding(5)
        Me.txtComunicationType3.MaxLength = 50
        Me.txtComunicationType3.Name = "txtComunicationType3"
        Me.txtComunicationType3.Size = New System.Drawing.Size(140, 21)
        Me.txtComunicationType3.TabIndex = 7
        '
        'chkPS1
        '
        Me.chkPS1.AutoSize = True
        Me.chkPS1.Location = New System.Drawing.Point(288, 18)
        Me.chkPS1.Name = "chkPS1"
        Me.chkPS1.Size = New System.Drawing.Size(47, 17)
        Me.chkPS1.TabIndex = 246
        Me.chkPS1.Text = "TPS"
        Me.chkPS1.UseVisualStyleBackColor = True
        '
        'txtComunicationType2
        '
        Me.txtComunicationType2.Location = New System.Drawing.Point(132, 43)
        Me.txtComunicationType2.Margin = New System.Windows.Forms.Padding(5)
        Me.txtComunicationType2.Name = "txtComunicationType2"
        Me.txtComunicationType2.Size = New System.Drawing.Size(140, 21)
        Me.txtComunicationType2.TabIndex = 3
        '
        'lblComunicationType1
        '
        Me.lblComunicationType1.Location = New System.Drawing.Point(7, 19)
        Me.lblComunicationType1.Margin = New System.Windows.Forms.Padding(5)
        Me.lblComunicationType1.Name = "lblComunicationType1"
        Me.lblComunicationType1.Size = New System.Drawing.Size(104, 16)
        Me.lblComunicationType1.TabIndex = 0
        Me.lblComunicationType1.Text = "Phone:"
        '
        'txtComunicationType1
        '
        Me.txtComunicationType1.Location = New System.Drawing.Point(132, 16)
        Me.txtComunicationType1.Margin = New System.Windows.Forms.Padding(5)
        Me.txtComunicationType1.Name = "txtComunicationType1"
        Me.txtComunicationType1.Size = New System.Drawing.Size(140, 21)
        Me.txtComunicationType1.TabIndex = 1
        '
        'lblComunicationType2
        '
        Me.lblComunicationType2.BackColor = System.Drawing.Color.Transparent
        Me.lblComunicationType2.Location = New System.Drawing.Point(7, 46)
        Me.lblComunicationType2.Margin = New System.Windows.Forms.Padding(5)
        Me.lblComunicationType2.Name = "lblComunicationType2"
        Me.lblComunicationType2.Size = New System.Drawing.Size(104, 16)
        Me.lblComunicationType2.TabIndex = 2
        Me.lblComunicationType2.Text = "Mobile:"
        '
        'lblComunicationType3
        '
        Me.lblComunicationType3.Location = New System.Drawing.Point(7, 100)
        Me.lblComunicationType3.Margin = New System.Windows.Forms.Padding(5)
        Me.lblComunicationType3.Name = "lblComunicationType3"
        Me.lblComunicationType3.Size = New System.Drawing.Size(104, 16)
        Me.lblComunicationType3.TabIndex = 6
        Me.lblComunicationType3.Text = "Email:"
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.Red
        Me.Label46.Location = New System.Drawing.Point(269, 45)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(11, 17)
        Me.Label46.TabIndex = 230
        Me.Label46.Text = "*"
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Red
        Me.Label45.Location = New System.Drawing.Point(269, 18)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(11, 17)
        Me.Label45.TabIndex = 229
        Me.Label45.Text = "*"
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Red
        Me.Label47.Location = New System.Drawing.Point(269, 99)
        Me.Label47.Name = "Label47"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
