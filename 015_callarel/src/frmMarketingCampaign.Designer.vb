Partial Class frmMarketingCampaign
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMarketingCampaign))
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.dgvSelection = New System.Windows.Forms.DataGridView()
        Me.tmrProgress = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnProcessingSequence = New System.Windows.Forms.Button()
        Me.btnRefreshCampaign = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnNewCopy = New System.Windows.Forms.Button()
        Me.btnCurrentStatus = New System.Windows.Forms.Button()
        Me.btnFinishCampaign = New System.Windows.Forms.Button()
        Me.tcMain = New System.Windows.Forms.TabControl()
        Me.tpCampaign = New System.Windows.Forms.TabPage()
        Me.gbDateSequence = New System.Windows.Forms.GroupBox()
        Me.rbtPastDatesFirst = New System.Windows.Forms.RadioButton()
        Me.rbtFutureDatesFirst = New System.Windows.Forms.RadioButton()
        Me.lblProcessingSequenceNote = New System.Windows.Forms.Label()
        Me.cmbProcessingSequence = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.gbEmailOption = New System.Windows.Forms.GroupBox()
        Me.pnlAllContacts = New System.Windows.Forms.Panel()
        Me.rbtAllContactsPreferred = New System.Windows.Forms.RadioButton()
        Me.rbtAllContactsAll = New System.Windows.Forms.RadioButton()
        Me.rbtAllContacts = New System.Windows.Forms.RadioButton()
        Me.rbtMainContactOnly = New System.Windows.Forms.RadioButton()
        Me.pnlMainContact = New System.Windows.Forms.Panel()
        Me.rbtMainContactPreferred = New System.Windows.Forms.RadioButton()
        Me.rbtMainContactAll = New System.Windows.Forms.RadioButton()
        Me.cbSalesChannel = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.RichTextBox()
        Me.lblNoteDesc = New System.Windows.Forms.Label()
        Me.btnSearchManager = New System.Windows.Forms.Button()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.gbEstimate = New System.Windows.Forms.GroupBox()
        Me.txtEstimateGP = New callarel.CurrencyTextBox()
        Me.txtEstimateRevenue = New callarel.CurrencyTextBox()
        Me.txtEstimateCost = New callarel.CurrencyTextBox()
        Me.lblEstimateGP = New System.Windows.Forms.Label()
        Me.lblEstimateRevenue = New System.Windows.Forms.Label()
        Me.lblEstimateCost = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpChannel = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.rbOther = New System.Windows.Forms.RadioButton()
        Me.rbSMS = New System.Windows.Forms.RadioButton()
        Me.rbEmail = New System.Windows.Forms.RadioButton()
        Me.rbMailMerge = New System.Windows.Forms.RadioButton()
        Me.rbCall = New System.Windows.Forms.RadioButton()
        Me.txtManager = New System.Windows.Forms.TextBox()
        Me.txtObjective = New System.Windows.Forms.TextBox()
        Me.lblVatCompaignCategory = New System.Windows.Forms.Label()
        Me.lblValCampaignGroup = New System.Windows.Forms.Label()
        Me.cbCompaignCategory = New System.Windows.Forms.ComboBox()
        Me.cbCampaignGroup = New System.Windows.Forms.ComboBox()
        Me.lblReqCampaignName = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCampaignName = New System.Windows.Forms.TextBox()
        Me.lblCampaignName = New System.Windows.Forms.Label()
        Me.lblObjective = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.lblManager = New System.Windows.Forms.Label()
        Me.lblCampaignGroup = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.tpProspectList = New System.Windows.Forms.TabPage()
        Me.dvgQuery = New System.Windows.Forms.DataGridView()
        Me.btnNewQuery = New System.Windows.Forms.Button()
        Me.btnSelectQuery = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lnkViewSheduler = New System.Windows.Forms.LinkLabel()
        Me.chkPopulateProspectsByScheduler = New System.Windows.Forms.CheckBox()
        Me.lblRefineNote = New System.Windows.Forms.Label()
        Me.btnRefineEditQuery2 = New System.Windows.Forms.Button()
        Me.lnkNumberOfProspects = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnRunQuery = New System.Windows.Forms.Button()
        Me.txtQuery = New System.Windows.Forms.RichTextBox()
        Me.lblQuery = New System.Windows.Forms.Label()
        Me.btnSelectNewQuery = New System.Windows.Forms.Button()
        Me.txtQueryName = New System.Windows.Forms.TextBox()
        Me.lblQueryName = New System.Windows.Forms.Label()
        Me.tpAllocation = New System.Windows.Forms.TabPage()
        Me.pnlAllocationTypeButtons = New System.Windows.Forms.Panel()
        Me.cmbAllocationOption = New System.Windows.Forms.ComboBox()
        Me.lblRemove = New System.Windows.Forms.Label()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.btnAllocationOptions = New System.Windows.Forms.Button()
        Me.btnRemoveSelectedProspect = New System.Windows.Forms.Button()
        Me.tcAllocation = New System.Windows.Forms.TabControl()
        Me.tpBasicAllocation = New System.Windows.Forms.TabPage()
        Me.pnlSpecificAllocation = New System.Windows.Forms.Panel()
        Me.gbBasicAllocationPartOne = New System.Windows.Forms.GroupBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtAllocateToSpecificByName = New System.Windows.Forms.TextBox()
        Me.rbtAllocateToSpecificByName = New System.Windows.Forms.RadioButton()
        Me.rbtAllocateToSpecificAll = New System.Windows.Forms.RadioButton()
        Me.pnlBasicAllocationPartTwo = New System.Windows.Forms.Panel()
        Me.btnReassign = New System.Windows.Forms.Button()
        Me.txtUnallocateCount = New System.Windows.Forms.TextBox()
        Me.txtReassignCount = New System.Windows.Forms.TextBox()
        Me.btnUnallocate = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbProspectsTo = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbProspectsFrom = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnViewListAllocate = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnQueryAndAllocate = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAllocateCount = New System.Windows.Forms.TextBox()
        Me.lblAllocateDesc = New System.Windows.Forms.Label()
        Me.btnAllocate = New System.Windows.Forms.Button()
        Me.lnkUnAllocatedProspects = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tpAdvancedAllocation = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.btnAdvancedReassign = New System.Windows.Forms.Button()
        Me.txtAdvancedUnallocate = New System.Windows.Forms.TextBox()
        Me.txtAdvancedReassign = New System.Windows.Forms.TextBox()
        Me.txtAdvancedAllocate = New System.Windows.Forms.TextBox()
        Me.btnAnvancedUnallocate = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cbAdvancedProspectTo = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cbAdvancedProspectsFrom = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btnAdvancedAllocate = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dgvAdvancedAllocationDetails = New System.Windows.Forms.DataGridView()
        Me.pnlAllocationTypes = New System.Windows.Forms.Panel()
        Me.grpAllocationOptions = New System.Windows.Forms.GroupBox()
        Me.rbAllocateToAccountMamager = New System.Windows.Forms.RadioButton()
        Me.rbAllocateToSpecific = New System.Windows.Forms.RadioButton()
        Me.rbAllocateToOriginalSite = New System.Windows.Forms.RadioButton()
        Me.rbAllocateToPool = New System.Windows.Forms.RadioButton()
        Me.pnlAllocationTypeDetails = New System.Windows.Forms.Panel()
        Me.gbSelection = New System.Windows.Forms.GroupBox()
        Me.lblUnAllocatedProspectsReason = New System.Windows.Forms.Label()
        Me.lnkViewUnAllocatedProspects = New System.Windows.Forms.LinkLabel()
        Me.dgvAllocationOptions = New System.Windows.Forms.DataGridView()
        Me.chkSelectAllAllocations = New System.Windows.Forms.CheckBox()
        Me.gpAutoAllocateToAccMgr = New System.Windows.Forms.GroupBox()
        Me.lnkAutoAllocatedProspectsToAccMgr = New System.Windows.Forms.LinkLabel()
        Me.btnAutoAllocateToAccMgr = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblOriginatingSiteFooter = New System.Windows.Forms.Label()
        Me.lblPoolFooter = New System.Windows.Forms.Label()
        Me.lblAccountManagerFooter = New System.Windows.Forms.Label()
        Me.lblSpecificFooter = New System.Windows.Forms.Label()
        Me.tpMailMerge = New System.Windows.Forms.TabPage()
        Me.gbMailMerge = New System.Windows.Forms.GroupBox()
        Me.grpMailMergeOptions = New System.Windows.Forms.GroupBox()
        Me.rbMailMergeExport = New System.Windows.Forms.RadioButton()
        Me.rbMailMergePrint = New System.Windows.Forms.RadioButton()
        Me.pnlMailMergePrint = New System.Windows.Forms.Panel()
        Me.lvMailMerge = New System.Windows.Forms.ListView()
        Me.btnMailMergePrint = New System.Windows.Forms.Button()
        Me.btnMailMergePrinterSelect = New System.Windows.Forms.Button()
        Me.txtMailMergePrinterPath = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnMailMergeAttRemove = New System.Windows.Forms.Button()
        Me.btnMailMergeAttAdd = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblDoc = New System.Windows.Forms.Label()
        Me.btnMailMergeDocView = New System.Windows.Forms.Button()
        Me.cbMailMergeDocuments = New System.Windows.Forms.ComboBox()
        Me.pnlMailMergeExport = New System.Windows.Forms.Panel()
        Me.lnkMailMergeSelectNone = New System.Windows.Forms.LinkLabel()
        Me.lnkMailMergeSelectAll = New System.Windows.Forms.LinkLabel()
        Me.chkMailMergeList = New System.Windows.Forms.CheckedListBox()
        Me.btnMailMergeExport = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnMailMergeExportFileSelect = New System.Windows.Forms.Button()
        Me.txtMailMergeExportFileName = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tpAllocationEmail = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmbAllocationOptionEmail = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.btnAllocationOptionsEmail = New System.Windows.Forms.Button()
        Me.btnRemoveSelectedProspectEmail = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtEmailByName = New System.Windows.Forms.TextBox()
        Me.rbtAllocateProspectEmailByName = New System.Windows.Forms.RadioButton()
        Me.rbtAllocateProspectEmailAll = New System.Windows.Forms.RadioButton()
        Me.btnReassignEmail = New System.Windows.Forms.Button()
        Me.txtUnallocateCountEmail = New System.Windows.Forms.TextBox()
        Me.txtReassignCountEmail = New System.Windows.Forms.TextBox()
        Me.txtAllocateCountEmail = New System.Windows.Forms.TextBox()
        Me.btnUnallocateEmail = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cbProspectsToEmail = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cbProspectsFromEmail = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.btnAllocateEmail = New System.Windows.Forms.Button()
        Me.lnkUnAllocatedProspectsEmail = New System.Windows.Forms.LinkLabel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lblUnAllocatedProspectsReasonEmail = New System.Windows.Forms.Label()
        Me.lnkViewUnAllocatedProspectsEmail = New System.Windows.Forms.LinkLabel()
        Me.dgvAllocationOptionsEmail = New System.Windows.Forms.DataGridView()
        Me.chkSelectAllAllocationsEmail = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.tpEmail = New System.Windows.Forms.TabPage()
        Me.gbEmail = New System.Windows.Forms.GroupBox()
        Me.btnEmailAccountAuthentication = New System.Windows.Forms.Button()
        Me.dgvSendingEmails = New System.Windows.Forms.DataGridView()
        Me.lblProgrssStatus = New System.Windows.Forms.Label()
        Me.pbEmailSend = New System.Windows.Forms.ProgressBar()
        Me.txtEmailBody = New System.Windows.Forms.RichTextBox()
        Me.lvCampaignAttcahments = New System.Windows.Forms.ListView()
        Me.pnlEmailHTMLSourceFile = New System.Windows.Forms.Panel()
        Me.lblHtmlSourceFile = New System.Windows.Forms.Label()
        Me.btnSelectEmailHTMLSourceFile = New System.Windows.Forms.Button()
        Me.txtEmailHtmlSourceFilePath = New System.Windows.Forms.TextBox()
        Me.grbCommunicationMediaType = New System.Windows.Forms.GroupBox()
        Me.rbEmailText = New System.Windows.Forms.RadioButton()
        Me.rbHTML = New System.Windows.Forms.RadioButton()
        Me.btnEmailSend = New System.Windows.Forms.Button()
        Me.btnEmailPreview = New System.Windows.Forms.Button()
        Me.btnEmailAddField = New System.Windows.Forms.Button()
        Me.lblBody = New System.Windows.Forms.Label()
        Me.btnEMailAttRemove = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnEMailAttAdd = New System.Windows.Forms.Button()
        Me.txtEmailFrom = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtEmailSubject = New System.Windows.Forms.TextBox()
        Me.tpSMS = New System.Windows.Forms.TabPage()
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel()
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel()
        Me.chkSMSListFields = New System.Windows.Forms.CheckedListBox()
        Me.btnSMSExport = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnSMSFileNameBrowse = New System.Windows.Forms.Button()
        Me.txtSMSFileName = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.tcMain.SuspendLayout()
        Me.tpCampaign.SuspendLayout()
        Me.gbDateSequence.SuspendLayout()
        Me.gbEmailOption.SuspendLayout()
        Me.pnlAllContacts.SuspendLayout()
        Me.pnlMainContact.SuspendLayout()
        Me.gbEstimate.SuspendLayout()
        Me.grpChannel.SuspendLayout()
        Me.tpProspectList.SuspendLayout()
        CType(Me.dvgQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.tpAllocation.SuspendLayout()
        Me.pnlAllocationTypeButtons.SuspendLayout()
        Me.tcAllocation.SuspendLayout()
        Me.tpBasicAllocation.SuspendLayout()
        Me.pnlSpecificAllocation.SuspendLayout()
        Me.gbBasicAllocationPartOne.SuspendLayout()
        Me.pnlBasicAllocationPartTwo.SuspendLayout()
        Me.tpAdvancedAllocation.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvAdvancedAllocationDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAllocationTypes.SuspendLayout()
        Me.grpAllocationOptions.SuspendLayout()
        Me.pnlAllocationTypeDetails.SuspendLayout()
        Me.gbSelection.SuspendLayout()
        CType(Me.dgvAllocationOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpAutoAllocateToAccMgr.SuspendLayout()
        Me.tpMailMerge.SuspendLayout()
        Me.gbMailMerge.SuspendLayout()
        Me.grpMailMergeOptions.SuspendLayout()
        Me.pnlMailMergePrint.SuspendLayout()
        Me.pnlMailMergeExport.SuspendLayout()
        Me.tpAllocationEmail.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.dgvAllocationOptionsEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.tpEmail.SuspendLayout()
        Me.gbEmail.SuspendLayout()
        CType(Me.dgvSendingEmails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEmailHTMLSourceFile.SuspendLayout()
        Me.grbCommunicationMediaType.SuspendLayout()
        Me.tpSMS.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(5, 263)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox1.TabIndex = 4
        Me.CheckBox1.Text = "Select All"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(6, 20)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 22
        Me.DataGridView1.Size = New System.Drawing.Size(234, 203)
        Me.DataGridView1.TabIndex = 29
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Location = New System.Drawing.Point(5, 263)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.chkSelectAll.TabIndex = 4
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'dgvSelection
        '
        Me.dgvSelection.AllowUserToAddRows = False
        Me.dgvSelection.AllowUserToDeleteRows = False
        Me.dgvSelection.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSelection.Location = New System.Drawing.Point(6, 20)
        Me.dgvSelection.Name = "dgvSelection"
        Me.dgvSelection.ReadOnly = True
        Me.dgvSelection.RowHeadersWidth = 22
        Me.dgvSelection.Size = New System.Drawing.Size(234, 203)
        Me.dgvSelection.TabIndex = 29
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.btnProcessingSequence)
        Me.Panel3.Controls.Add(Me.btnRefreshCampaign)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.btnNew)
        Me.Panel3.Controls.Add(Me.btnSave)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Controls.Add(Me.btnNewCopy)
        Me.Panel3.Controls.Add(Me.btnCurrentStatus)
        Me.Panel3.Controls.Add(Me.btnFinishCampaign)
        Me.Panel3.Location = New System.Drawing.Point(13, 544)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(846, 57)
        Me.Panel3.TabIndex = 23
        '
        'btnProcessingSequence
        '
        Me.btnProcessingSequence.BackgroundImage = CType(resources.GetObject("btnProcessingSequence.BackgroundImage"), System.Drawing.Image)
        Me.btnProcessingSequence.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProcessingSequence.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProcessingSequence.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProcessingSequence.Image = WinResourceFile.btn_data_refresh31
        Me.btnProcessingSequence.Location = New System.Drawing.Point(481, 11)
        Me.btnProcessingSequence.Name = "btnProcessingSequence"
        Me.btnProcessingSequence.Size = New System.Drawing.Size(137, 38)
        Me.btnProcessingSequence.TabIndex = 158
        Me.btnProcessingSequence.Text = "Update Processing Sequence"
        Me.btnProcessingSequence.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnRefreshCampaign
        '
        Me.btnRefreshCampaign.BackgroundImage = CType(resources.GetObject("btnRefreshCampaign.BackgroundImage"), System.Drawing.Image)
        Me.btnRefreshCampaign.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRefreshCampaign.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRefreshCampaign.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefreshCampaign.Image = WinResourceFile.ss_main_refresh
        Me.btnRefreshCampaign.Location = New System.Drawing.Point(386, 11)
        Me.btnRefreshCampaign.Name = "btnRefreshCampaign"
        Me.btnRefreshCampaign.Size = New System.Drawing.Size(90, 38)
        Me.btnRefreshCampaign.TabIndex = 157
        Me.btnRefreshCampaign.Text = "Refresh"
        Me.btnRefreshCampaign.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(2, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(842, 1)
        Me.GroupBox2.TabIndex = 156
        Me.GroupBox2.TabStop = False
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(2, 11)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 81
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(651, 11)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 85
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(746, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 86
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNewCopy
        '
        Me.btnNewCopy.BackgroundImage = CType(resources.GetObject("btnNewCopy.BackgroundImage"), System.Drawing.Image)
        Me.btnNewCopy.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewCopy.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewCopy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewCopy.Image = WinResourceFile.ss_sub_new
        Me.btnNewCopy.Location = New System.Drawing.Point(98, 11)
        Me.btnNewCopy.Name = "btnNewCopy"
        Me.btnNewCopy.Size = New System.Drawing.Size(90, 38)
        Me.btnNewCopy.TabIndex = 82
        Me.btnNewCopy.Text = "New Copy"
        Me.btnNewCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCurrentStatus
        '
        Me.btnCurrentStatus.BackgroundImage = CType(resources.GetObject("btnCurrentStatus.BackgroundImage"), System.Drawing.Image)
        Me.btnCurrentStatus.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCurrentStatus.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCurrentStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCurrentStatus.Image = WinResourceFile._24_campaign_stop
        Me.btnCurrentStatus.Location = New System.Drawing.Point(194, 11)
        Me.btnCurrentStatus.Name = "btnCurrentStatus"
        Me.btnCurrentStatus.Size = New System.Drawing.Size(90, 38)
        Me.btnCurrentStatus.TabIndex = 83
        Me.btnCurrentStatus.Text = "Stop Campaign"
        Me.btnCurrentStatus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnFinishCampaign
        '
        Me.btnFinishCampaign.BackgroundImage = CType(resources.GetObject("btnFinishCampaign.BackgroundImage"), System.Drawing.Image)
        Me.btnFinishCampaign.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFinishCampaign.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFinishCampaign.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFinishCampaign.Image = WinResourceFile._24_campaign_finish
        Me.btnFinishCampaign.Location = New System.Drawing.Point(290, 11)
        Me.btnFinishCampaign.Name = "btnFinishCampaign"
        Me.btnFinishCampaign.Size = New System.Drawing.Size(90, 38)
        Me.btnFinishCampaign.TabIndex = 84
        Me.btnFinishCampaign.Text = "Finish Campaign"
        Me.btnFinishCampaign.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tcMain
        '
        Me.tcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcMain.Controls.Add(Me.tpCampaign)
        Me.tcMain.Controls.Add(Me.tpProspectList)
        Me.tcMain.Controls.Add(Me.tpAllocation)
        Me.tcMain.Controls.Add(Me.tpMailMerge)
        Me.tcMain.Controls.Add(Me.tpAllocationEmail)
        Me.tcMain.Controls.Add(Me.tpEmail)
        Me.tcMain.Controls.Add(Me.tpSMS)
        Me.tcMain.Location = New System.Drawing.Point(13, 13)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(846, 529)
        Me.tcMain.TabIndex = 19
        '
        'tpCampaign
        '
        Me.tpCampaign.BackColor = System.Drawing.Color.Transparent
        Me.tpCampaign.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpCampaign.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpCampaign.Controls.Add(Me.gbDateSequence)
        Me.tpCampaign.Controls.Add(Me.lblProcessingSequenceNote)
        Me.tpCampaign.Controls.Add(Me.cmbProcessingSequence)
        Me.tpCampaign.Controls.Add(Me.Label26)
        Me.tpCampaign.Controls.Add(Me.gbEmailOption)
        Me.tpCampaign.Controls.Add(Me.cbSalesChannel)
        Me.tpCampaign.Controls.Add(Me.Label20)
        Me.tpCampaign.Controls.Add(Me.lblStatus)
        Me.tpCampaign.Controls.Add(Me.dtpEndDate)
        Me.tpCampaign.Controls.Add(Me.lblEndDate)
        Me.tpCampaign.Controls.Add(Me.dtpStartDate)
        Me.tpCampaign.Controls.Add(Me.lblStartDate)
        Me.tpCampaign.Controls.Add(Me.txtNotes)
        Me.tpCampaign.Controls.Add(Me.lblNoteDesc)
        Me.tpCampaign.Controls.Add(Me.btnSearchManager)
        Me.tpCampaign.Controls.Add(Me.lblNotes)
        Me.tpCampaign.Controls.Add(Me.gbEstimate)
        Me.tpCampaign.Controls.Add(Me.Label1)
        Me.tpCampaign.Controls.Add(Me.grpChannel)
        Me.tpCampaign.Controls.Add(Me.txtManager)
        Me.tpCampaign.Controls.Add(Me.txtObjective)
        Me.tpCampaign.Controls.Add(Me.lblVatCompaignCategory)
        Me.tpCampaign.Controls.Add(Me.lblValCampaignGroup)
        Me.tpCampaign.Controls.Add(Me.cbCompaignCategory)
        Me.tpCampaign.Controls.Add(Me.cbCampaignGroup)
        Me.tpCampaign.Controls.Add(Me.lblReqCampaignName)
        Me.tpCampaign.Controls.Add(Me.lblDescription)
        Me.tpCampaign.Controls.Add(Me.txtDescription)
        Me.tpCampaign.Controls.Add(Me.Label13)
        Me.tpCampaign.Controls.Add(Me.txtCampaignName)
        Me.tpCampaign.Controls.Add(Me.lblCampaignName)
        Me.tpCampaign.Controls.Add(Me.lblObjective)
        Me.tpCampaign.Controls.Add(Me.lblCode)
        Me.tpCampaign.Controls.Add(Me.lblManager)
        Me.tpCampaign.Controls.Add(Me.lblCampaignGroup)
        Me.tpCampaign.Controls.Add(Me.txtCode)
        Me.tpCampaign.Location = New System.Drawing.Point(4, 22)
        Me.tpCampaign.Name = "tpCampaign"
        Me.tpCampaign.Size = New System.Drawing.Size(838, 503)
        Me.tpCampaign.TabIndex = 0
        Me.tpCampaign.Text = "Campaign"
        Me.tpCampaign.UseVisualStyleBackColor = True
        '
        'gbDateSequence
        '
        Me.gbDateSequence.Controls.Add(Me.rbtPastDatesFirst)
        Me.gbDateSequence.Controls.Add(Me.rbtFutureDatesFirst)
        Me.gbDateSequence.Location = New System.Drawing.Point(468, 304)
        Me.gbDateSequence.Name = "gbDateSequence"
        Me.gbDateSequence.Size = New System.Drawing.Size(339, 60)
        Me.gbDateSequence.TabIndex = 161
        Me.gbDateSequence.TabStop = False
        Me.gbDateSequence.Text = "Date Sequence"
        Me.gbDateSequence.Visible = False
        '
        'rbtPastDatesFirst
        '
        Me.rbtPastDatesFirst.AutoSize = True
        Me.rbtPastDatesFirst.Location = New System.Drawing.Point(22, 35)
        Me.rbtPastDatesFirst.Name = "rbtPastDatesFirst"
        Me.rbtPastDatesFirst.Size = New System.Drawing.Size(94, 17)
        Me.rbtPastDatesFirst.TabIndex = 16
        Me.rbtPastDatesFirst.Text = "Past dates first"
        Me.rbtPastDatesFirst.UseVisualStyleBackColor = True
        '
        'rbtFutureDatesFirst
        '
        Me.rbtFutureDatesFirst.AutoSize = True
        Me.rbtFutureDatesFirst.Checked = True
        Me.rbtFutureDatesFirst.Location = New System.Drawing.Point(22, 16)
        Me.rbtFutureDatesFirst.Name = "rbtFutureDatesFirst"
        Me.rbtFutureDatesFirst.Size = New System.Drawing.Size(103, 17)
        Me.rbtFutureDatesFirst.TabIndex = 13
        Me.rbtFutureDatesFirst.TabStop = True
        Me.rbtFutureDatesFirst.Text = "Future dates first"
        Me.rbtFutureDatesFirst.UseVisualStyleBackColor = True
        '
        'lblProcessingSequenceNote
        '
        Me.lblProcessingSequenceNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessingSequenceNote.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblProcessingSequenceNote.Location = New System.Drawing.Point(165, 338)
        Me.lblProcessingSequenceNote.Name = "lblProcessingSequenceNote"
        Me.lblProcessingSequenceNote.Size = New System.Drawing.Size(278, 30)
        Me.lblProcessingSequenceNote.TabIndex = 161
        Me.lblProcessingSequenceNote.Text = "* The records will be retrieved by last name of consumer    and by name of company f" & _
    "or corporate customers"
        '
        'cmbProcessingSequence
        '
        Me.cmbProcessingSequence.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProcessingSequence.Location = New System.Drawing.Point(168, 314)
        Me.cmbProcessingSequence.Name = "cmbProcessingSequence"
        Me.cmbProcessingSequence.Size = New System.Drawing.Size(202, 21)
        Me.cmbProcessingSequence.TabIndex = 159
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(11, 318)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(132, 13)
        Me.Label26.TabIndex = 160
        Me.Label26.Text = "Record Display Sequence:"
        '
        'gbEmailOption
        '
        Me.gbEmailOption.Controls.Add(Me.pnlAllContacts)
        Me.gbEmailOption.Controls.Add(Me.rbtAllContacts)
        Me.gbEmailOption.Controls.Add(Me.rbtMainContactOnly)
        Me.gbEmailOption.Controls.Add(Me.pnlMainContact)
        Me.gbEmailOption.Location = New System.Drawing.Point(467, 162)
        Me.gbEmailOption.Name = "gbEmailOption"
        Me.gbEmailOption.Size = New System.Drawing.Size(339, 136)
        Me.gbEmailOption.TabIndex = 24
        Me.gbEmailOption.TabStop = False
        Me.gbEmailOption.Text = "Email Options"
        Me.gbEmailOption.Visible = False
        '
        'pnlAllContacts
        '
        Me.pnlAllContacts.Controls.Add(Me.rbtAllContactsPreferred)
        Me.pnlAllContacts.Controls.Add(Me.rbtAllContactsAll)
        Me.pnlAllContacts.Location = New System.Drawing.Point(38, 93)
        Me.pnlAllContacts.Name = "pnlAllContacts"
        Me.pnlAllContacts.Size = New System.Drawing.Size(260, 41)
        Me.pnlAllContacts.TabIndex = 160
        '
        'rbtAllContactsPreferred
        '
        Me.rbtAllContactsPreferred.AutoSize = True
        Me.rbtAllContactsPreferred.Checked = True
        Me.rbtAllContactsPreferred.Location = New System.Drawing.Point(19, 1)
        Me.rbtAllContactsPreferred.Name = "rbtAllContactsPreferred"
        Me.rbtAllContactsPreferred.Size = New System.Drawing.Size(175, 17)
        Me.rbtAllContactsPreferred.TabIndex = 14
        Me.rbtAllContactsPreferred.TabStop = True
        Me.rbtAllContactsPreferred.Text = "Email to preferred address only"
        Me.rbtAllContactsPreferred.UseVisualStyleBackColor = True
        '
        'rbtAllContactsAll
        '
        Me.rbtAllContactsAll.AutoSize = True
        Me.rbtAllContactsAll.Location = New System.Drawing.Point(19, 22)
        Me.rbtAllContactsAll.Name = "rbtAllContactsAll"
        Me.rbtAllContactsAll.Size = New System.Drawing.Size(127, 17)
        Me.rbtAllContactsAll.TabIndex = 15
        Me.rbtAllContactsAll.Text = "Email to all addresses"
        Me.rbtAllContactsAll.UseVisualStyleBackColor = True
        '
        'rbtAllContacts
        '
        Me.rbtAllContacts.AutoSize = True
        Me.rbtAllContacts.Location = New System.Drawing.Point(22, 76)
        Me.rbtAllContacts.Name = "rbtAllContacts"
        Me.rbtAllContacts.Size = New System.Drawing.Size(107, 17)
        Me.rbtAllContacts.TabIndex = 16
        Me.rbtAllContacts.Text = "Email all contacts"
        Me.rbtAllContacts.UseVisualStyleBackColor = True
        '
        'rbtMainContactOnly
        '
        Me.rbtMainContactOnly.AutoSize = True
        Me.rbtMainContactOnly.Checked = True
        Me.rbtMainContactOnly.Location = New System.Drawing.Point(22, 13)
        Me.rbtMainContactOnly.Name = "rbtMainContactOnly"
        Me.rbtMainContactOnly.Size = New System.Drawing.Size(136, 17)
        Me.rbtMainContactOnly.TabIndex = 13
        Me.rbtMainContactOnly.TabStop = True
        Me.rbtMainContactOnly.Text = "Email only main contact"
        Me.rbtMainContactOnly.UseVisualStyleBackColor = True
        '
        'pnlMainContact
        '
        Me.pnlMainContact.Controls.Add(Me.rbtMainContactPreferred)
        Me.pnlMainContact.Controls.Add(Me.rbtMainContactAll)
        Me.pnlMainContact.Location = New System.Drawing.Point(38, 30)
        Me.pnlMainContact.Name = "pnlMainContact"
        Me.pnlMainContact.Size = New System.Drawing.Size(260, 41)
        Me.pnlMainContact.TabIndex = 159
        '
        'rbtMainContactPreferred
        '
        Me.rbtMainContactPreferred.AutoSize = True
        Me.rbtMainContactPreferred.Checked = True
        Me.rbtMainContactPreferred.Location = New System.Drawing.Point(19, 1)
        Me.rbtMainContactPreferred.Name = "rbtMainContactPreferred"
        Me.rbtMainContactPreferred.Size = New System.Drawing.Size(175, 17)
        Me.rbtMainContactPreferred.TabIndex = 14
        Me.rbtMainContactPreferred.TabStop = True
        Me.rbtMainContactPreferred.Text = "Email to preferred address only"
        Me.rbtMainContactPreferred.UseVisualStyleBackColor = True
        '
        'rbtMainContactAll
        '
        Me.rbtMainContactAll.AutoSize = True
        Me.rbtMainContactAll.Location = New System.Drawing.Point(19, 22)
        Me.rbtMainContactAll.Name = "rbtMainContactAll"
        Me.rbtMainContactAll.Size = New System.Drawing.Size(127, 17)
        Me.rbtMainContactAll.TabIndex = 15
        Me.rbtMainContactAll.Text = "Email to all addresses"
        Me.rbtMainContactAll.UseVisualStyleBackColor = True
        '
        'cbSalesChannel
        '
        Me.cbSalesChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSalesChannel.Location = New System.Drawing.Point(168, 227)
        Me.cbSalesChannel.Name = "cbSalesChannel"
        Me.cbSalesChannel.Size = New System.Drawing.Size(202, 21)
        Me.cbSalesChannel.TabIndex = 157
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 231)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(127, 13)
        Me.Label20.TabIndex = 158
        Me.Label20.Text = "Preferred Sales Channel:"
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.White
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.ForeColor = System.Drawing.Color.Green
        Me.lblStatus.Location = New System.Drawing.Point(763, 14)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(43, 13)
        Me.lblStatus.TabIndex = 156
        Me.lblStatus.Text = "Active"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Checked = False
        Me.dtpEndDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndDate.Location = New System.Drawing.Point(168, 285)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.ShowCheckBox = True
        Me.dtpEndDate.Size = New System.Drawing.Size(144, 21)
        Me.dtpEndDate.TabIndex = 9
        '
        'lblEndDate
        '
        Me.lblEndDate.Location = New System.Drawing.Point(12, 289)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(86, 17)
        Me.lblEndDate.TabIndex = 155
        Me.lblEndDate.Text = "End Date:"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Checked = False
        Me.dtpStartDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.Location = New System.Drawing.Point(168, 256)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.ShowCheckBox = True
        Me.dtpStartDate.Size = New System.Drawing.Size(144, 21)
        Me.dtpStartDate.TabIndex = 8
        '
        'lblStartDate
        '
        Me.lblStartDate.Location = New System.Drawing.Point(11, 260)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(86, 17)
        Me.lblStartDate.TabIndex = 153
        Me.lblStartDate.Text = "Start Date:"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(14, 430)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(792, 45)
        Me.txtNotes.TabIndex = 21
        Me.txtNotes.Text = ""
        '
        'lblNoteDesc
        '
        Me.lblNoteDesc.Location = New System.Drawing.Point(11, 481)
        Me.lblNoteDesc.Name = "lblNoteDesc"
        Me.lblNoteDesc.Size = New System.Drawing.Size(327, 17)
        Me.lblNoteDesc.TabIndex = 152
        Me.lblNoteDesc.Text = "* Notes for call center staff or other notes regarding the campaign"
        '
        'btnSearchManager
        '
        Me.btnSearchManager.BackgroundImage = CType(resources.GetObject("btnSearchManager.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchManager.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearchManager.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearchManager.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchManager.Image = WinResourceFile.ss_sub_b2b_16
        Me.btnSearchManager.Location = New System.Drawing.Point(376, 198)
        Me.btnSearchManager.Name = "btnSearchManager"
        Me.btnSearchManager.Size = New System.Drawing.Size(30, 21)
        Me.btnSearchManager.TabIndex = 7
        Me.btnSearchManager.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(11, 414)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(86, 15)
        Me.lblNotes.TabIndex = 151
        Me.lblNotes.Text = "Notes:"
        '
        'gbEstimate
        '
        Me.gbEstimate.Controls.Add(Me.txtEstimateGP)
        Me.gbEstimate.Controls.Add(Me.txtEstimateRevenue)
        Me.gbEstimate.Controls.Add(Me.txtEstimateCost)
        Me.gbEstimate.Controls.Add(Me.lblEstimateGP)
        Me.gbEstimate.Controls.Add(Me.lblEstimateRevenue)
        Me.gbEstimate.Controls.Add(Me.lblEstimateCost)
        Me.gbEstimate.Location = New System.Drawing.Point(12, 366)
        Me.gbEstimate.Name = "gbEstimate"
        Me.gbEstimate.Size = New System.Drawing.Size(795, 42)
        Me.gbEstimate.TabIndex = 149
        Me.gbEstimate.TabStop = False
        Me.gbEstimate.Text = "Estimates"
        '
        'txtEstimateGP
        '
        Me.txtEstimateGP.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtEstimateGP.Location = New System.Drawing.Point(608, 13)
        Me.txtEstimateGP.MaxLength = 10
        Me.txtEstimateGP.Name = "txtEstimateGP"
        Me.txtEstimateGP.Size = New System.Drawing.Size(109, 21)
        Me.txtEstimateGP.TabIndex = 20
        Me.txtEstimateGP.Text = "0.0"
        Me.txtEstimateGP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEstimateRevenue
        '
        Me.txtEstimateRevenue.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtEstimateRevenue.Location = New System.Drawing.Point(402, 13)
        Me.txtEstimateRevenue.MaxLength = 10
        Me.txtEstimateRevenue.Name = "txtEstimateRevenue"
        Me.txtEstimateRevenue.Size = New System.Drawing.Size(109, 21)
        Me.txtEstimateRevenue.TabIndex = 19
        Me.txtEstimateRevenue.Text = "0.0"
        Me.txtEstimateRevenue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEstimateCost
        '
        Me.txtEstimateCost.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtEstimateCost.Location = New System.Drawing.Point(155, 13)
        Me.txtEstimateCost.MaxLength = 10
        Me.txtEstimateCost.Name = "txtEstimateCost"
        Me.txtEstimateCost.Size = New System.Drawing.Size(109, 21)
        Me.txtEstimateCost.TabIndex = 18
        Me.txtEstimateCost.Text = "0.0"
        Me.txtEstimateCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEstimateGP
        '
        Me.lblEstimateGP.AutoSize = True
        Me.lblEstimateGP.Location = New System.Drawing.Point(528, 16)
        Me.lblEstimateGP.Name = "lblEstimateGP"
        Me.lblEstimateGP.Size = New System.Drawing.Size(74, 13)
        Me.lblEstimateGP.TabIndex = 80
        Me.lblEstimateGP.Text = "Estimated GP:"
        '
        'lblEstimateRevenue
        '
        Me.lblEstimateRevenue.AutoSize = True
        Me.lblEstimateRevenue.Location = New System.Drawing.Point(287, 16)
        Me.lblEstimateRevenue.Name = "lblEstimateRevenue"
        Me.lblEstimateRevenue.Size = New System.Drawing.Size(104, 13)
        Me.lblEstimateRevenue.TabIndex = 78
        Me.lblEstimateRevenue.Text = "Estimated Revenue:"
        '
        'lblEstimateCost
        '
        Me.lblEstimateCost.AutoSize = True
        Me.lblEstimateCost.Location = New System.Drawing.Point(50, 16)
        Me.lblEstimateCost.Name = "lblEstimateCost"
        Me.lblEstimateCost.Size = New System.Drawing.Size(83, 13)
        Me.lblEstimateCost.TabIndex = 76
        Me.lblEstimateCost.Text = "Estimated Cost:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(640, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 17)
        Me.Label1.TabIndex = 147
        Me.Label1.Text = "*"
        '
        'grpChannel
        '
        Me.grpChannel.Controls.Add(Me.Label11)
        Me.grpChannel.Controls.Add(Me.rbOther)
        Me.grpChannel.Controls.Add(Me.rbSMS)
        Me.grpChannel.Controls.Add(Me.rbEmail)
        Me.grpChannel.Controls.Add(Me.rbMailMerge)
        Me.grpChannel.Controls.Add(Me.rbCall)
        Me.grpChannel.Location = New System.Drawing.Point(468, 36)
        Me.grpChannel.Name = "grpChannel"
        Me.grpChannel.Size = New System.Drawing.Size(339, 120)
        Me.grpChannel.TabIndex = 12
        Me.grpChannel.TabStop = False
        Me.grpChannel.Text = "Channel"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(322, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(11, 17)
        Me.Label11.TabIndex = 148
        Me.Label11.Text = "*"
        '
        'rbOther
        '
        Me.rbOther.AutoSize = True
        Me.rbOther.Location = New System.Drawing.Point(22, 97)
        Me.rbOther.Name = "rbOther"
        Me.rbOther.Size = New System.Drawing.Size(224, 17)
        Me.rbOther.TabIndex = 17
        Me.rbOther.TabStop = True
        Me.rbOther.Text = "Other[Ex: Tv,cinema,banner,paper advert]"
        Me.rbOther.UseVisualStyleBackColor = True
        '
        'rbSMS
        '
        Me.rbSMS.AutoSize = True
        Me.rbSMS.Location = New System.Drawing.Point(22, 76)
        Me.rbSMS.Name = "rbSMS"
        Me.rbSMS.Size = New System.Drawing.Size(106, 17)
        Me.rbSMS.TabIndex = 16
        Me.rbSMS.TabStop = True
        Me.rbSMS.Text = "SMS[Export only]"
        Me.rbSMS.UseVisualStyleBackColor = True
        '
        'rbEmail
        '
        Me.rbEmail.AutoSize = True
        Me.rbEmail.Location = New System.Drawing.Point(22, 55)
        Me.rbEmail.Name = "rbEmail"
        Me.rbEmail.Size = New System.Drawing.Size(50, 17)
        Me.rbEmail.TabIndex = 15
        Me.rbEmail.TabStop = True
        Me.rbEmail.Text = "Email"
        Me.rbEmail.UseVisualStyleBackColor = True
        '
        'rbMailMerge
        '
        Me.rbMailMerge.AutoSize = True
        Me.rbMailMerge.Location = New System.Drawing.Point(22, 34)
        Me.rbMailMerge.Name = "rbMailMerge"
        Me.rbMailMerge.Size = New System.Drawing.Size(77, 17)
        Me.rbMailMerge.TabIndex = 14
        Me.rbMailMerge.TabStop = True
        Me.rbMailMerge.Text = "Mail Merge"
        Me.rbMailMerge.UseVisualStyleBackColor = True
        '
        'rbCall
        '
        Me.rbCall.AutoSize = True
        Me.rbCall.Location = New System.Drawing.Point(22, 13)
        Me.rbCall.Name = "rbCall"
        Me.rbCall.Size = New System.Drawing.Size(42, 17)
        Me.rbCall.TabIndex = 13
        Me.rbCall.TabStop = True
        Me.rbCall.Text = "Call"
        Me.rbCall.UseVisualStyleBackColor = True
        '
        'txtManager
        '
        Me.txtManager.Location = New System.Drawing.Point(168, 198)
        Me.txtManager.Name = "txtManager"
        Me.txtManager.ReadOnly = True
        Me.txtManager.Size = New System.Drawing.Size(202, 21)
        Me.txtManager.TabIndex = 6
        '
        'txtObjective
        '
        Me.txtObjective.Location = New System.Drawing.Point(168, 145)
        Me.txtObjective.Multiline = True
        Me.txtObjective.Name = "txtObjective"
        Me.txtObjective.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObjective.Size = New System.Drawing.Size(205, 46)
        Me.txtObjective.TabIndex = 5
        '
        'lblVatCompaignCategory
        '
        Me.lblVatCompaignCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVatCompaignCategory.ForeColor = System.Drawing.Color.Red
        Me.lblVatCompaignCategory.Location = New System.Drawing.Point(374, 69)
        Me.lblVatCompaignCategory.Name = "lblVatCompaignCategory"
        Me.lblVatCompaignCategory.Size = New System.Drawing.Size(11, 17)
        Me.lblVatCompaignCategory.TabIndex = 138
        Me.lblVatCompaignCategory.Text = "*"
        '
        'lblValCampaignGroup
        '
        Me.lblValCampaignGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValCampaignGroup.ForeColor = System.Drawing.Color.Red
        Me.lblValCampaignGroup.Location = New System.Drawing.Point(374, 40)
        Me.lblValCampaignGroup.Name = "lblValCampaignGroup"
        Me.lblValCampaignGroup.Size = New System.Drawing.Size(11, 17)
        Me.lblValCampaignGroup.TabIndex = 137
        Me.lblValCampaignGroup.Text = "*"
        '
        'cbCompaignCategory
        '
        Me.cbCompaignCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCompaignCategory.Location = New System.Drawing.Point(168, 66)
        Me.cbCompaignCategory.Name = "cbCompaignCategory"
        Me.cbCompaignCategory.Size = New System.Drawing.Size(202, 21)
        Me.cbCompaignCategory.TabIndex = 3
        '
        'cbCampaignGroup
        '
        Me.cbCampaignGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCampaignGroup.Location = New System.Drawing.Point(168, 35)
        Me.cbCampaignGroup.Name = "cbCampaignGroup"
        Me.cbCampaignGroup.Size = New System.Drawing.Size(202, 21)
        Me.cbCampaignGroup.TabIndex = 2
        '
        'lblReqCampaignName
        '
        Me.lblReqCampaignName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReqCampaignName.ForeColor = System.Drawing.Color.Red
        Me.lblReqCampaignName.Location = New System.Drawing.Point(374, 15)
        Me.lblReqCampaignName.Name = "lblReqCampaignName"
        Me.lblReqCampaignName.Size = New System.Drawing.Size(11, 17)
        Me.lblReqCampaignName.TabIndex = 134
        Me.lblReqCampaignName.Text = "*"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(11, 97)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(64, 13)
        Me.lblDescription.TabIndex = 133
        Me.lblDescription.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(168, 93)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(205, 46)
        Me.txtDescription.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 69)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(106, 13)
        Me.Label13.TabIndex = 131
        Me.Label13.Text = "Campaign Category:"
        '
        'txtCampaignName
        '
        Me.txtCampaignName.Location = New System.Drawing.Point(168, 11)
        Me.txtCampaignName.Name = "txtCampaignName"
        Me.txtCampaignName.Size = New System.Drawing.Size(202, 21)
        Me.txtCampaignName.TabIndex = 1
        '
        'lblCampaignName
        '
        Me.lblCampaignName.AutoSize = True
        Me.lblCampaignName.Location = New System.Drawing.Point(11, 15)
        Me.lblCampaignName.Name = "lblCampaignName"
        Me.lblCampaignName.Size = New System.Drawing.Size(88, 13)
        Me.lblCampaignName.TabIndex = 129
        Me.lblCampaignName.Text = "Campaign Name:"
        '
        'lblObjective
        '
        Me.lblObjective.Location = New System.Drawing.Point(11, 147)
        Me.lblObjective.Name = "lblObjective"
        Me.lblObjective.Size = New System.Drawing.Size(78, 14)
        Me.lblObjective.TabIndex = 128
        Me.lblObjective.Text = "Objective:"
        '
        'lblCode
        '
        Me.lblCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCode.Location = New System.Drawing.Point(465, 15)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(64, 17)
        Me.lblCode.TabIndex = 124
        Me.lblCode.Text = "Code:"
        '
        'lblManager
        '
        Me.lblManager.Location = New System.Drawing.Point(11, 201)
        Me.lblManager.Name = "lblManager"
        Me.lblManager.Size = New System.Drawing.Size(86, 17)
        Me.lblManager.TabIndex = 125
        Me.lblManager.Text = "Manager:"
        '
        'lblCampaignGroup
        '
        Me.lblCampaignGroup.Location = New System.Drawing.Point(11, 41)
        Me.lblCampaignGroup.Name = "lblCampaignGroup"
        Me.lblCampaignGroup.Size = New System.Drawing.Size(107, 14)
        Me.lblCampaignGroup.TabIndex = 127
        Me.lblCampaignGroup.Text = "Campaign Group:"
        '
        'txtCode
        '
        Me.txtCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCode.Location = New System.Drawing.Point(531, 12)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(105, 21)
        Me.txtCode.TabIndex = 11
        '
        'tpProspectList
        '
        Me.tpProspectList.BackColor = System.Drawing.Color.Transparent
        Me.tpProspectList.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpProspectList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpProspectList.Controls.Add(Me.dvgQuery)
        Me.tpProspectList.Controls.Add(Me.btnNewQuery)
        Me.tpProspectList.Controls.Add(Me.btnSelectQuery)
        Me.tpProspectList.Controls.Add(Me.GroupBox1)
        Me.tpProspectList.Controls.Add(Me.lblRefineNote)
        Me.tpProspectList.Controls.Add(Me.btnRefineEditQuery2)
        Me.tpProspectList.Controls.Add(Me.lnkNumberOfProspects)
        Me.tpProspectList.Controls.Add(Me.Label2)
        Me.tpProspectList.Controls.Add(Me.btnRunQuery)
        Me.tpProspectList.Controls.Add(Me.txtQuery)
        Me.tpProspectList.Controls.Add(Me.lblQuery)
        Me.tpProspectList.Controls.Add(Me.btnSelectNewQuery)
        Me.tpProspectList.Controls.Add(Me.txtQueryName)
        Me.tpProspectList.Controls.Add(Me.lblQueryName)
        Me.tpProspectList.Location = New System.Drawing.Point(4, 22)
        Me.tpProspectList.Name = "tpProspectList"
        Me.tpProspectList.Size = New System.Drawing.Size(838, 503)
        Me.tpProspectList.TabIndex = 1
        Me.tpProspectList.Text = "Prospect List"
        Me.tpProspectList.UseVisualStyleBackColor = True
        '
        'dvgQuery
        '
        Me.dvgQuery.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dvgQuery.Location = New System.Drawing.Point(117, 57)
        Me.dvgQuery.Name = "dvgQuery"
        Me.dvgQuery.Size = New System.Drawing.Size(607, 181)
        Me.dvgQuery.TabIndex = 166
        '
        'btnNewQuery
        '
        Me.btnNewQuery.BackgroundImage = CType(resources.GetObject("btnNewQuery.BackgroundImage"), System.Drawing.Image)
        Me.btnNewQuery.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNewQuery.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNewQuery.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewQuery.Image = WinResourceFile._24_query_and_allocate
        Me.btnNewQuery.Location = New System.Drawing.Point(423, 13)
        Me.btnNewQuery.Name = "btnNewQuery"
        Me.btnNewQuery.Size = New System.Drawing.Size(93, 38)
        Me.btnNewQuery.TabIndex = 165
        Me.btnNewQuery.Text = "New Query"
        Me.btnNewQuery.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNewQuery.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelectQuery
        '
        Me.btnSelectQuery.BackgroundImage = CType(resources.GetObject("btnSelectQuery.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectQuery.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectQuery.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectQuery.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectQuery.Image = WinResourceFile._24_select_query
        Me.btnSelectQuery.Location = New System.Drawing.Point(325, 13)
        Me.btnSelectQuery.Name = "btnSelectQuery"
        Me.btnSelectQuery.Size = New System.Drawing.Size(93, 38)
        Me.btnSelectQuery.TabIndex = 164
        Me.btnSelectQuery.Text = "Select Query"
        Me.btnSelectQuery.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectQuery.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lnkViewSheduler)
        Me.GroupBox1.Controls.Add(Me.chkPopulateProspectsByScheduler)
        Me.GroupBox1.Location = New System.Drawing.Point(117, 311)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(607, 89)
        Me.GroupBox1.TabIndex = 163
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Scheduler"
        '
        'lnkViewSheduler
        '
        Me.lnkViewSheduler.AutoSize = True
        Me.lnkViewSheduler.Location = New System.Drawing.Point(266, 34)
        Me.lnkViewSheduler.Name = "lnkViewSheduler"
        Me.lnkViewSheduler.Size = New System.Drawing.Size(79, 13)
        Me.lnkViewSheduler.TabIndex = 28
        Me.lnkViewSheduler.TabStop = True
        Me.lnkViewSheduler.Text = "View Scheduler"
        '
        'chkPopulateProspectsByScheduler
        '
        Me.chkPopulateProspectsByScheduler.AutoSize = True
        Me.chkPopulateProspectsByScheduler.Location = New System.Drawing.Point(41, 33)
        Me.chkPopulateProspectsByScheduler.Name = "chkPopulateProspectsByScheduler"
        Me.chkPopulateProspectsByScheduler.Size = New System.Drawing.Size(196, 17)
        Me.chkPopulateProspectsByScheduler.TabIndex = 27
        Me.chkPopulateProspectsByScheduler.Text = "Populate prospects using Scheduler"
        Me.chkPopulateProspectsByScheduler.UseVisualStyleBackColor = True
        '
        'lblRefineNote
        '
        Me.lblRefineNote.Location = New System.Drawing.Point(617, 244)
        Me.lblRefineNote.Name = "lblRefineNote"
        Me.lblRefineNote.Size = New System.Drawing.Size(117, 55)
        Me.lblRefineNote.TabIndex = 162
        Me.lblRefineNote.Text = "Click the button to refine the prospects. Click on the link to view prospects."
        Me.lblRefineNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRefineEditQuery2
        '
        Me.btnRefineEditQuery2.BackgroundImage = CType(resources.GetObject("btnRefineEditQuery2.BackgroundImage"), System.Drawing.Image)
        Me.btnRefineEditQuery2.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRefineEditQuery2.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRefineEditQuery2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefineEditQuery2.Image = WinResourceFile._24_edit_query
        Me.btnRefineEditQuery2.Location = New System.Drawing.Point(521, 244)
        Me.btnRefineEditQuery2.Name = "btnRefineEditQuery2"
        Me.btnRefineEditQuery2.Size = New System.Drawing.Size(93, 38)
        Me.btnRefineEditQuery2.TabIndex = 26
        Me.btnRefineEditQuery2.Text = "Refine/Edit Query"
        Me.btnRefineEditQuery2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lnkNumberOfProspects
        '
        Me.lnkNumberOfProspects.AutoSize = True
        Me.lnkNumberOfProspects.Location = New System.Drawing.Point(459, 257)
        Me.lnkNumberOfProspects.Name = "lnkNumberOfProspects"
        Me.lnkNumberOfProspects.Size = New System.Drawing.Size(56, 13)
        Me.lnkNumberOfProspects.TabIndex = 25
        Me.lnkNumberOfProspects.TabStop = True
        Me.lnkNumberOfProspects.Text = "LinkLabel1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(212, 257)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(241, 13)
        Me.Label2.TabIndex = 159
        Me.Label2.Text = "Number of prospects selected for the campaign :"
        '
        'btnRunQuery
        '
        Me.btnRunQuery.BackgroundImage = CType(resources.GetObject("btnRunQuery.BackgroundImage"), System.Drawing.Image)
        Me.btnRunQuery.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRunQuery.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRunQuery.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRunQuery.Image = WinResourceFile._24_run_query
        Me.btnRunQuery.Location = New System.Drawing.Point(117, 244)
        Me.btnRunQuery.Name = "btnRunQuery"
        Me.btnRunQuery.Size = New System.Drawing.Size(93, 38)
        Me.btnRunQuery.TabIndex = 24
        Me.btnRunQuery.Text = "Run Query"
        Me.btnRunQuery.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtQuery
        '
        Me.txtQuery.Location = New System.Drawing.Point(117, 302)
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.ReadOnly = True
        Me.txtQuery.Size = New System.Drawing.Size(607, 10)
        Me.txtQuery.TabIndex = 23
        Me.txtQuery.Text = ""
        Me.txtQuery.Visible = False
        '
        'lblQuery
        '
        Me.lblQuery.AutoSize = True
        Me.lblQuery.Location = New System.Drawing.Point(32, 57)
        Me.lblQuery.Name = "lblQuery"
        Me.lblQuery.Size = New System.Drawing.Size(41, 13)
        Me.lblQuery.TabIndex = 156
        Me.lblQuery.Text = "Query:"
        '
        'btnSelectNewQuery
        '
        Me.btnSelectNewQuery.BackgroundImage = CType(resources.GetObject("btnSelectNewQuery.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectNewQuery.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectNewQuery.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectNewQuery.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectNewQuery.Image = WinResourceFile._24_select_query
        Me.btnSelectNewQuery.Location = New System.Drawing.Point(522, 13)
        Me.btnSelectNewQuery.Name = "btnSelectNewQuery"
        Me.btnSelectNewQuery.Size = New System.Drawing.Size(93, 38)
        Me.btnSelectNewQuery.TabIndex = 21
        Me.btnSelectNewQuery.Text = "Select/New Query"
        Me.btnSelectNewQuery.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectNewQuery.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelectNewQuery.Visible = False
        '
        'txtQueryName
        '
        Me.txtQueryName.BackColor = System.Drawing.Color.White
        Me.txtQueryName.Location = New System.Drawing.Point(117, 23)
        Me.txtQueryName.Name = "txtQueryName"
        Me.txtQueryName.ReadOnly = True
        Me.txtQueryName.Size = New System.Drawing.Size(202, 21)
        Me.txtQueryName.TabIndex = 20
        '
        'lblQueryName
        '
        Me.lblQueryName.AutoSize = True
        Me.lblQueryName.Location = New System.Drawing.Point(32, 26)
        Me.lblQueryName.Name = "lblQueryName"
        Me.lblQueryName.Size = New System.Drawing.Size(71, 13)
        Me.lblQueryName.TabIndex = 131
        Me.lblQueryName.Text = "Query Name:"
        '
        'tpAllocation
        '
        Me.tpAllocation.BackColor = System.Drawing.Color.Transparent
        Me.tpAllocation.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpAllocation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpAllocation.Controls.Add(Me.pnlAllocationTypeButtons)
        Me.tpAllocation.Controls.Add(Me.tcAllocation)
        Me.tpAllocation.Controls.Add(Me.pnlAllocationTypes)
        Me.tpAllocation.Controls.Add(Me.pnlAllocationTypeDetails)
        Me.tpAllocation.Controls.Add(Me.lblOriginatingSiteFooter)
        Me.tpAllocation.Controls.Add(Me.lblPoolFooter)
        Me.tpAllocation.Controls.Add(Me.lblAccountManagerFooter)
        Me.tpAllocation.Controls.Add(Me.lblSpecificFooter)
        Me.tpAllocation.Location = New System.Drawing.Point(4, 22)
        Me.tpAllocation.Name = "tpAllocation"
        Me.tpAllocation.Size = New System.Drawing.Size(838, 503)
        Me.tpAllocation.TabIndex = 2
        Me.tpAllocation.Text = "Allocation"
        Me.tpAllocation.UseVisualStyleBackColor = True
        '
        'pnlAllocationTypeButtons
        '
        Me.pnlAllocationTypeButtons.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlAllocationTypeButtons.BackColor = System.Drawing.Color.Transparent
        Me.pnlAllocationTypeButtons.Controls.Add(Me.cmbAllocationOption)
        Me.pnlAllocationTypeButtons.Controls.Add(Me.lblRemove)
        Me.pnlAllocationTypeButtons.Controls.Add(Me.lblAdd)
        Me.pnlAllocationTypeButtons.Controls.Add(Me.btnAllocationOptions)
        Me.pnlAllocationTypeButtons.Controls.Add(Me.btnRemoveSelectedProspect)
        Me.pnlAllocationTypeButtons.Location = New System.Drawing.Point(3, 450)
        Me.pnlAllocationTypeButtons.Name = "pnlAllocationTypeButtons"
        Me.pnlAllocationTypeButtons.Size = New System.Drawing.Size(373, 54)
        Me.pnlAllocationTypeButtons.TabIndex = 198
        '
        'cmbAllocationOption
        '
        Me.cmbAllocationOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllocationOption.Location = New System.Drawing.Point(12, 26)
        Me.cmbAllocationOption.Name = "cmbAllocationOption"
        Me.cmbAllocationOption.Size = New System.Drawing.Size(169, 21)
        Me.cmbAllocationOption.TabIndex = 46
        '
        'lblRemove
        '
        Me.lblRemove.AutoSize = True
        Me.lblRemove.Location = New System.Drawing.Point(263, 6)
        Me.lblRemove.Name = "lblRemove"
        Me.lblRemove.Size = New System.Drawing.Size(46, 13)
        Me.lblRemove.TabIndex = 192
        Me.lblRemove.Text = "Remove"
        Me.lblRemove.Visible = False
        '
        'lblAdd
        '
        Me.lblAdd.AutoSize = True
        Me.lblAdd.Location = New System.Drawing.Point(10, 6)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(26, 13)
        Me.lblAdd.TabIndex = 191
        Me.lblAdd.Text = "Add"
        '
        'btnAllocationOptions
        '
        Me.btnAllocationOptions.BackgroundImage = CType(resources.GetObject("btnAllocationOptions.BackgroundImage"), System.Drawing.Image)
        Me.btnAllocationOptions.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAllocationOptions.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAllocationOptions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllocationOptions.Location = New System.Drawing.Point(185, 22)
        Me.btnAllocationOptions.Name = "btnAllocationOptions"
        Me.btnAllocationOptions.Size = New System.Drawing.Size(81, 28)
        Me.btnAllocationOptions.TabIndex = 47
        Me.btnAllocationOptions.Text = "Add Group(s)"
        Me.btnAllocationOptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnRemoveSelectedProspect
        '
        Me.btnRemoveSelectedProspect.BackgroundImage = CType(resources.GetObject("btnRemoveSelectedProspect.BackgroundImage"), System.Drawing.Image)
        Me.btnRemoveSelectedProspect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRemoveSelectedProspect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRemoveSelectedProspect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveSelectedProspect.Location = New System.Drawing.Point(272, 22)
        Me.btnRemoveSelectedProspect.Name = "btnRemoveSelectedProspect"
        Me.btnRemoveSelectedProspect.Size = New System.Drawing.Size(98, 28)
        Me.btnRemoveSelectedProspect.TabIndex = 48
        Me.btnRemoveSelectedProspect.Text = "Remove Selected"
        Me.btnRemoveSelectedProspect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tcAllocation
        '
        Me.tcAllocation.Controls.Add(Me.tpBasicAllocation)
        Me.tcAllocation.Controls.Add(Me.tpAdvancedAllocation)
        Me.tcAllocation.Location = New System.Drawing.Point(347, 44)
        Me.tcAllocation.Name = "tcAllocation"
        Me.tcAllocation.SelectedIndex = 0
        Me.tcAllocation.Size = New System.Drawing.Size(491, 405)
        Me.tcAllocation.TabIndex = 201
        Me.tcAllocation.Visible = False
        '
        'tpBasicAllocation
        '
        Me.tpBasicAllocation.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpBasicAllocation.Controls.Add(Me.pnlSpecificAllocation)
        Me.tpBasicAllocation.Location = New System.Drawing.Point(4, 22)
        Me.tpBasicAllocation.Name = "tpBasicAllocation"
        Me.tpBasicAllocation.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBasicAllocation.Size = New System.Drawing.Size(483, 379)
        Me.tpBasicAllocation.TabIndex = 0
        Me.tpBasicAllocation.Text = "Basic Allocation"
        Me.tpBasicAllocation.UseVisualStyleBackColor = True
        '
        'pnlSpecificAllocation
        '
        Me.pnlSpecificAllocation.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.pnlSpecificAllocation.Controls.Add(Me.gbBasicAllocationPartOne)
        Me.pnlSpecificAllocation.Controls.Add(Me.pnlBasicAllocationPartTwo)
        Me.pnlSpecificAllocation.Controls.Add(Me.txtAllocateCount)
        Me.pnlSpecificAllocation.Controls.Add(Me.lblAllocateDesc)
        Me.pnlSpecificAllocation.Controls.Add(Me.btnAllocate)
        Me.pnlSpecificAllocation.Controls.Add(Me.lnkUnAllocatedProspects)
        Me.pnlSpecificAllocation.Controls.Add(Me.Label3)
        Me.pnlSpecificAllocation.Location = New System.Drawing.Point(0, 0)
        Me.pnlSpecificAllocation.Name = "pnlSpecificAllocation"
        Me.pnlSpecificAllocation.Size = New System.Drawing.Size(476, 377)
        Me.pnlSpecificAllocation.TabIndex = 195
        '
        'gbBasicAllocationPartOne
        '
        Me.gbBasicAllocationPartOne.Controls.Add(Me.Label36)
        Me.gbBasicAllocationPartOne.Controls.Add(Me.txtAllocateToSpecificByName)
        Me.gbBasicAllocationPartOne.Controls.Add(Me.rbtAllocateToSpecificByName)
        Me.gbBasicAllocationPartOne.Controls.Add(Me.rbtAllocateToSpecificAll)
        Me.gbBasicAllocationPartOne.Location = New System.Drawing.Point(10, 27)
        Me.gbBasicAllocationPartOne.Name = "gbBasicAllocationPartOne"
        Me.gbBasicAllocationPartOne.Size = New System.Drawing.Size(261, 106)
        Me.gbBasicAllocationPartOne.TabIndex = 210
        Me.gbBasicAllocationPartOne.TabStop = False
        Me.gbBasicAllocationPartOne.Text = "Allocate Prospects"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(35, 60)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(220, 39)
        Me.Label36.TabIndex = 207
        Me.Label36.Text = "Specify the range in alphabetical order separated by commas or specify range. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For example:  A,B,C or A-C" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtAllocateToSpecificByName
        '
        Me.txtAllocateToSpecificByName.Enabled = False
        Me.txtAllocateToSpecificByName.Location = New System.Drawing.Point(130, 32)
        Me.txtAllocateToSpecificByName.Name = "txtAllocateToSpecificByName"
        Me.txtAllocateToSpecificByName.Size = New System.Drawing.Size(125, 21)
        Me.txtAllocateToSpecificByName.TabIndex = 42
        '
        'rbtAllocateToSpecificByName
        '
        Me.rbtAllocateToSpecificByName.AutoSize = True
        Me.rbtAllocateToSpecificByName.Location = New System.Drawing.Point(19, 36)
        Me.rbtAllocateToSpecificByName.Name = "rbtAllocateToSpecificByName"
        Me.rbtAllocateToSpecificByName.Size = New System.Drawing.Size(68, 17)
        Me.rbtAllocateToSpecificByName.TabIndex = 1
        Me.rbtAllocateToSpecificByName.Text = "By Name"
        Me.rbtAllocateToSpecificByName.UseVisualStyleBackColor = True
        '
        'rbtAllocateToSpecificAll
        '
        Me.rbtAllocateToSpecificAll.AutoSize = True
        Me.rbtAllocateToSpecificAll.Checked = True
        Me.rbtAllocateToSpecificAll.Location = New System.Drawing.Point(19, 16)
        Me.rbtAllocateToSpecificAll.Name = "rbtAllocateToSpecificAll"
        Me.rbtAllocateToSpecificAll.Size = New System.Drawing.Size(36, 17)
        Me.rbtAllocateToSpecificAll.TabIndex = 0
        Me.rbtAllocateToSpecificAll.TabStop = True
        Me.rbtAllocateToSpecificAll.Text = "All"
        Me.rbtAllocateToSpecificAll.UseVisualStyleBackColor = True
        '
        'pnlBasicAllocationPartTwo
        '
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.btnReassign)
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.txtUnallocateCount)
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.txtReassignCount)
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.btnUnallocate)
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.Label8)
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.cbProspectsTo)
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.Label7)
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.cbProspectsFrom)
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.Label6)
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.btnViewListAllocate)
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.Label5)
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.btnQueryAndAllocate)
        Me.pnlBasicAllocationPartTwo.Controls.Add(Me.Label4)
        Me.pnlBasicAllocationPartTwo.Location = New System.Drawing.Point(7, 136)
        Me.pnlBasicAllocationPartTwo.Name = "pnlBasicAllocationPartTwo"
        Me.pnlBasicAllocationPartTwo.Size = New System.Drawing.Size(468, 237)
        Me.pnlBasicAllocationPartTwo.TabIndex = 209
        '
        'btnReassign
        '
        Me.btnReassign.BackgroundImage = CType(resources.GetObject("btnReassign.BackgroundImage"), System.Drawing.Image)
        Me.btnReassign.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReassign.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReassign.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReassign.Image = WinResourceFile._24_allocate
        Me.btnReassign.Location = New System.Drawing.Point(270, 148)
        Me.btnReassign.Name = "btnReassign"
        Me.btnReassign.Size = New System.Drawing.Size(90, 38)
        Me.btnReassign.TabIndex = 43
        Me.btnReassign.Text = "Reassign"
        Me.btnReassign.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtUnallocateCount
        '
        Me.txtUnallocateCount.Location = New System.Drawing.Point(376, 203)
        Me.txtUnallocateCount.Name = "txtUnallocateCount"
        Me.txtUnallocateCount.Size = New System.Drawing.Size(69, 21)
        Me.txtUnallocateCount.TabIndex = 45
        Me.txtUnallocateCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtReassignCount
        '
        Me.txtReassignCount.Location = New System.Drawing.Point(376, 95)
        Me.txtReassignCount.Name = "txtReassignCount"
        Me.txtReassignCount.Size = New System.Drawing.Size(69, 21)
        Me.txtReassignCount.TabIndex = 41
        Me.txtReassignCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnUnallocate
        '
        Me.btnUnallocate.BackgroundImage = CType(resources.GetObject("btnUnallocate.BackgroundImage"), System.Drawing.Image)
        Me.btnUnallocate.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUnallocate.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUnallocate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnallocate.Image = WinResourceFile._24_unallocate
        Me.btnUnallocate.Location = New System.Drawing.Point(270, 193)
        Me.btnUnallocate.Name = "btnUnallocate"
        Me.btnUnallocate.Size = New System.Drawing.Size(90, 38)
        Me.btnUnallocate.TabIndex = 44
        Me.btnUnallocate.Text = "Unallocate"
        Me.btnUnallocate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(2, 206)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(264, 13)
        Me.Label8.TabIndex = 208
        Me.Label8.Text = "Unallocate prospects from selected User/Groups/Site:"
        '
        'cbProspectsTo
        '
        Me.cbProspectsTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProspectsTo.Location = New System.Drawing.Point(135, 122)
        Me.cbProspectsTo.Name = "cbProspectsTo"
        Me.cbProspectsTo.Size = New System.Drawing.Size(202, 21)
        Me.cbProspectsTo.TabIndex = 42
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(111, 125)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(21, 13)
        Me.Label7.TabIndex = 207
        Me.Label7.Text = "to:"
        '
        'cbProspectsFrom
        '
        Me.cbProspectsFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProspectsFrom.Location = New System.Drawing.Point(135, 95)
        Me.cbProspectsFrom.Name = "cbProspectsFrom"
        Me.cbProspectsFrom.Size = New System.Drawing.Size(202, 21)
        Me.cbProspectsFrom.TabIndex = 40
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(2, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(129, 13)
        Me.Label6.TabIndex = 206
        Me.Label6.Text = "Reassign prospects from:"
        '
        'btnViewListAllocate
        '
        Me.btnViewListAllocate.BackgroundImage = CType(resources.GetObject("btnViewListAllocate.BackgroundImage"), System.Drawing.Image)
        Me.btnViewListAllocate.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnViewListAllocate.Enabled = False
        Me.btnViewListAllocate.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnViewListAllocate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewListAllocate.Image = WinResourceFile._24_view_list_and_allocate
        Me.btnViewListAllocate.Location = New System.Drawing.Point(270, 48)
        Me.btnViewListAllocate.Name = "btnViewListAllocate"
        Me.btnViewListAllocate.Size = New System.Drawing.Size(90, 38)
        Me.btnViewListAllocate.TabIndex = 39
        Me.btnViewListAllocate.Text = "View List && Allocate"
        Me.btnViewListAllocate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(2, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(187, 13)
        Me.Label5.TabIndex = 205
        Me.Label5.Text = "Manually select prospects to allocate:"
        '
        'btnQueryAndAllocate
        '
        Me.btnQueryAndAllocate.BackgroundImage = CType(resources.GetObject("btnQueryAndAllocate.BackgroundImage"), System.Drawing.Image)
        Me.btnQueryAndAllocate.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnQueryAndAllocate.Enabled = False
        Me.btnQueryAndAllocate.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnQueryAndAllocate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQueryAndAllocate.Image = WinResourceFile._24_query_and_allocate
        Me.btnQueryAndAllocate.Location = New System.Drawing.Point(270, 4)
        Me.btnQueryAndAllocate.Name = "btnQueryAndAllocate"
        Me.btnQueryAndAllocate.Size = New System.Drawing.Size(90, 38)
        Me.btnQueryAndAllocate.TabIndex = 38
        Me.btnQueryAndAllocate.Text = "Query && Allocate"
        Me.btnQueryAndAllocate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(189, 13)
        Me.Label4.TabIndex = 204
        Me.Label4.Text = "Filter within the prospect list & allocate:"
        '
        'txtAllocateCount
        '
        Me.txtAllocateCount.Location = New System.Drawing.Point(383, 8)
        Me.txtAllocateCount.Name = "txtAllocateCount"
        Me.txtAllocateCount.Size = New System.Drawing.Size(69, 21)
        Me.txtAllocateCount.TabIndex = 37
        Me.txtAllocateCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAllocateDesc
        '
        Me.lblAllocateDesc.Location = New System.Drawing.Point(24, 28)
        Me.lblAllocateDesc.Name = "lblAllocateDesc"
        Me.lblAllocateDesc.Size = New System.Drawing.Size(179, 32)
        Me.lblAllocateDesc.TabIndex = 203
        Me.lblAllocateDesc.Text = "Click to allocate to the selected Users/Groups/Sites"
        Me.lblAllocateDesc.Visible = False
        '
        'btnAllocate
        '
        Me.btnAllocate.BackgroundImage = CType(resources.GetObject("btnAllocate.BackgroundImage"), System.Drawing.Image)
        Me.btnAllocate.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAllocate.Enabled = False
        Me.btnAllocate.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAllocate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllocate.Image = WinResourceFile._24_allocate
        Me.btnAllocate.Location = New System.Drawing.Point(277, 3)
        Me.btnAllocate.Name = "btnAllocate"
        Me.btnAllocate.Size = New System.Drawing.Size(90, 38)
        Me.btnAllocate.TabIndex = 36
        Me.btnAllocate.Text = "Allocate"
        Me.btnAllocate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lnkUnAllocatedProspects
        '
        Me.lnkUnAllocatedProspects.AutoSize = True
        Me.lnkUnAllocatedProspects.Location = New System.Drawing.Point(184, 11)
        Me.lnkUnAllocatedProspects.Name = "lnkUnAllocatedProspects"
        Me.lnkUnAllocatedProspects.Size = New System.Drawing.Size(13, 13)
        Me.lnkUnAllocatedProspects.TabIndex = 35
        Me.lnkUnAllocatedProspects.TabStop = True
        Me.lnkUnAllocatedProspects.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(174, 13)
        Me.Label3.TabIndex = 201
        Me.Label3.Text = "Number of prospects Un-allocated:"
        '
        'tpAdvancedAllocation
        '
        Me.tpAdvancedAllocation.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpAdvancedAllocation.Controls.Add(Me.Panel1)
        Me.tpAdvancedAllocation.Controls.Add(Me.Panel2)
        Me.tpAdvancedAllocation.Location = New System.Drawing.Point(4, 22)
        Me.tpAdvancedAllocation.Name = "tpAdvancedAllocation"
        Me.tpAdvancedAllocation.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAdvancedAllocation.Size = New System.Drawing.Size(483, 379)
        Me.tpAdvancedAllocation.TabIndex = 1
        Me.tpAdvancedAllocation.Text = "Re-allocation"
        Me.tpAdvancedAllocation.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.btnAdvancedReassign)
        Me.Panel1.Controls.Add(Me.txtAdvancedUnallocate)
        Me.Panel1.Controls.Add(Me.txtAdvancedReassign)
        Me.Panel1.Controls.Add(Me.txtAdvancedAllocate)
        Me.Panel1.Controls.Add(Me.btnAnvancedUnallocate)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.cbAdvancedProspectTo)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.cbAdvancedProspectsFrom)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.btnAdvancedAllocate)
        Me.Panel1.Location = New System.Drawing.Point(272, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(215, 377)
        Me.Panel1.TabIndex = 197
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(2, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(49, 13)
        Me.Label24.TabIndex = 209
        Me.Label24.Text = "Allocate:"
        '
        'btnAdvancedReassign
        '
        Me.btnAdvancedReassign.BackgroundImage = CType(resources.GetObject("btnAdvancedReassign.BackgroundImage"), System.Drawing.Image)
        Me.btnAdvancedReassign.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAdvancedReassign.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAdvancedReassign.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvancedReassign.Image = WinResourceFile._24_allocate
        Me.btnAdvancedReassign.Location = New System.Drawing.Point(120, 246)
        Me.btnAdvancedReassign.Name = "btnAdvancedReassign"
        Me.btnAdvancedReassign.Size = New System.Drawing.Size(90, 38)
        Me.btnAdvancedReassign.TabIndex = 43
        Me.btnAdvancedReassign.Text = "Reassign"
        Me.btnAdvancedReassign.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdvancedReassign.Visible = False
        '
        'txtAdvancedUnallocate
        '
        Me.txtAdvancedUnallocate.Location = New System.Drawing.Point(61, 76)
        Me.txtAdvancedUnallocate.Name = "txtAdvancedUnallocate"
        Me.txtAdvancedUnallocate.Size = New System.Drawing.Size(56, 21)
        Me.txtAdvancedUnallocate.TabIndex = 45
        Me.txtAdvancedUnallocate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAdvancedReassign
        '
        Me.txtAdvancedReassign.Location = New System.Drawing.Point(153, 178)
        Me.txtAdvancedReassign.Name = "txtAdvancedReassign"
        Me.txtAdvancedReassign.Size = New System.Drawing.Size(53, 21)
        Me.txtAdvancedReassign.TabIndex = 41
        Me.txtAdvancedReassign.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAdvancedReassign.Visible = False
        '
        'txtAdvancedAllocate
        '
        Me.txtAdvancedAllocate.Location = New System.Drawing.Point(61, 21)
        Me.txtAdvancedAllocate.Name = "txtAdvancedAllocate"
        Me.txtAdvancedAllocate.Size = New System.Drawing.Size(56, 21)
        Me.txtAdvancedAllocate.TabIndex = 37
        Me.txtAdvancedAllocate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnAnvancedUnallocate
        '
        Me.btnAnvancedUnallocate.BackgroundImage = CType(resources.GetObject("btnAnvancedUnallocate.BackgroundImage"), System.Drawing.Image)
        Me.btnAnvancedUnallocate.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAnvancedUnallocate.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAnvancedUnallocate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnvancedUnallocate.Image = WinResourceFile._24_unallocate
        Me.btnAnvancedUnallocate.Location = New System.Drawing.Point(119, 66)
        Me.btnAnvancedUnallocate.Name = "btnAnvancedUnallocate"
        Me.btnAnvancedUnallocate.Size = New System.Drawing.Size(91, 38)
        Me.btnAnvancedUnallocate.TabIndex = 44
        Me.btnAnvancedUnallocate.Text = "Unallocate"
        Me.btnAnvancedUnallocate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(2, 80)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(61, 13)
        Me.Label21.TabIndex = 208
        Me.Label21.Text = "Unallocate:"
        '
        'cbAdvancedProspectTo
        '
        Me.cbAdvancedProspectTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAdvancedProspectTo.Location = New System.Drawing.Point(3, 219)
        Me.cbAdvancedProspectTo.Name = "cbAdvancedProspectTo"
        Me.cbAdvancedProspectTo.Size = New System.Drawing.Size(139, 21)
        Me.cbAdvancedProspectTo.TabIndex = 42
        Me.cbAdvancedProspectTo.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(3, 203)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(23, 13)
        Me.Label22.TabIndex = 207
        Me.Label22.Text = "To:"
        Me.Label22.Visible = False
        '
        'cbAdvancedProspectsFrom
        '
        Me.cbAdvancedProspectsFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAdvancedProspectsFrom.Location = New System.Drawing.Point(3, 178)
        Me.cbAdvancedProspectsFrom.Name = "cbAdvancedProspectsFrom"
        Me.cbAdvancedProspectsFrom.Size = New System.Drawing.Size(139, 21)
        Me.cbAdvancedProspectsFrom.TabIndex = 40
        Me.cbAdvancedProspectsFrom.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(1, 162)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(129, 13)
        Me.Label23.TabIndex = 206
        Me.Label23.Text = "Reassign prospects from:"
        Me.Label23.Visible = False
        '
        'btnAdvancedAllocate
        '
        Me.btnAdvancedAllocate.BackgroundImage = CType(resources.GetObject("btnAdvancedAllocate.BackgroundImage"), System.Drawing.Image)
        Me.btnAdvancedAllocate.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAdvancedAllocate.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAdvancedAllocate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvancedAllocate.Image = WinResourceFile._24_allocate
        Me.btnAdvancedAllocate.Location = New System.Drawing.Point(119, 11)
        Me.btnAdvancedAllocate.Name = "btnAdvancedAllocate"
        Me.btnAdvancedAllocate.Size = New System.Drawing.Size(91, 38)
        Me.btnAdvancedAllocate.TabIndex = 36
        Me.btnAdvancedAllocate.Text = "Allocate"
        Me.btnAdvancedAllocate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Location = New System.Drawing.Point(-2, -1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(273, 378)
        Me.Panel2.TabIndex = 200
        '
        'GroupBox3
        '
        Me.GroupBox3.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.GroupBox3.Controls.Add(Me.dgvAdvancedAllocationDetails)
        Me.GroupBox3.Location = New System.Drawing.Point(2, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox3.Size = New System.Drawing.Size(269, 374)
        Me.GroupBox3.TabIndex = 176
        Me.GroupBox3.TabStop = False
        '
        'dgvAdvancedAllocationDetails
        '
        Me.dgvAdvancedAllocationDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAdvancedAllocationDetails.ColumnHeadersVisible = False
        Me.dgvAdvancedAllocationDetails.Location = New System.Drawing.Point(3, 13)
        Me.dgvAdvancedAllocationDetails.Name = "dgvAdvancedAllocationDetails"
        Me.dgvAdvancedAllocationDetails.Size = New System.Drawing.Size(263, 358)
        Me.dgvAdvancedAllocationDetails.TabIndex = 32
        '
        'pnlAllocationTypes
        '
        Me.pnlAllocationTypes.Controls.Add(Me.grpAllocationOptions)
        Me.pnlAllocationTypes.Location = New System.Drawing.Point(2, 2)
        Me.pnlAllocationTypes.Name = "pnlAllocationTypes"
        Me.pnlAllocationTypes.Size = New System.Drawing.Size(815, 41)
        Me.pnlAllocationTypes.TabIndex = 196
        '
        'grpAllocationOptions
        '
        Me.grpAllocationOptions.Controls.Add(Me.rbAllocateToAccountMamager)
        Me.grpAllocationOptions.Controls.Add(Me.rbAllocateToSpecific)
        Me.grpAllocationOptions.Controls.Add(Me.rbAllocateToOriginalSite)
        Me.grpAllocationOptions.Controls.Add(Me.rbAllocateToPool)
        Me.grpAllocationOptions.Location = New System.Drawing.Point(4, 2)
        Me.grpAllocationOptions.Name = "grpAllocationOptions"
        Me.grpAllocationOptions.Size = New System.Drawing.Size(808, 36)
        Me.grpAllocationOptions.TabIndex = 0
        Me.grpAllocationOptions.TabStop = False
        '
        'rbAllocateToAccountMamager
        '
        Me.rbAllocateToAccountMamager.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbAllocateToAccountMamager.AutoSize = True
        Me.rbAllocateToAccountMamager.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rbAllocateToAccountMamager.Location = New System.Drawing.Point(469, 10)
        Me.rbAllocateToAccountMamager.Name = "rbAllocateToAccountMamager"
        Me.rbAllocateToAccountMamager.Size = New System.Drawing.Size(155, 23)
        Me.rbAllocateToAccountMamager.TabIndex = 31
        Me.rbAllocateToAccountMamager.Text = "Allocate to Account Manager"
        Me.rbAllocateToAccountMamager.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbAllocateToAccountMamager.UseVisualStyleBackColor = True
        '
        'rbAllocateToSpecific
        '
        Me.rbAllocateToSpecific.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbAllocateToSpecific.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rbAllocateToSpecific.Location = New System.Drawing.Point(315, 10)
        Me.rbAllocateToSpecific.Name = "rbAllocateToSpecific"
        Me.rbAllocateToSpecific.Size = New System.Drawing.Size(155, 23)
        Me.rbAllocateToSpecific.TabIndex = 30
        Me.rbAllocateToSpecific.Text = "Allocate to Specific"
        Me.rbAllocateToSpecific.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbAllocateToSpecific.UseVisualStyleBackColor = True
        '
        'rbAllocateToOriginalSite
        '
        Me.rbAllocateToOriginalSite.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbAllocateToOriginalSite.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rbAllocateToOriginalSite.Location = New System.Drawing.Point(161, 10)
        Me.rbAllocateToOriginalSite.Name = "rbAllocateToOriginalSite"
        Me.rbAllocateToOriginalSite.Size = New System.Drawing.Size(155, 23)
        Me.rbAllocateToOriginalSite.TabIndex = 29
        Me.rbAllocateToOriginalSite.Text = "Allocate to Originating Site"
        Me.rbAllocateToOriginalSite.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbAllocateToOriginalSite.UseVisualStyleBackColor = True
        '
        'rbAllocateToPool
        '
        Me.rbAllocateToPool.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbAllocateToPool.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rbAllocateToPool.Location = New System.Drawing.Point(7, 10)
        Me.rbAllocateToPool.Name = "rbAllocateToPool"
        Me.rbAllocateToPool.Size = New System.Drawing.Size(155, 23)
        Me.rbAllocateToPool.TabIndex = 28
        Me.rbAllocateToPool.Text = "Allocate to Pool"
        Me.rbAllocateToPool.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbAllocateToPool.UseVisualStyleBackColor = True
        '
        'pnlAllocationTypeDetails
        '
        Me.pnlAllocationTypeDetails.BackColor = System.Drawing.Color.Transparent
        Me.pnlAllocationTypeDetails.Controls.Add(Me.gbSelection)
        Me.pnlAllocationTypeDetails.Controls.Add(Me.gpAutoAllocateToAccMgr)
        Me.pnlAllocationTypeDetails.Location = New System.Drawing.Point(0, 44)
        Me.pnlAllocationTypeDetails.Name = "pnlAllocationTypeDetails"
        Me.pnlAllocationTypeDetails.Size = New System.Drawing.Size(347, 408)
        Me.pnlAllocationTypeDetails.TabIndex = 199
        '
        'gbSelection
        '
        Me.gbSelection.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.gbSelection.Controls.Add(Me.lblUnAllocatedProspectsReason)
        Me.gbSelection.Controls.Add(Me.lnkViewUnAllocatedProspects)
        Me.gbSelection.Controls.Add(Me.dgvAllocationOptions)
        Me.gbSelection.Controls.Add(Me.chkSelectAllAllocations)
        Me.gbSelection.Location = New System.Drawing.Point(3, 5)
        Me.gbSelection.Name = "gbSelection"
        Me.gbSelection.Padding = New System.Windows.Forms.Padding(10)
        Me.gbSelection.Size = New System.Drawing.Size(339, 400)
        Me.gbSelection.TabIndex = 176
        Me.gbSelection.TabStop = False
        Me.gbSelection.Text = "Selected Users/Groups/Sites"
        '
        'lblUnAllocatedProspectsReason
        '
        Me.lblUnAllocatedProspectsReason.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUnAllocatedProspectsReason.Location = New System.Drawing.Point(39, 365)
        Me.lblUnAllocatedProspectsReason.Name = "lblUnAllocatedProspectsReason"
        Me.lblUnAllocatedProspectsReason.Size = New System.Drawing.Size(295, 29)
        Me.lblUnAllocatedProspectsReason.TabIndex = 35
        Me.lblUnAllocatedProspectsReason.Text = "...."
        '
        'lnkViewUnAllocatedProspects
        '
        Me.lnkViewUnAllocatedProspects.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkViewUnAllocatedProspects.AutoSize = True
        Me.lnkViewUnAllocatedProspects.Location = New System.Drawing.Point(8, 365)
        Me.lnkViewUnAllocatedProspects.Name = "lnkViewUnAllocatedProspects"
        Me.lnkViewUnAllocatedProspects.Size = New System.Drawing.Size(13, 13)
        Me.lnkViewUnAllocatedProspects.TabIndex = 34
        Me.lnkViewUnAllocatedProspects.TabStop = True
        Me.lnkViewUnAllocatedProspects.Text = "0"
        Me.lnkViewUnAllocatedProspects.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dgvAllocationOptions
        '
        Me.dgvAllocationOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvAllocationOptions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAllocationOptions.ColumnHeadersVisible = False
        Me.dgvAllocationOptions.Location = New System.Drawing.Point(6, 19)
        Me.dgvAllocationOptions.Name = "dgvAllocationOptions"
        Me.dgvAllocationOptions.Size = New System.Drawing.Size(328, 322)
        Me.dgvAllocationOptions.TabIndex = 32
        '
        'chkSelectAllAllocations
        '
        Me.chkSelectAllAllocations.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSelectAllAllocations.AutoSize = True
        Me.chkSelectAllAllocations.Location = New System.Drawing.Point(9, 345)
        Me.chkSelectAllAllocations.Name = "chkSelectAllAllocations"
        Me.chkSelectAllAllocations.Size = New System.Drawing.Size(70, 17)
        Me.chkSelectAllAllocations.TabIndex = 33
        Me.chkSelectAllAllocations.Text = "Select All"
        Me.chkSelectAllAllocations.UseVisualStyleBackColor = True
        '
        'gpAutoAllocateToAccMgr
        '
        Me.gpAutoAllocateToAccMgr.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.gpAutoAllocateToAccMgr.Controls.Add(Me.lnkAutoAllocatedProspectsToAccMgr)
        Me.gpAutoAllocateToAccMgr.Controls.Add(Me.btnAutoAllocateToAccMgr)
        Me.gpAutoAllocateToAccMgr.Controls.Add(Me.Label25)
        Me.gpAutoAllocateToAccMgr.Location = New System.Drawing.Point(3, 5)
        Me.gpAutoAllocateToAccMgr.Name = "gpAutoAllocateToAccMgr"
        Me.gpAutoAllocateToAccMgr.Padding = New System.Windows.Forms.Padding(10)
        Me.gpAutoAllocateToAccMgr.Size = New System.Drawing.Size(339, 95)
        Me.gpAutoAllocateToAccMgr.TabIndex = 177
        Me.gpAutoAllocateToAccMgr.TabStop = False
        Me.gpAutoAllocateToAccMgr.Text = "Auto allocate to account manager"
        Me.gpAutoAllocateToAccMgr.Visible = False
        '
        'lnkAutoAllocatedProspectsToAccMgr
        '
        Me.lnkAutoAllocatedProspectsToAccMgr.AutoSize = True
        Me.lnkAutoAllocatedProspectsToAccMgr.Location = New System.Drawing.Point(161, 49)
        Me.lnkAutoAllocatedProspectsToAccMgr.Name = "lnkAutoAllocatedProspectsToAccMgr"
        Me.lnkAutoAllocatedProspectsToAccMgr.Size = New System.Drawing.Size(13, 13)
        Me.lnkAutoAllocatedProspectsToAccMgr.TabIndex = 36
        Me.lnkAutoAllocatedProspectsToAccMgr.TabStop = True
        Me.lnkAutoAllocatedProspectsToAccMgr.Text = "0"
        '
        'btnAutoAllocateToAccMgr
        '
        Me.btnAutoAllocateToAccMgr.BackgroundImage = CType(resources.GetObject("btnAutoAllocateToAccMgr.BackgroundImage"), System.Drawing.Image)
        Me.btnAutoAllocateToAccMgr.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAutoAllocateToAccMgr.Enabled = False
        Me.btnAutoAllocateToAccMgr.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAutoAllocateToAccMgr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoAllocateToAccMgr.Image = WinResourceFile._24_allocate
        Me.btnAutoAllocateToAccMgr.Location = New System.Drawing.Point(216, 33)
        Me.btnAutoAllocateToAccMgr.Name = "btnAutoAllocateToAccMgr"
        Me.btnAutoAllocateToAccMgr.Size = New System.Drawing.Size(90, 38)
        Me.btnAutoAllocateToAccMgr.TabIndex = 37
        Me.btnAutoAllocateToAccMgr.Text = "Auto Allocate"
        Me.btnAutoAllocateToAccMgr.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(13, 35)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(184, 32)
        Me.Label25.TabIndex = 204
        Me.Label25.Text = "Automatically allocate prospects to respective Account Manager:"
        '
        'lblOriginatingSiteFooter
        '
        Me.lblOriginatingSiteFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOriginatingSiteFooter.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblOriginatingSiteFooter.Location = New System.Drawing.Point(385, 456)
        Me.lblOriginatingSiteFooter.Name = "lblOriginatingSiteFooter"
        Me.lblOriginatingSiteFooter.Size = New System.Drawing.Size(447, 41)
        Me.lblOriginatingSiteFooter.TabIndex = 192
        Me.lblOriginatingSiteFooter.Text = "-Allocate to Originating Site will automatically assign prospects to the particul" & _
    "ar site, to which the customer’s active connection belongs to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- This method is ap" & _
    "plicable only to customers" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lblPoolFooter
        '
        Me.lblPoolFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPoolFooter.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblPoolFooter.Location = New System.Drawing.Point(385, 456)
        Me.lblPoolFooter.Name = "lblPoolFooter"
        Me.lblPoolFooter.Size = New System.Drawing.Size(447, 41)
        Me.lblPoolFooter.TabIndex = 191
        Me.lblPoolFooter.Text = "-Allocate to Pool will randomly assign prospects to either users/groups or sites " & _
    "based on selection" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-This method is applicable to both customers and leads  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lblAccountManagerFooter
        '
        Me.lblAccountManagerFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccountManagerFooter.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblAccountManagerFooter.Location = New System.Drawing.Point(385, 456)
        Me.lblAccountManagerFooter.Name = "lblAccountManagerFooter"
        Me.lblAccountManagerFooter.Size = New System.Drawing.Size(447, 41)
        Me.lblAccountManagerFooter.TabIndex = 194
        Me.lblAccountManagerFooter.Text = "-This method allows prospects to be allocated to their respective account manage" & _
    "r, with provisions to re-assign" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Method is applicable to Leads and Customers"
        '
        'lblSpecificFooter
        '
        Me.lblSpecificFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecificFooter.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblSpecificFooter.Location = New System.Drawing.Point(385, 456)
        Me.lblSpecificFooter.Name = "lblSpecificFooter"
        Me.lblSpecificFooter.Size = New System.Drawing.Size(447, 41)
        Me.lblSpecificFooter.TabIndex = 193
        Me.lblSpecificFooter.Text = resources.GetString("lblSpecificFooter.Text")
        '
        'tpMailMerge
        '
        Me.tpMailMerge.BackColor = System.Drawing.Color.Transparent
        Me.tpMailMerge.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpMailMerge.Controls.Add(Me.gbMailMerge)
        Me.tpMailMerge.Location = New System.Drawing.Point(4, 22)
        Me.tpMailMerge.Name = "tpMailMerge"
        Me.tpMailMerge.Size = New System.Drawing.Size(838, 503)
        Me.tpMailMerge.TabIndex = 3
        Me.tpMailMerge.Text = "Mail Merge"
        '
        'gbMailMerge
        '
        Me.gbMailMerge.Controls.Add(Me.grpMailMergeOptions)
        Me.gbMailMerge.Controls.Add(Me.pnlMailMergePrint)
        Me.gbMailMerge.Controls.Add(Me.pnlMailMergeExport)
        Me.gbMailMerge.Location = New System.Drawing.Point(3, -2)
        Me.gbMailMerge.Name = "gbMailMerge"
        Me.gbMailMerge.Size = New System.Drawing.Size(814, 492)
        Me.gbMailMerge.TabIndex = 0
        Me.gbMailMerge.TabStop = False
        '
        'grpMailMergeOptions
        '
        Me.grpMailMergeOptions.Controls.Add(Me.rbMailMergeExport)
        Me.grpMailMergeOptions.Controls.Add(Me.rbMailMergePrint)
        Me.grpMailMergeOptions.Location = New System.Drawing.Point(33, 15)
        Me.grpMailMergeOptions.Name = "grpMailMergeOptions"
        Me.grpMailMergeOptions.Size = New System.Drawing.Size(66, 423)
        Me.grpMailMergeOptions.TabIndex = 181
        Me.grpMailMergeOptions.TabStop = False
        '
        'rbMailMergeExport
        '
        Me.rbMailMergeExport.AutoSize = True
        Me.rbMailMergeExport.Location = New System.Drawing.Point(8, 210)
        Me.rbMailMergeExport.Name = "rbMailMergeExport"
        Me.rbMailMergeExport.Size = New System.Drawing.Size(55, 17)
        Me.rbMailMergeExport.TabIndex = 50
        Me.rbMailMergeExport.TabStop = True
        Me.rbMailMergeExport.Text = "Export"
        Me.rbMailMergeExport.UseVisualStyleBackColor = True
        '
        'rbMailMergePrint
        '
        Me.rbMailMergePrint.AutoSize = True
        Me.rbMailMergePrint.Location = New System.Drawing.Point(8, 13)
        Me.rbMailMergePrint.Name = "rbMailMergePrint"
        Me.rbMailMergePrint.Size = New System.Drawing.Size(46, 17)
        Me.rbMailMergePrint.TabIndex = 49
        Me.rbMailMergePrint.TabStop = True
        Me.rbMailMergePrint.Text = "Print"
        Me.rbMailMergePrint.UseVisualStyleBackColor = True
        '
        'pnlMailMergePrint
        '
        Me.pnlMailMergePrint.Controls.Add(Me.lvMailMerge)
        Me.pnlMailMergePrint.Controls.Add(Me.btnMailMergePrint)
        Me.pnlMailMergePrint.Controls.Add(Me.btnMailMergePrinterSelect)
        Me.pnlMailMergePrint.Controls.Add(Me.txtMailMergePrinterPath)
        Me.pnlMailMergePrint.Controls.Add(Me.Label10)
        Me.pnlMailMergePrint.Controls.Add(Me.btnMailMergeAttRemove)
        Me.pnlMailMergePrint.Controls.Add(Me.btnMailMergeAttAdd)
        Me.pnlMailMergePrint.Controls.Add(Me.Label9)
        Me.pnlMailMergePrint.Controls.Add(Me.lblDoc)
        Me.pnlMailMergePrint.Controls.Add(Me.btnMailMergeDocView)
        Me.pnlMailMergePrint.Controls.Add(Me.cbMailMergeDocuments)
        Me.pnlMailMergePrint.Location = New System.Drawing.Point(100, 23)
        Me.pnlMailMergePrint.Name = "pnlMailMergePrint"
        Me.pnlMailMergePrint.Size = New System.Drawing.Size(708, 197)
        Me.pnlMailMergePrint.TabIndex = 180
        '
        'lvMailMerge
        '
        Me.lvMailMerge.GridLines = True
        Me.lvMailMerge.Location = New System.Drawing.Point(114, 53)
        Me.lvMailMerge.Name = "lvMailMerge"
        Me.lvMailMerge.Size = New System.Drawing.Size(260, 49)
        Me.lvMailMerge.TabIndex = 53
        Me.lvMailMerge.UseCompatibleStateImageBehavior = False
        Me.lvMailMerge.View = System.Windows.Forms.View.SmallIcon
        '
        'btnMailMergePrint
        '
        Me.btnMailMergePrint.BackgroundImage = CType(resources.GetObject("btnMailMergePrint.BackgroundImage"), System.Drawing.Image)
        Me.btnMailMergePrint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnMailMergePrint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnMailMergePrint.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMailMergePrint.Image = WinResourceFile.ss_sub_print
        Me.btnMailMergePrint.Location = New System.Drawing.Point(321, 143)
        Me.btnMailMergePrint.Name = "btnMailMergePrint"
        Me.btnMailMergePrint.Size = New System.Drawing.Size(90, 38)
        Me.btnMailMergePrint.TabIndex = 58
        Me.btnMailMergePrint.Text = "Print"
        Me.btnMailMergePrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnMailMergePrinterSelect
        '
        Me.btnMailMergePrinterSelect.BackgroundImage = CType(resources.GetObject("btnMailMergePrinterSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnMailMergePrinterSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnMailMergePrinterSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnMailMergePrinterSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMailMergePrinterSelect.Location = New System.Drawing.Point(380, 109)
        Me.btnMailMergePrinterSelect.Name = "btnMailMergePrinterSelect"
        Me.btnMailMergePrinterSelect.Size = New System.Drawing.Size(31, 21)
        Me.btnMailMergePrinterSelect.TabIndex = 57
        Me.btnMailMergePrinterSelect.Text = "----"
        Me.btnMailMergePrinterSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtMailMergePrinterPath
        '
        Me.txtMailMergePrinterPath.Location = New System.Drawing.Point(113, 110)
        Me.txtMailMergePrinterPath.Name = "txtMailMergePrinterPath"
        Me.txtMailMergePrinterPath.ReadOnly = True
        Me.txtMailMergePrinterPath.Size = New System.Drawing.Size(261, 21)
        Me.txtMailMergePrinterPath.TabIndex = 56
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 113)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 185
        Me.Label10.Text = "Printer:"
        '
        'btnMailMergeAttRemove
        '
        Me.btnMailMergeAttRemove.BackgroundImage = CType(resources.GetObject("btnMailMergeAttRemove.BackgroundImage"), System.Drawing.Image)
        Me.btnMailMergeAttRemove.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnMailMergeAttRemove.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnMailMergeAttRemove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMailMergeAttRemove.Location = New System.Drawing.Point(380, 81)
        Me.btnMailMergeAttRemove.Name = "btnMailMergeAttRemove"
        Me.btnMailMergeAttRemove.Size = New System.Drawing.Size(31, 21)
        Me.btnMailMergeAttRemove.TabIndex = 55
        Me.btnMailMergeAttRemove.Text = "-"
        Me.btnMailMergeAttRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnMailMergeAttAdd
        '
        Me.btnMailMergeAttAdd.BackgroundImage = CType(resources.GetObject("btnMailMergeAttAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnMailMergeAttAdd.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnMailMergeAttAdd.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnMailMergeAttAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMailMergeAttAdd.Location = New System.Drawing.Point(380, 54)
        Me.btnMailMergeAttAdd.Name = "btnMailMergeAttAdd"
        Me.btnMailMergeAttAdd.Size = New System.Drawing.Size(31, 21)
        Me.btnMailMergeAttAdd.TabIndex = 54
        Me.btnMailMergeAttAdd.Text = "+"
        Me.btnMailMergeAttAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 13)
        Me.Label9.TabIndex = 182
        Me.Label9.Text = "Attachments:"
        '
        'lblDoc
        '
        Me.lblDoc.AutoSize = True
        Me.lblDoc.Location = New System.Drawing.Point(14, 26)
        Me.lblDoc.Name = "lblDoc"
        Me.lblDoc.Size = New System.Drawing.Size(59, 13)
        Me.lblDoc.TabIndex = 181
        Me.lblDoc.Text = "Document:"
        '
        'btnMailMergeDocView
        '
        Me.btnMailMergeDocView.BackgroundImage = CType(resources.GetObject("btnMailMergeDocView.BackgroundImage"), System.Drawing.Image)
        Me.btnMailMergeDocView.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnMailMergeDocView.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnMailMergeDocView.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMailMergeDocView.Location = New System.Drawing.Point(417, 22)
        Me.btnMailMergeDocView.Name = "btnMailMergeDocView"
        Me.btnMailMergeDocView.Size = New System.Drawing.Size(61, 21)
        Me.btnMailMergeDocView.TabIndex = 52
        Me.btnMailMergeDocView.Text = "View"
        Me.btnMailMergeDocView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cbMailMergeDocuments
        '
        Me.cbMailMergeDocuments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMailMergeDocuments.Location = New System.Drawing.Point(113, 23)
        Me.cbMailMergeDocuments.Name = "cbMailMergeDocuments"
        Me.cbMailMergeDocuments.Size = New System.Drawing.Size(298, 21)
        Me.cbMailMergeDocuments.TabIndex = 51
        '
        'pnlMailMergeExport
        '
        Me.pnlMailMergeExport.Controls.Add(Me.lnkMailMergeSelectNone)
        Me.pnlMailMergeExport.Controls.Add(Me.lnkMailMergeSelectAll)
        Me.pnlMailMergeExport.Controls.Add(Me.chkMailMergeList)
        Me.pnlMailMergeExport.Controls.Add(Me.btnMailMergeExport)
        Me.pnlMailMergeExport.Controls.Add(Me.Label18)
        Me.pnlMailMergeExport.Controls.Add(Me.btnMailMergeExportFileSelect)
        Me.pnlMailMergeExport.Controls.Add(Me.txtMailMergeExportFileName)
        Me.pnlMailMergeExport.Controls.Add(Me.Label19)
        Me.pnlMailMergeExport.Location = New System.Drawing.Point(100, 220)
        Me.pnlMailMergeExport.Name = "pnlMailMergeExport"
        Me.pnlMailMergeExport.Size = New System.Drawing.Size(708, 229)
        Me.pnlMailMergeExport.TabIndex = 179
        '
        'lnkMailMergeSelectNone
        '
        Me.lnkMailMergeSelectNone.AutoSize = True
        Me.lnkMailMergeSelectNone.BackColor = System.Drawing.Color.Transparent
        Me.lnkMailMergeSelectNone.Location = New System.Drawing.Point(162, 132)
        Me.lnkMailMergeSelectNone.Name = "lnkMailMergeSelectNone"
        Me.lnkMailMergeSelectNone.Size = New System.Drawing.Size(64, 13)
        Me.lnkMailMergeSelectNone.TabIndex = 180
        Me.lnkMailMergeSelectNone.TabStop = True
        Me.lnkMailMergeSelectNone.Text = "Select None"
        '
        'lnkMailMergeSelectAll
        '
        Me.lnkMailMergeSelectAll.AutoSize = True
        Me.lnkMailMergeSelectAll.BackColor = System.Drawing.Color.Transparent
        Me.lnkMailMergeSelectAll.Location = New System.Drawing.Point(106, 132)
        Me.lnkMailMergeSelectAll.Name = "lnkMailMergeSelectAll"
        Me.lnkMailMergeSelectAll.Size = New System.Drawing.Size(50, 13)
        Me.lnkMailMergeSelectAll.TabIndex = 179
        Me.lnkMailMergeSelectAll.TabStop = True
        Me.lnkMailMergeSelectAll.Text = "Select All"
        '
        'chkMailMergeList
        '
        Me.chkMailMergeList.CheckOnClick = True
        Me.chkMailMergeList.FormattingEnabled = True
        Me.chkMailMergeList.Location = New System.Drawing.Point(109, 13)
        Me.chkMailMergeList.Name = "chkMailMergeList"
        Me.chkMailMergeList.Size = New System.Drawing.Size(302, 116)
        Me.chkMailMergeList.TabIndex = 59
        '
        'btnMailMergeExport
        '
        Me.btnMailMergeExport.BackgroundImage = CType(resources.GetObject("btnMailMergeExport.BackgroundImage"), System.Drawing.Image)
        Me.btnMailMergeExport.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnMailMergeExport.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnMailMergeExport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMailMergeExport.Image = WinResourceFile.ss_m_icon_Cash_Back_Export_button
        Me.btnMailMergeExport.Location = New System.Drawing.Point(321, 182)
        Me.btnMailMergeExport.Name = "btnMailMergeExport"
        Me.btnMailMergeExport.Size = New System.Drawing.Size(90, 38)
        Me.btnMailMergeExport.TabIndex = 62
        Me.btnMailMergeExport.Text = "Export"
        Me.btnMailMergeExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(14, 158)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(57, 13)
        Me.Label18.TabIndex = 178
        Me.Label18.Text = "File Name:"
        '
        'btnMailMergeExportFileSelect
        '
        Me.btnMailMergeExportFileSelect.BackgroundImage = CType(resources.GetObject("btnMailMergeExportFileSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnMailMergeExportFileSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnMailMergeExportFileSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnMailMergeExportFileSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMailMergeExportFileSelect.Location = New System.Drawing.Point(380, 155)
        Me.btnMailMergeExportFileSelect.Name = "btnMailMergeExportFileSelect"
        Me.btnMailMergeExportFileSelect.Size = New System.Drawing.Size(31, 21)
        Me.btnMailMergeExportFileSelect.TabIndex = 61
        Me.btnMailMergeExportFileSelect.Text = "----"
        Me.btnMailMergeExportFileSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtMailMergeExportFileName
        '
        Me.txtMailMergeExportFileName.Location = New System.Drawing.Point(109, 155)
        Me.txtMailMergeExportFileName.Name = "txtMailMergeExportFileName"
        Me.txtMailMergeExportFileName.ReadOnly = True
        Me.txtMailMergeExportFileName.Size = New System.Drawing.Size(265, 21)
        Me.txtMailMergeExportFileName.TabIndex = 60
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(14, 13)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(70, 13)
        Me.Label19.TabIndex = 175
        Me.Label19.Text = "Select Fields:"
        '
        'tpAllocationEmail
        '
        Me.tpAllocationEmail.BackColor = System.Drawing.Color.Transparent
        Me.tpAllocationEmail.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpAllocationEmail.Controls.Add(Me.Panel4)
        Me.tpAllocationEmail.Controls.Add(Me.TabControl1)
        Me.tpAllocationEmail.Controls.Add(Me.Panel8)
        Me.tpAllocationEmail.Location = New System.Drawing.Point(4, 22)
        Me.tpAllocationEmail.Name = "tpAllocationEmail"
        Me.tpAllocationEmail.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAllocationEmail.Size = New System.Drawing.Size(838, 503)
        Me.tpAllocationEmail.TabIndex = 6
        Me.tpAllocationEmail.Text = "Allocation"
        '
        'Panel4
        '
        Me.Panel4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.cmbAllocationOptionEmail)
        Me.Panel4.Controls.Add(Me.Label27)
        Me.Panel4.Controls.Add(Me.Label28)
        Me.Panel4.Controls.Add(Me.btnAllocationOptionsEmail)
        Me.Panel4.Controls.Add(Me.btnRemoveSelectedProspectEmail)
        Me.Panel4.Location = New System.Drawing.Point(3, 427)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(373, 54)
        Me.Panel4.TabIndex = 206
        '
        'cmbAllocationOptionEmail
        '
        Me.cmbAllocationOptionEmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllocationOptionEmail.Location = New System.Drawing.Point(12, 26)
        Me.cmbAllocationOptionEmail.Name = "cmbAllocationOptionEmail"
        Me.cmbAllocationOptionEmail.Size = New System.Drawing.Size(169, 21)
        Me.cmbAllocationOptionEmail.TabIndex = 46
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(263, 6)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(46, 13)
        Me.Label27.TabIndex = 192
        Me.Label27.Text = "Remove"
        Me.Label27.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(26, 13)
        Me.Label28.TabIndex = 191
        Me.Label28.Text = "Add"
        '
        'btnAllocationOptionsEmail
        '
        Me.btnAllocationOptionsEmail.BackgroundImage = CType(resources.GetObject("btnAllocationOptionsEmail.BackgroundImage"), System.Drawing.Image)
        Me.btnAllocationOptionsEmail.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAllocationOptionsEmail.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAllocationOptionsEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllocationOptionsEmail.Location = New System.Drawing.Point(185, 22)
        Me.btnAllocationOptionsEmail.Name = "btnAllocationOptionsEmail"
        Me.btnAllocationOptionsEmail.Size = New System.Drawing.Size(81, 28)
        Me.btnAllocationOptionsEmail.TabIndex = 47
        Me.btnAllocationOptionsEmail.Text = "Add Group(s)"
        Me.btnAllocationOptionsEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnRemoveSelectedProspectEmail
        '
        Me.btnRemoveSelectedProspectEmail.BackgroundImage = CType(resources.GetObject("btnRemoveSelectedProspectEmail.BackgroundImage"), System.Drawing.Image)
        Me.btnRemoveSelectedProspectEmail.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRemoveSelectedProspectEmail.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRemoveSelectedProspectEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveSelectedProspectEmail.Location = New System.Drawing.Point(272, 22)
        Me.btnRemoveSelectedProspectEmail.Name = "btnRemoveSelectedProspectEmail"
        Me.btnRemoveSelectedProspectEmail.Size = New System.Drawing.Size(98, 28)
        Me.btnRemoveSelectedProspectEmail.TabIndex = 48
        Me.btnRemoveSelectedProspectEmail.Text = "Remove Selected"
        Me.btnRemoveSelectedProspectEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(347, 21)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(491, 405)
        Me.TabControl1.TabIndex = 208
        '
        'TabPage1
        '
        Me.TabPage1.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.TabPage1.Controls.Add(Me.Panel5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(483, 379)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Basic Allocation"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.Panel5.Controls.Add(Me.GroupBox4)
        Me.Panel5.Controls.Add(Me.btnReassignEmail)
        Me.Panel5.Controls.Add(Me.txtUnallocateCountEmail)
        Me.Panel5.Controls.Add(Me.txtReassignCountEmail)
        Me.Panel5.Controls.Add(Me.txtAllocateCountEmail)
        Me.Panel5.Controls.Add(Me.btnUnallocateEmail)
        Me.Panel5.Controls.Add(Me.Label29)
        Me.Panel5.Controls.Add(Me.cbProspectsToEmail)
        Me.Panel5.Controls.Add(Me.Label30)
        Me.Panel5.Controls.Add(Me.cbProspectsFromEmail)
        Me.Panel5.Controls.Add(Me.Label31)
        Me.Panel5.Controls.Add(Me.btnAllocateEmail)
        Me.Panel5.Controls.Add(Me.lnkUnAllocatedProspectsEmail)
        Me.Panel5.Controls.Add(Me.Label35)
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(476, 377)
        Me.Panel5.TabIndex = 195
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.txtEmailByName)
        Me.GroupBox4.Controls.Add(Me.rbtAllocateProspectEmailByName)
        Me.GroupBox4.Controls.Add(Me.rbtAllocateProspectEmailAll)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 29)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(261, 104)
        Me.GroupBox4.TabIndex = 209
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Allocate Prospects"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(35, 56)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(220, 39)
        Me.Label32.TabIndex = 208
        Me.Label32.Text = "Specify the range in alphabetical order separated by commas or specify range. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For example:  A,B,C or A-C" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtEmailByName
        '
        Me.txtEmailByName.Enabled = False
        Me.txtEmailByName.Location = New System.Drawing.Point(130, 32)
        Me.txtEmailByName.Name = "txtEmailByName"
        Me.txtEmailByName.Size = New System.Drawing.Size(125, 21)
        Me.txtEmailByName.TabIndex = 42
        '
        'rbtAllocateProspectEmailByName
        '
        Me.rbtAllocateProspectEmailByName.AutoSize = True
        Me.rbtAllocateProspectEmailByName.Location = New System.Drawing.Point(19, 36)
        Me.rbtAllocateProspectEmailByName.Name = "rbtAllocateProspectEmailByName"
        Me.rbtAllocateProspectEmailByName.Size = New System.Drawing.Size(68, 17)
        Me.rbtAllocateProspectEmailByName.TabIndex = 1
        Me.rbtAllocateProspectEmailByName.Text = "By Name"
        Me.rbtAllocateProspectEmailByName.UseVisualStyleBackColor = True
        '
        'rbtAllocateProspectEmailAll
        '
        Me.rbtAllocateProspectEmailAll.AutoSize = True
        Me.rbtAllocateProspectEmailAll.Checked = True
        Me.rbtAllocateProspectEmailAll.Location = New System.Drawing.Point(19, 17)
        Me.rbtAllocateProspectEmailAll.Name = "rbtAllocateProspectEmailAll"
        Me.rbtAllocateProspectEmailAll.Size = New System.Drawing.Size(36, 17)
        Me.rbtAllocateProspectEmailAll.TabIndex = 0
        Me.rbtAllocateProspectEmailAll.TabStop = True
        Me.rbtAllocateProspectEmailAll.Text = "All"
        Me.rbtAllocateProspectEmailAll.UseVisualStyleBackColor = True
        '
        'btnReassignEmail
        '
        Me.btnReassignEmail.BackgroundImage = CType(resources.GetObject("btnReassignEmail.BackgroundImage"), System.Drawing.Image)
        Me.btnReassignEmail.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReassignEmail.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReassignEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReassignEmail.Image = WinResourceFile._24_allocate
        Me.btnReassignEmail.Location = New System.Drawing.Point(277, 209)
        Me.btnReassignEmail.Name = "btnReassignEmail"
        Me.btnReassignEmail.Size = New System.Drawing.Size(90, 38)
        Me.btnReassignEmail.TabIndex = 43
        Me.btnReassignEmail.Text = "Reassign"
        Me.btnReassignEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtUnallocateCountEmail
        '
        Me.txtUnallocateCountEmail.Location = New System.Drawing.Point(383, 267)
        Me.txtUnallocateCountEmail.Name = "txtUnallocateCountEmail"
        Me.txtUnallocateCountEmail.Size = New System.Drawing.Size(69, 21)
        Me.txtUnallocateCountEmail.TabIndex = 45
        Me.txtUnallocateCountEmail.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtReassignCountEmail
        '
        Me.txtReassignCountEmail.Location = New System.Drawing.Point(383, 151)
        Me.txtReassignCountEmail.Name = "txtReassignCountEmail"
        Me.txtReassignCountEmail.Size = New System.Drawing.Size(69, 21)
        Me.txtReassignCountEmail.TabIndex = 41
        Me.txtReassignCountEmail.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAllocateCountEmail
        '
        Me.txtAllocateCountEmail.Location = New System.Drawing.Point(383, 9)
        Me.txtAllocateCountEmail.Name = "txtAllocateCountEmail"
        Me.txtAllocateCountEmail.Size = New System.Drawing.Size(69, 21)
        Me.txtAllocateCountEmail.TabIndex = 37
        Me.txtAllocateCountEmail.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnUnallocateEmail
        '
        Me.btnUnallocateEmail.BackgroundImage = CType(resources.GetObject("btnUnallocateEmail.BackgroundImage"), System.Drawing.Image)
        Me.btnUnallocateEmail.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUnallocateEmail.Enabled = False
        Me.btnUnallocateEmail.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUnallocateEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnallocateEmail.Image = WinResourceFile._24_unallocate
        Me.btnUnallocateEmail.Location = New System.Drawing.Point(277, 257)
        Me.btnUnallocateEmail.Name = "btnUnallocateEmail"
        Me.btnUnallocateEmail.Size = New System.Drawing.Size(90, 38)
        Me.btnUnallocateEmail.TabIndex = 44
        Me.btnUnallocateEmail.Text = "Unallocate"
        Me.btnUnallocateEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(9, 270)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(264, 13)
        Me.Label29.TabIndex = 208
        Me.Label29.Text = "Unallocate prospects from selected User/Groups/Site:"
        '
        'cbProspectsToEmail
        '
        Me.cbProspectsToEmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProspectsToEmail.Location = New System.Drawing.Point(142, 178)
        Me.cbProspectsToEmail.Name = "cbProspectsToEmail"
        Me.cbProspectsToEmail.Size = New System.Drawing.Size(202, 21)
        Me.cbProspectsToEmail.TabIndex = 42
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(118, 181)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(21, 13)
        Me.Label30.TabIndex = 207
        Me.Label30.Text = "to:"
        '
        'cbProspectsFromEmail
        '
        Me.cbProspectsFromEmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProspectsFromEmail.Location = New System.Drawing.Point(142, 151)
        Me.cbProspectsFromEmail.Name = "cbProspectsFromEmail"
        Me.cbProspectsFromEmail.Size = New System.Drawing.Size(202, 21)
        Me.cbProspectsFromEmail.TabIndex = 40
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(9, 151)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(129, 13)
        Me.Label31.TabIndex = 206
        Me.Label31.Text = "Reassign prospects from:"
        '
        'btnAllocateEmail
        '
        Me.btnAllocateEmail.BackgroundImage = CType(resources.GetObject("btnAllocateEmail.BackgroundImage"), System.Drawing.Image)
        Me.btnAllocateEmail.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAllocateEmail.Enabled = False
        Me.btnAllocateEmail.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAllocateEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllocateEmail.Image = WinResourceFile._24_allocate
        Me.btnAllocateEmail.Location = New System.Drawing.Point(277, 4)
        Me.btnAllocateEmail.Name = "btnAllocateEmail"
        Me.btnAllocateEmail.Size = New System.Drawing.Size(90, 38)
        Me.btnAllocateEmail.TabIndex = 36
        Me.btnAllocateEmail.Text = "Allocate"
        Me.btnAllocateEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lnkUnAllocatedProspectsEmail
        '
        Me.lnkUnAllocatedProspectsEmail.AutoSize = True
        Me.lnkUnAllocatedProspectsEmail.Location = New System.Drawing.Point(184, 12)
        Me.lnkUnAllocatedProspectsEmail.Name = "lnkUnAllocatedProspectsEmail"
        Me.lnkUnAllocatedProspectsEmail.Size = New System.Drawing.Size(13, 13)
        Me.lnkUnAllocatedProspectsEmail.TabIndex = 35
        Me.lnkUnAllocatedProspectsEmail.TabStop = True
        Me.lnkUnAllocatedProspectsEmail.Text = "0"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(9, 12)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(174, 13)
        Me.Label35.TabIndex = 201
        Me.Label35.Text = "Number of prospects Un-allocated:"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Transparent
        Me.Panel8.Controls.Add(Me.GroupBox5)
        Me.Panel8.Controls.Add(Me.GroupBox6)
        Me.Panel8.Location = New System.Drawing.Point(0, 21)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(347, 408)
        Me.Panel8.TabIndex = 207
        '
        'GroupBox5
        '
        Me.GroupBox5.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.GroupBox5.Controls.Add(Me.lblUnAllocatedProspectsReasonEmail)
        Me.GroupBox5.Controls.Add(Me.lnkViewUnAllocatedProspectsEmail)
        Me.GroupBox5.Controls.Add(Me.dgvAllocationOptionsEmail)
        Me.GroupBox5.Controls.Add(Me.chkSelectAllAllocationsEmail)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox5.Size = New System.Drawing.Size(339, 400)
        Me.GroupBox5.TabIndex = 176
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Selected Users/Groups"
        '
        'lblUnAllocatedProspectsReasonEmail
        '
        Me.lblUnAllocatedProspectsReasonEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUnAllocatedProspectsReasonEmail.Location = New System.Drawing.Point(39, 365)
        Me.lblUnAllocatedProspectsReasonEmail.Name = "lblUnAllocatedProspectsReasonEmail"
        Me.lblUnAllocatedProspectsReasonEmail.Size = New System.Drawing.Size(295, 29)
        Me.lblUnAllocatedProspectsReasonEmail.TabIndex = 35
        Me.lblUnAllocatedProspectsReasonEmail.Text = "...."
        '
        'lnkViewUnAllocatedProspectsEmail
        '
        Me.lnkViewUnAllocatedProspectsEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkViewUnAllocatedProspectsEmail.AutoSize = True
        Me.lnkViewUnAllocatedProspectsEmail.Location = New System.Drawing.Point(8, 365)
        Me.lnkViewUnAllocatedProspectsEmail.Name = "lnkViewUnAllocatedProspectsEmail"
        Me.lnkViewUnAllocatedProspectsEmail.Size = New System.Drawing.Size(13, 13)
        Me.lnkViewUnAllocatedProspectsEmail.TabIndex = 34
        Me.lnkViewUnAllocatedProspectsEmail.TabStop = True
        Me.lnkViewUnAllocatedProspectsEmail.Text = "0"
        Me.lnkViewUnAllocatedProspectsEmail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dgvAllocationOptionsEmail
        '
        Me.dgvAllocationOptionsEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvAllocationOptionsEmail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAllocationOptionsEmail.ColumnHeadersVisible = False
        Me.dgvAllocationOptionsEmail.Location = New System.Drawing.Point(6, 19)
        Me.dgvAllocationOptionsEmail.Name = "dgvAllocationOptionsEmail"
        Me.dgvAllocationOptionsEmail.Size = New System.Drawing.Size(328, 322)
        Me.dgvAllocationOptionsEmail.TabIndex = 32
        '
        'chkSelectAllAllocationsEmail
        '
        Me.chkSelectAllAllocationsEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSelectAllAllocationsEmail.AutoSize = True
        Me.chkSelectAllAllocationsEmail.Location = New System.Drawing.Point(9, 345)
        Me.chkSelectAllAllocationsEmail.Name = "chkSelectAllAllocationsEmail"
        Me.chkSelectAllAllocationsEmail.Size = New System.Drawing.Size(70, 17)
        Me.chkSelectAllAllocationsEmail.TabIndex = 33
        Me.chkSelectAllAllocationsEmail.Text = "Select All"
        Me.chkSelectAllAllocationsEmail.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.GroupBox6.Controls.Add(Me.LinkLabel3)
        Me.GroupBox6.Controls.Add(Me.Button11)
        Me.GroupBox6.Controls.Add(Me.Label41)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 5)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox6.Size = New System.Drawing.Size(339, 95)
        Me.GroupBox6.TabIndex = 177
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Auto allocate to account manager"
        Me.GroupBox6.Visible = False
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(161, 49)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(13, 13)
        Me.LinkLabel3.TabIndex = 36
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "0"
        '
        'Button11
        '
        Me.Button11.BackgroundImage = CType(resources.GetObject("Button11.BackgroundImage"), System.Drawing.Image)
        Me.Button11.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button11.Enabled = False
        Me.Button11.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Image = WinResourceFile._24_allocate
        Me.Button11.Location = New System.Drawing.Point(216, 33)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(90, 38)
        Me.Button11.TabIndex = 37
        Me.Button11.Text = "Auto Allocate"
        Me.Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(13, 35)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(184, 32)
        Me.Label41.TabIndex = 204
        Me.Label41.Text = "Automatically allocate prospects to respective Account Manager:"
        '
        'tpEmail
        '
        Me.tpEmail.BackColor = System.Drawing.Color.Transparent
        Me.tpEmail.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpEmail.Controls.Add(Me.gbEmail)
        Me.tpEmail.Location = New System.Drawing.Point(4, 22)
        Me.tpEmail.Name = "tpEmail"
        Me.tpEmail.Size = New System.Drawing.Size(838, 503)
        Me.tpEmail.TabIndex = 4
        Me.tpEmail.Text = "Email"
        '
        'gbEmail
        '
        Me.gbEmail.Controls.Add(Me.btnEmailAccountAuthentication)
        Me.gbEmail.Controls.Add(Me.dgvSendingEmails)
        Me.gbEmail.Controls.Add(Me.lblProgrssStatus)
        Me.gbEmail.Controls.Add(Me.pbEmailSend)
        Me.gbEmail.Controls.Add(Me.txtEmailBody)
        Me.gbEmail.Controls.Add(Me.lvCampaignAttcahments)
        Me.gbEmail.Controls.Add(Me.pnlEmailHTMLSourceFile)
        Me.gbEmail.Controls.Add(Me.grbCommunicationMediaType)
        Me.gbEmail.Controls.Add(Me.btnEmailSend)
        Me.gbEmail.Controls.Add(Me.btnEmailPreview)
        Me.gbEmail.Controls.Add(Me.btnEmailAddField)
        Me.gbEmail.Controls.Add(Me.lblBody)
        Me.gbEmail.Controls.Add(Me.btnEMailAttRemove)
        Me.gbEmail.Controls.Add(Me.Label12)
        Me.gbEmail.Controls.Add(Me.btnEMailAttAdd)
        Me.gbEmail.Controls.Add(Me.txtEmailFrom)
        Me.gbEmail.Controls.Add(Me.Label14)
        Me.gbEmail.Controls.Add(Me.Label15)
        Me.gbEmail.Controls.Add(Me.txtEmailSubject)
        Me.gbEmail.Location = New System.Drawing.Point(0, 3)
        Me.gbEmail.Name = "gbEmail"
        Me.gbEmail.Size = New System.Drawing.Size(817, 487)
        Me.gbEmail.TabIndex = 164
        Me.gbEmail.TabStop = False
        '
        'btnEmailAccountAuthentication
        '
        Me.btnEmailAccountAuthentication.BackgroundImage = CType(resources.GetObject("btnEmailAccountAuthentication.BackgroundImage"), System.Drawing.Image)
        Me.btnEmailAccountAuthentication.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEmailAccountAuthentication.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEmailAccountAuthentication.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailAccountAuthentication.Image = WinResourceFile.ss_sub_send_email
        Me.btnEmailAccountAuthentication.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEmailAccountAuthentication.Location = New System.Drawing.Point(418, 18)
        Me.btnEmailAccountAuthentication.Name = "btnEmailAccountAuthentication"
        Me.btnEmailAccountAuthentication.Size = New System.Drawing.Size(23, 21)
        Me.btnEmailAccountAuthentication.TabIndex = 783
        Me.btnEmailAccountAuthentication.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dgvSendingEmails
        '
        Me.dgvSendingEmails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSendingEmails.Location = New System.Drawing.Point(67, 72)
        Me.dgvSendingEmails.Name = "dgvSendingEmails"
        Me.dgvSendingEmails.Size = New System.Drawing.Size(348, 133)
        Me.dgvSendingEmails.TabIndex = 781
        '
        'lblProgrssStatus
        '
        Me.lblProgrssStatus.AutoSize = True
        Me.lblProgrssStatus.Location = New System.Drawing.Point(184, 438)
        Me.lblProgrssStatus.Name = "lblProgrssStatus"
        Me.lblProgrssStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblProgrssStatus.TabIndex = 180
        Me.lblProgrssStatus.Visible = False
        '
        'pbEmailSend
        '
        Me.pbEmailSend.Location = New System.Drawing.Point(181, 456)
        Me.pbEmailSend.Name = "pbEmailSend"
        Me.pbEmailSend.Size = New System.Drawing.Size(427, 23)
        Me.pbEmailSend.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbEmailSend.TabIndex = 182
        Me.pbEmailSend.Visible = False
        '
        'txtEmailBody
        '
        Me.txtEmailBody.Location = New System.Drawing.Point(67, 211)
        Me.txtEmailBody.Name = "txtEmailBody"
        Me.txtEmailBody.Size = New System.Drawing.Size(749, 222)
        Me.txtEmailBody.TabIndex = 70
        Me.txtEmailBody.Text = ""
        '
        'lvCampaignAttcahments
        '
        Me.lvCampaignAttcahments.GridLines = True
        Me.lvCampaignAttcahments.Location = New System.Drawing.Point(519, 17)
        Me.lvCampaignAttcahments.Name = "lvCampaignAttcahments"
        Me.lvCampaignAttcahments.Size = New System.Drawing.Size(260, 49)
        Me.lvCampaignAttcahments.TabIndex = 780
        Me.lvCampaignAttcahments.UseCompatibleStateImageBehavior = False
        Me.lvCampaignAttcahments.View = System.Windows.Forms.View.SmallIcon
        '
        'pnlEmailHTMLSourceFile
        '
        Me.pnlEmailHTMLSourceFile.BackColor = System.Drawing.Color.Transparent
        Me.pnlEmailHTMLSourceFile.Controls.Add(Me.lblHtmlSourceFile)
        Me.pnlEmailHTMLSourceFile.Controls.Add(Me.btnSelectEmailHTMLSourceFile)
        Me.pnlEmailHTMLSourceFile.Controls.Add(Me.txtEmailHtmlSourceFilePath)
        Me.pnlEmailHTMLSourceFile.Location = New System.Drawing.Point(430, 108)
        Me.pnlEmailHTMLSourceFile.Name = "pnlEmailHTMLSourceFile"
        Me.pnlEmailHTMLSourceFile.Size = New System.Drawing.Size(386, 36)
        Me.pnlEmailHTMLSourceFile.TabIndex = 68
        Me.pnlEmailHTMLSourceFile.Visible = False
        '
        'lblHtmlSourceFile
        '
        Me.lblHtmlSourceFile.AutoSize = True
        Me.lblHtmlSourceFile.Location = New System.Drawing.Point(10, 11)
        Me.lblHtmlSourceFile.Name = "lblHtmlSourceFile"
        Me.lblHtmlSourceFile.Size = New System.Drawing.Size(57, 13)
        Me.lblHtmlSourceFile.TabIndex = 175
        Me.lblHtmlSourceFile.Text = "File Name:"
        '
        'btnSelectEmailHTMLSourceFile
        '
        Me.btnSelectEmailHTMLSourceFile.BackgroundImage = CType(resources.GetObject("btnSelectEmailHTMLSourceFile.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectEmailHTMLSourceFile.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectEmailHTMLSourceFile.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectEmailHTMLSourceFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectEmailHTMLSourceFile.Location = New System.Drawing.Point(355, 7)
        Me.btnSelectEmailHTMLSourceFile.Name = "btnSelectEmailHTMLSourceFile"
        Me.btnSelectEmailHTMLSourceFile.Size = New System.Drawing.Size(31, 21)
        Me.btnSelectEmailHTMLSourceFile.TabIndex = 191
        Me.btnSelectEmailHTMLSourceFile.Text = "----"
        Me.btnSelectEmailHTMLSourceFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtEmailHtmlSourceFilePath
        '
        Me.txtEmailHtmlSourceFilePath.Location = New System.Drawing.Point(89, 7)
        Me.txtEmailHtmlSourceFilePath.Name = "txtEmailHtmlSourceFilePath"
        Me.txtEmailHtmlSourceFilePath.ReadOnly = True
        Me.txtEmailHtmlSourceFilePath.Size = New System.Drawing.Size(260, 21)
        Me.txtEmailHtmlSourceFilePath.TabIndex = 190
        '
        'grbCommunicationMediaType
        '
        Me.grbCommunicationMediaType.Controls.Add(Me.rbEmailText)
        Me.grbCommunicationMediaType.Controls.Add(Me.rbHTML)
        Me.grbCommunicationMediaType.Location = New System.Drawing.Point(695, 72)
        Me.grbCommunicationMediaType.Name = "grbCommunicationMediaType"
        Me.grbCommunicationMediaType.Size = New System.Drawing.Size(121, 30)
        Me.grbCommunicationMediaType.TabIndex = 69
        Me.grbCommunicationMediaType.TabStop = False
        '
        'rbEmailText
        '
        Me.rbEmailText.AutoSize = True
        Me.rbEmailText.Location = New System.Drawing.Point(8, 9)
        Me.rbEmailText.Name = "rbEmailText"
        Me.rbEmailText.Size = New System.Drawing.Size(46, 17)
        Me.rbEmailText.TabIndex = 180
        Me.rbEmailText.TabStop = True
        Me.rbEmailText.Text = "Text"
        Me.rbEmailText.UseVisualStyleBackColor = True
        '
        'rbHTML
        '
        Me.rbHTML.AutoSize = True
        Me.rbHTML.Location = New System.Drawing.Point(72, 9)
        Me.rbHTML.Name = "rbHTML"
        Me.rbHTML.Size = New System.Drawing.Size(55, 17)
        Me.rbHTML.TabIndex = 181
        Me.rbHTML.TabStop = True
        Me.rbHTML.Text = "HTML"
        Me.rbHTML.UseVisualStyleBackColor = True
        '
        'btnEmailSend
        '
        Me.btnEmailSend.BackgroundImage = CType(resources.GetObject("btnEmailSend.BackgroundImage"), System.Drawing.Image)
        Me.btnEmailSend.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEmailSend.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEmailSend.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailSend.Image = WinResourceFile.ss_sub_send
        Me.btnEmailSend.Location = New System.Drawing.Point(726, 442)
        Me.btnEmailSend.Name = "btnEmailSend"
        Me.btnEmailSend.Size = New System.Drawing.Size(90, 38)
        Me.btnEmailSend.TabIndex = 73
        Me.btnEmailSend.Text = "Send"
        Me.btnEmailSend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnEmailPreview
        '
        Me.btnEmailPreview.BackgroundImage = CType(resources.GetObject("btnEmailPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnEmailPreview.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEmailPreview.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEmailPreview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailPreview.Image = WinResourceFile.ss_sub_preview
        Me.btnEmailPreview.Location = New System.Drawing.Point(630, 442)
        Me.btnEmailPreview.Name = "btnEmailPreview"
        Me.btnEmailPreview.Size = New System.Drawing.Size(90, 38)
        Me.btnEmailPreview.TabIndex = 72
        Me.btnEmailPreview.Text = "Preview"
        Me.btnEmailPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnEmailAddField
        '
        Me.btnEmailAddField.BackgroundImage = CType(resources.GetObject("btnEmailAddField.BackgroundImage"), System.Drawing.Image)
        Me.btnEmailAddField.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEmailAddField.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEmailAddField.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailAddField.Image = WinResourceFile.btn_add
        Me.btnEmailAddField.Location = New System.Drawing.Point(67, 442)
        Me.btnEmailAddField.Name = "btnEmailAddField"
        Me.btnEmailAddField.Size = New System.Drawing.Size(90, 38)
        Me.btnEmailAddField.TabIndex = 71
        Me.btnEmailAddField.Text = "Add Field"
        Me.btnEmailAddField.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblBody
        '
        Me.lblBody.AutoSize = True
        Me.lblBody.Location = New System.Drawing.Point(1, 214)
        Me.lblBody.Name = "lblBody"
        Me.lblBody.Size = New System.Drawing.Size(35, 13)
        Me.lblBody.TabIndex = 166
        Me.lblBody.Text = "Body:"
        '
        'btnEMailAttRemove
        '
        Me.btnEMailAttRemove.BackgroundImage = CType(resources.GetObject("btnEMailAttRemove.BackgroundImage"), System.Drawing.Image)
        Me.btnEMailAttRemove.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEMailAttRemove.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEMailAttRemove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEMailAttRemove.Location = New System.Drawing.Point(785, 45)
        Me.btnEMailAttRemove.Name = "btnEMailAttRemove"
        Me.btnEMailAttRemove.Size = New System.Drawing.Size(31, 21)
        Me.btnEMailAttRemove.TabIndex = 65
        Me.btnEMailAttRemove.Text = "-"
        Me.btnEMailAttRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(1, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 131
        Me.Label12.Text = "From:"
        '
        'btnEMailAttAdd
        '
        Me.btnEMailAttAdd.BackgroundImage = CType(resources.GetObject("btnEMailAttAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnEMailAttAdd.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEMailAttAdd.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEMailAttAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEMailAttAdd.Location = New System.Drawing.Point(785, 18)
        Me.btnEMailAttAdd.Name = "btnEMailAttAdd"
        Me.btnEMailAttAdd.Size = New System.Drawing.Size(31, 21)
        Me.btnEMailAttAdd.TabIndex = 64
        Me.btnEMailAttAdd.Text = "+"
        Me.btnEMailAttAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtEmailFrom
        '
        Me.txtEmailFrom.Location = New System.Drawing.Point(67, 18)
        Me.txtEmailFrom.Name = "txtEmailFrom"
        Me.txtEmailFrom.ReadOnly = True
        Me.txtEmailFrom.Size = New System.Drawing.Size(348, 21)
        Me.txtEmailFrom.TabIndex = 63
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(1, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 133
        Me.Label14.Text = "Subject:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(440, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 13)
        Me.Label15.TabIndex = 160
        Me.Label15.Text = "Attachments:"
        '
        'txtEmailSubject
        '
        Me.txtEmailSubject.Location = New System.Drawing.Point(67, 45)
        Me.txtEmailSubject.Name = "txtEmailSubject"
        Me.txtEmailSubject.Size = New System.Drawing.Size(348, 21)
        Me.txtEmailSubject.TabIndex = 66
        '
        'tpSMS
        '
        Me.tpSMS.BackColor = System.Drawing.Color.Transparent
        Me.tpSMS.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpSMS.Controls.Add(Me.lnkSelectNone)
        Me.tpSMS.Controls.Add(Me.lnkSelectAll)
        Me.tpSMS.Controls.Add(Me.chkSMSListFields)
        Me.tpSMS.Controls.Add(Me.btnSMSExport)
        Me.tpSMS.Controls.Add(Me.Label17)
        Me.tpSMS.Controls.Add(Me.btnSMSFileNameBrowse)
        Me.tpSMS.Controls.Add(Me.txtSMSFileName)
        Me.tpSMS.Controls.Add(Me.Label16)
        Me.tpSMS.Location = New System.Drawing.Point(4, 22)
        Me.tpSMS.Name = "tpSMS"
        Me.tpSMS.Size = New System.Drawing.Size(838, 503)
        Me.tpSMS.TabIndex = 5
        Me.tpSMS.Text = "SMS"
        '
        'lnkSelectNone
        '
        Me.lnkSelectNone.AutoSize = True
        Me.lnkSelectNone.BackColor = System.Drawing.Color.Transparent
        Me.lnkSelectNone.Location = New System.Drawing.Point(277, 307)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Size = New System.Drawing.Size(64, 13)
        Me.lnkSelectNone.TabIndex = 174
        Me.lnkSelectNone.TabStop = True
        Me.lnkSelectNone.Text = "Select None"
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.AutoSize = True
        Me.lnkSelectAll.BackColor = System.Drawing.Color.Transparent
        Me.lnkSelectAll.Location = New System.Drawing.Point(221, 307)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(50, 13)
        Me.lnkSelectAll.TabIndex = 173
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select All"
        '
        'chkSMSListFields
        '
        Me.chkSMSListFields.CheckOnClick = True
        Me.chkSMSListFields.FormattingEnabled = True
        Me.chkSMSListFields.Location = New System.Drawing.Point(224, 92)
        Me.chkSMSListFields.Name = "chkSMSListFields"
        Me.chkSMSListFields.Size = New System.Drawing.Size(361, 212)
        Me.chkSMSListFields.TabIndex = 78
        '
        'btnSMSExport
        '
        Me.btnSMSExport.BackgroundImage = CType(resources.GetObject("btnSMSExport.BackgroundImage"), System.Drawing.Image)
        Me.btnSMSExport.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSMSExport.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSMSExport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSMSExport.Image = WinResourceFile.ss_m_icon_Cash_Back_Export_button
        Me.btnSMSExport.Location = New System.Drawing.Point(495, 367)
        Me.btnSMSExport.Name = "btnSMSExport"
        Me.btnSMSExport.Size = New System.Drawing.Size(90, 38)
        Me.btnSMSExport.TabIndex = 81
        Me.btnSMSExport.Text = "Export"
        Me.btnSMSExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(148, 334)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(57, 13)
        Me.Label17.TabIndex = 172
        Me.Label17.Text = "File Name:"
        '
        'btnSMSFileNameBrowse
        '
        Me.btnSMSFileNameBrowse.BackgroundImage = CType(resources.GetObject("btnSMSFileNameBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnSMSFileNameBrowse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSMSFileNameBrowse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSMSFileNameBrowse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSMSFileNameBrowse.Location = New System.Drawing.Point(554, 331)
        Me.btnSMSFileNameBrowse.Name = "btnSMSFileNameBrowse"
        Me.btnSMSFileNameBrowse.Size = New System.Drawing.Size(31, 21)
        Me.btnSMSFileNameBrowse.TabIndex = 80
        Me.btnSMSFileNameBrowse.Text = "----"
        Me.btnSMSFileNameBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtSMSFileName
        '
        Me.txtSMSFileName.Location = New System.Drawing.Point(224, 331)
        Me.txtSMSFileName.Name = "txtSMSFileName"
        Me.txtSMSFileName.ReadOnly = True
        Me.txtSMSFileName.Size = New System.Drawing.Size(324, 21)
        Me.txtSMSFileName.TabIndex = 79
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(148, 91)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 13)
        Me.Label16.TabIndex = 168
        Me.Label16.Text = "Select Fields:"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'frmMarketingCampaign
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(872, 607)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.tcMain)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(878, 635)
        Me.MinimumSize = New System.Drawing.Size(870, 635)
        Me.Name = "frmMarketingCampaign"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "marketing campaign"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.tcMain.ResumeLayout(False)
        Me.tpCampaign.ResumeLayout(False)
        Me.tpCampaign.PerformLayout()
        Me.gbDateSequence.ResumeLayout(False)
        Me.gbDateSequence.PerformLayout()
        Me.gbEmailOption.ResumeLayout(False)
        Me.gbEmailOption.PerformLayout()
        Me.pnlAllContacts.ResumeLayout(False)
        Me.pnlAllContacts.PerformLayout()
        Me.pnlMainContact.ResumeLayout(False)
        Me.pnlMainContact.PerformLayout()
        Me.gbEstimate.ResumeLayout(False)
        Me.gbEstimate.PerformLayout()
        Me.grpChannel.ResumeLayout(False)
        Me.grpChannel.PerformLayout()
        Me.tpProspectList.ResumeLayout(False)
        Me.tpProspectList.PerformLayout()
        CType(Me.dvgQuery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpAllocation.ResumeLayout(False)
        Me.pnlAllocationTypeButtons.ResumeLayout(False)
        Me.pnlAllocationTypeButtons.PerformLayout()
        Me.tcAllocation.ResumeLayout(False)
        Me.tpBasicAllocation.ResumeLayout(False)
        Me.pnlSpecificAllocation.ResumeLayout(False)
        Me.pnlSpecificAllocation.PerformLayout()
        Me.gbBasicAllocationPartOne.ResumeLayout(False)
        Me.gbBasicAllocationPartOne.PerformLayout()
        Me.pnlBasicAllocationPartTwo.ResumeLayout(False)
        Me.pnlBasicAllocationPartTwo.PerformLayout()
        Me.tpAdvancedAllocation.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgvAdvancedAllocationDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAllocationTypes.ResumeLayout(False)
        Me.grpAllocationOptions.ResumeLayout(False)
        Me.grpAllocationOptions.PerformLayout()
        Me.pnlAllocationTypeDetails.ResumeLayout(False)
        Me.gbSelection.ResumeLayout(False)
        Me.gbSelection.PerformLayout()
        CType(Me.dgvAllocationOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpAutoAllocateToAccMgr.ResumeLayout(False)
        Me.gpAutoAllocateToAccMgr.PerformLayout()
        Me.tpMailMerge.ResumeLayout(False)
        Me.gbMailMerge.ResumeLayout(False)
        Me.grpMailMergeOptions.ResumeLayout(False)
        Me.grpMailMergeOptions.PerformLayout()
        Me.pnlMailMergePrint.ResumeLayout(False)
        Me.pnlMailMergePrint.PerformLayout()
        Me.pnlMailMergeExport.ResumeLayout(False)
        Me.pnlMailMergeExport.PerformLayout()
        Me.tpAllocationEmail.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.dgvAllocationOptionsEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.tpEmail.ResumeLayout(False)
        Me.gbEmail.ResumeLayout(False)
        Me.gbEmail.PerformLayout()
        CType(Me.dgvSendingEmails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEmailHTMLSourceFile.ResumeLayout(False)
        Me.pnlEmailHTMLSourceFile.PerformLayout()
        Me.grbCommunicationMediaType.ResumeLayout(False)
        Me.grbCommunicationMediaType.PerformLayout()
        Me.tpSMS.ResumeLayout(False)
        Me.tpSMS.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
