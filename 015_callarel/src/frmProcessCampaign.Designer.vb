Partial Class frmProcessCampaign
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProcessCampaign))
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lnkTask = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.btnCusReciveCall = New System.Windows.Forms.Button()
        Me.tsSales = New System.Windows.Forms.ToolStrip()
        Me.tssbNewSale = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiRetail = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCallCentre = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiB2B = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDistribution = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnViewCampaignNote = New System.Windows.Forms.Button()
        Me.btnSaveNClose = New System.Windows.Forms.Button()
        Me.gpCallResult = New System.Windows.Forms.GroupBox()
        Me.chkDecisionMakersContactsOnly = New System.Windows.Forms.CheckBox()
        Me.cmbContact = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbPhoneNumber = New System.Windows.Forms.ComboBox()
        Me.pnlCallBack = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkCallBackAfterTime = New System.Windows.Forms.CheckBox()
        Me.dtpCallBackBeforeDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpCallBackAfterDate = New System.Windows.Forms.DateTimePicker()
        Me.chkCallBackBeforeTime = New System.Windows.Forms.CheckBox()
        Me.NumCallBackBefore = New System.Windows.Forms.NumericUpDown()
        Me.NumCallBAckAfter = New System.Windows.Forms.NumericUpDown()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtVoiceRecordingPath = New System.Windows.Forms.TextBox()
        Me.btnBrowseVoiceRecording = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbTaskAssignedTo = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.chkCreateTask = New System.Windows.Forms.CheckBox()
        Me.txtNotes = New System.Windows.Forms.RichTextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.cmbCallResult = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.gpProspect = New System.Windows.Forms.GroupBox()
        Me.lblInactive = New System.Windows.Forms.Label()
        Me.lnkMoreConnections = New System.Windows.Forms.LinkLabel()
        Me.lblContractEndDate = New System.Windows.Forms.Label()
        Me.txtUpgradeApplicableDate = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblUpgradeApplicableDate = New System.Windows.Forms.Label()
        Me.rbNo = New System.Windows.Forms.RadioButton()
        Me.rbYes = New System.Windows.Forms.RadioButton()
        Me.lblUpgradeEligibilityStatus = New System.Windows.Forms.Label()
        Me.lblCurrentConnectionsPhone = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblHandSet = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lnkCustomerName = New System.Windows.Forms.LinkLabel()
        Me.lnkToday = New System.Windows.Forms.LinkLabel()
        Me.lnkProcessed = New System.Windows.Forms.LinkLabel()
        Me.lnkProspects = New System.Windows.Forms.LinkLabel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblTariff = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tcAllocation = New System.Windows.Forms.TabControl()
        Me.tpAllocateToOriginatingSite = New System.Windows.Forms.TabPage()
        Me.dgvCallHistory = New System.Windows.Forms.DataGridView()
        Me.tpAllocateToPage = New System.Windows.Forms.TabPage()
        Me.dgvSalesHistory = New System.Windows.Forms.DataGridView()
        Me.lblRemove = New System.Windows.Forms.Label()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.btnAddUsers = New System.Windows.Forms.Button()
        Me.btnAddGroups = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnRemoveSelected = New System.Windows.Forms.Button()
        Me.tpOpportunities = New System.Windows.Forms.TabPage()
        Me.dgvOpportunities = New System.Windows.Forms.DataGridView()
        Me.lblNetwork = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblCustomerName = New System.Windows.Forms.Label()
        Me.pgbCallingProgress = New System.Windows.Forms.ProgressBar()
        Me.btnGetNext = New System.Windows.Forms.Button()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pnlSalesPerson = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblSalesperson = New System.Windows.Forms.Label()
        Me.pnlCorpCount = New System.Windows.Forms.Panel()
        Me.lblActiveConnectionCount = New System.Windows.Forms.Label()
        Me.lblPotentialConnectionCount = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.pnlCompany = New System.Windows.Forms.Panel()
        Me.lnkCompany = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlAccountManager = New System.Windows.Forms.Panel()
        Me.lblAccManager = New System.Windows.Forms.Label()
        Me.lblAccountManager = New System.Windows.Forms.Label()
        Me.gbCampaign = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCampaignGroup = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCampaignCode = New System.Windows.Forms.TextBox()
        Me.btnSelectCampaign = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lnkCampaignName = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.tsSales.SuspendLayout()
        Me.gpCallResult.SuspendLayout()
        Me.pnlCallBack.SuspendLayout()
        CType(Me.NumCallBackBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumCallBAckAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpProspect.SuspendLayout()
        Me.tcAllocation.SuspendLayout()
        Me.tpAllocateToOriginatingSite.SuspendLayout()
        CType(Me.dgvCallHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAllocateToPage.SuspendLayout()
        CType(Me.dgvSalesHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOpportunities.SuspendLayout()
        CType(Me.dgvOpportunities, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSalesPerson.SuspendLayout()
        Me.pnlCorpCount.SuspendLayout()
        Me.pnlCompany.SuspendLayout()
        Me.pnlAccountManager.SuspendLayout()
        Me.gbCampaign.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer
        '
        Me.Timer.Interval = 10000
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lnkTask)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.ToolStripContainer1)
        Me.Panel1.Controls.Add(Me.btnViewCampaignNote)
        Me.Panel1.Controls.Add(Me.btnSaveNClose)
        Me.Panel1.Location = New System.Drawing.Point(13, 650)
        Me.Panel1.MinimumSize = New System.Drawing.Size(821, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(924, 52)
        Me.Panel1.TabIndex = 4
        '
        'lnkTask
        '
        Me.lnkTask.Location = New System.Drawing.Point(304, 27)
        Me.lnkTask.Name = "lnkTask"
        Me.lnkTask.Size = New System.Drawing.Size(160, 19)
        Me.lnkTask.TabIndex = 238
        Me.lnkTask.TabStop = True
        Me.lnkTask.Text = "........"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(1, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(921, 1)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.btnCusReciveCall)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.tsSales)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(200, 40)
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(96, 7)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(200, 40)
        Me.ToolStripContainer1.TabIndex = 237
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'btnCusReciveCall
        '
        Me.btnCusReciveCall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCusReciveCall.BackgroundImage = CType(resources.GetObject("btnCusReciveCall.BackgroundImage"), System.Drawing.Image)
        Me.btnCusReciveCall.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCusReciveCall.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCusReciveCall.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCusReciveCall.Image = WinResourceFile.receive_call_24x24
        Me.btnCusReciveCall.Location = New System.Drawing.Point(105, 2)
        Me.btnCusReciveCall.Name = "btnCusReciveCall"
        Me.btnCusReciveCall.Size = New System.Drawing.Size(90, 38)
        Me.btnCusReciveCall.TabIndex = 237
        Me.btnCusReciveCall.Text = "Receive Call"
        Me.btnCusReciveCall.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tsSales
        '
        Me.tsSales.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSales.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSales.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssbNewSale})
        Me.tsSales.Location = New System.Drawing.Point(0, 2)
        Me.tsSales.Name = "tsSales"
        Me.tsSales.Size = New System.Drawing.Size(93, 38)
        Me.tsSales.TabIndex = 236
        Me.tsSales.Text = "ToolStrip2"
        '
        'tssbNewSale
        '
        Me.tssbNewSale.AutoSize = False
        Me.tssbNewSale.AutoToolTip = False
        Me.tssbNewSale.BackgroundImage = CType(resources.GetObject("tssbNewSale.BackgroundImage"), System.Drawing.Image)
        Me.tssbNewSale.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tssbNewSale.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRetail, Me.tsmiCallCentre, Me.tsmiB2B, Me.tsmiDistribution})
        Me.tssbNewSale.Image = WinResourceFile.ss_sub_sale_order
        Me.tssbNewSale.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tssbNewSale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tssbNewSale.Name = "tssbNewSale"
        Me.tssbNewSale.Size = New System.Drawing.Size(90, 35)
        Me.tssbNewSale.Text = "New Sale"
        '
        'tsmiRetail
        '
        Me.tsmiRetail.Image = WinResourceFile.ss_sub_retail_16
        Me.tsmiRetail.Name = "tsmiRetail"
        Me.tsmiRetail.Size = New System.Drawing.Size(136, 22)
        Me.tsmiRetail.Text = "Retail"
        '
        'tsmiCallCentre
        '
        Me.tsmiCallCentre.Image = WinResourceFile.ss_sub_call_centre_16
        Me.tsmiCallCentre.Name = "tsmiCallCentre"
        Me.tsmiCallCentre.Size = New System.Drawing.Size(136, 22)
        Me.tsmiCallCentre.Text = "Call Centre"
        '
        'tsmiB2B
        '
        Me.tsmiB2B.Image = WinResourceFile.ss_sub_b2b_16
        Me.tsmiB2B.Name = "tsmiB2B"
        Me.tsmiB2B.Size = New System.Drawing.Size(136, 22)
        Me.tsmiB2B.Text = "B2B"
        '
        'tsmiDistribution
        '
        Me.tsmiDistribution.Image = WinResourceFile.ss_sub_distribution_16
        Me.tsmiDistribution.Name = "tsmiDistribution"
        Me.tsmiDistribution.Size = New System.Drawing.Size(136, 22)
        Me.tsmiDistribution.Text = "Distribution"
        '
        'btnViewCampaignNote
        '
        Me.btnViewCampaignNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnViewCampaignNote.BackgroundImage = CType(resources.GetObject("btnViewCampaignNote.BackgroundImage"), System.Drawing.Image)
        Me.btnViewCampaignNote.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnViewCampaignNote.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnViewCampaignNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewCampaignNote.Image = WinResourceFile._24_view_campaign_note
        Me.btnViewCampaignNote.Location = New System.Drawing.Point(0, 8)
        Me.btnViewCampaignNote.Name = "btnViewCampaignNote"
        Me.btnViewCampaignNote.Size = New System.Drawing.Size(90, 38)
        Me.btnViewCampaignNote.TabIndex = 158
        Me.btnViewCampaignNote.Text = "Campaign Notes"
        Me.btnViewCampaignNote.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSaveNClose
        '
        Me.btnSaveNClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveNClose.BackgroundImage = CType(resources.GetObject("btnSaveNClose.BackgroundImage"), System.Drawing.Image)
        Me.btnSaveNClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSaveNClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSaveNClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNClose.Image = WinResourceFile.ss_sub_close
        Me.btnSaveNClose.Location = New System.Drawing.Point(833, 8)
        Me.btnSaveNClose.Name = "btnSaveNClose"
        Me.btnSaveNClose.Size = New System.Drawing.Size(90, 38)
        Me.btnSaveNClose.TabIndex = 157
        Me.btnSaveNClose.Text = "Close"
        Me.btnSaveNClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'gpCallResult
        '
        Me.gpCallResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpCallResult.BackColor = System.Drawing.Color.Transparent
        Me.gpCallResult.Controls.Add(Me.chkDecisionMakersContactsOnly)
        Me.gpCallResult.Controls.Add(Me.cmbContact)
        Me.gpCallResult.Controls.Add(Me.Label23)
        Me.gpCallResult.Controls.Add(Me.Label15)
        Me.gpCallResult.Controls.Add(Me.cmbPhoneNumber)
        Me.gpCallResult.Controls.Add(Me.pnlCallBack)
        Me.gpCallResult.Controls.Add(Me.btnSave)
        Me.gpCallResult.Controls.Add(Me.txtVoiceRecordingPath)
        Me.gpCallResult.Controls.Add(Me.btnBrowseVoiceRecording)
        Me.gpCallResult.Controls.Add(Me.Label19)
        Me.gpCallResult.Controls.Add(Me.cmbTaskAssignedTo)
        Me.gpCallResult.Controls.Add(Me.Label18)
        Me.gpCallResult.Controls.Add(Me.Label17)
        Me.gpCallResult.Controls.Add(Me.chkCreateTask)
        Me.gpCallResult.Controls.Add(Me.txtNotes)
        Me.gpCallResult.Controls.Add(Me.lblNotes)
        Me.gpCallResult.Controls.Add(Me.cmbCallResult)
        Me.gpCallResult.Controls.Add(Me.Label14)
        Me.gpCallResult.Location = New System.Drawing.Point(13, 386)
        Me.gpCallResult.Name = "gpCallResult"
        Me.gpCallResult.Size = New System.Drawing.Size(917, 258)
        Me.gpCallResult.TabIndex = 2
        Me.gpCallResult.TabStop = False
        Me.gpCallResult.Text = "Call Result"
        '
        'chkDecisionMakersContactsOnly
        '
        Me.chkDecisionMakersContactsOnly.AutoSize = True
        Me.chkDecisionMakersContactsOnly.Checked = True
        Me.chkDecisionMakersContactsOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDecisionMakersContactsOnly.Location = New System.Drawing.Point(335, 47)
        Me.chkDecisionMakersContactsOnly.Name = "chkDecisionMakersContactsOnly"
        Me.chkDecisionMakersContactsOnly.Size = New System.Drawing.Size(221, 17)
        Me.chkDecisionMakersContactsOnly.TabIndex = 7
        Me.chkDecisionMakersContactsOnly.Text = "Display decision makers contact info only"
        Me.chkDecisionMakersContactsOnly.UseVisualStyleBackColor = True
        Me.chkDecisionMakersContactsOnly.Visible = False
        '
        'cmbContact
        '
        Me.cmbContact.FormattingEnabled = True
        Me.cmbContact.Location = New System.Drawing.Point(135, 15)
        Me.cmbContact.Name = "cmbContact"
        Me.cmbContact.Size = New System.Drawing.Size(178, 21)
        Me.cmbContact.TabIndex = 200
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 18)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(49, 13)
        Me.Label23.TabIndex = 199
        Me.Label23.Text = "Contact:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 49)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(89, 13)
        Me.Label15.TabIndex = 194
        Me.Label15.Text = "Dial Out Number:"
        '
        'cmbPhoneNumber
        '
        Me.cmbPhoneNumber.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPhoneNumber.ForeColor = System.Drawing.Color.DodgerBlue
        Me.cmbPhoneNumber.Location = New System.Drawing.Point(135, 43)
        Me.cmbPhoneNumber.Name = "cmbPhoneNumber"
        Me.cmbPhoneNumber.Size = New System.Drawing.Size(178, 24)
        Me.cmbPhoneNumber.TabIndex = 193
        '
        'pnlCallBack
        '
        Me.pnlCallBack.Controls.Add(Me.Label20)
        Me.pnlCallBack.Controls.Add(Me.Label16)
        Me.pnlCallBack.Controls.Add(Me.Label9)
        Me.pnlCallBack.Controls.Add(Me.chkCallBackAfterTime)
        Me.pnlCallBack.Controls.Add(Me.dtpCallBackBeforeDate)
        Me.pnlCallBack.Controls.Add(Me.dtpCallBackAfterDate)
        Me.pnlCallBack.Controls.Add(Me.chkCallBackBeforeTime)
        Me.pnlCallBack.Controls.Add(Me.NumCallBackBefore)
        Me.pnlCallBack.Controls.Add(Me.NumCallBAckAfter)
        Me.pnlCallBack.Controls.Add(Me.lblStartDate)
        Me.pnlCallBack.Location = New System.Drawing.Point(0, 188)
        Me.pnlCallBack.Name = "pnlCallBack"
        Me.pnlCallBack.Size = New System.Drawing.Size(648, 31)
        Me.pnlCallBack.TabIndex = 198
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(131, 9)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(34, 13)
        Me.Label20.TabIndex = 207
        Me.Label20.Text = "Date:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(131, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(34, 13)
        Me.Label16.TabIndex = 206
        Me.Label16.Text = "Date:"
        Me.Label16.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(42, 34)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 205
        Me.Label9.Text = "Before:"
        Me.Label9.Visible = False
        '
        'chkCallBackAfterTime
        '
        Me.chkCallBackAfterTime.AutoSize = True
        Me.chkCallBackAfterTime.Location = New System.Drawing.Point(402, 5)
        Me.chkCallBackAfterTime.Name = "chkCallBackAfterTime"
        Me.chkCallBackAfterTime.Size = New System.Drawing.Size(52, 17)
        Me.chkCallBackAfterTime.TabIndex = 204
        Me.chkCallBackAfterTime.Text = "Time:"
        Me.chkCallBackAfterTime.UseVisualStyleBackColor = True
        '
        'dtpCallBackBeforeDate
        '
        Me.dtpCallBackBeforeDate.Checked = False
        Me.dtpCallBackBeforeDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpCallBackBeforeDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCallBackBeforeDate.Location = New System.Drawing.Point(186, 32)
        Me.dtpCallBackBeforeDate.Name = "dtpCallBackBeforeDate"
        Me.dtpCallBackBeforeDate.ShowCheckBox = True
        Me.dtpCallBackBeforeDate.Size = New System.Drawing.Size(192, 21)
        Me.dtpCallBackBeforeDate.TabIndex = 203
        Me.dtpCallBackBeforeDate.Visible = False
        '
        'dtpCallBackAfterDate
        '
        Me.dtpCallBackAfterDate.Checked = False
        Me.dtpCallBackAfterDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpCallBackAfterDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCallBackAfterDate.Location = New System.Drawing.Point(186, 3)
        Me.dtpCallBackAfterDate.Name = "dtpCallBackAfterDate"
        Me.dtpCallBackAfterDate.ShowCheckBox = True
        Me.dtpCallBackAfterDate.Size = New System.Drawing.Size(192, 21)
        Me.dtpCallBackAfterDate.TabIndex = 202
        '
        'chkCallBackBeforeTime
        '
        Me.chkCallBackBeforeTime.AutoSize = True
        Me.chkCallBackBeforeTime.Location = New System.Drawing.Point(402, 33)
        Me.chkCallBackBeforeTime.Name = "chkCallBackBeforeTime"
        Me.chkCallBackBeforeTime.Size = New System.Drawing.Size(52, 17)
        Me.chkCallBackBeforeTime.TabIndex = 201
        Me.chkCallBackBeforeTime.Text = "Time:"
        Me.chkCallBackBeforeTime.UseVisualStyleBackColor = True
        Me.chkCallBackBeforeTime.Visible = False
        '
        'NumCallBackBefore
        '
        Me.NumCallBackBefore.DecimalPlaces = 2
        Me.NumCallBackBefore.Enabled = False
        Me.NumCallBackBefore.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumCallBackBefore.Location = New System.Drawing.Point(484, 32)
        Me.NumCallBackBefore.Maximum = New Decimal(New Integer() {2359, 0, 0, 131072})
        Me.NumCallBackBefore.Name = "NumCallBackBefore"
        Me.NumCallBackBefore.Size = New System.Drawing.Size(54, 21)
        Me.NumCallBackBefore.TabIndex = 200
        Me.NumCallBackBefore.Visible = False
        '
        'NumCallBAckAfter
        '
        Me.NumCallBAckAfter.DecimalPlaces = 2
        Me.NumCallBAckAfter.Enabled = False
        Me.NumCallBAckAfter.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumCallBAckAfter.Location = New System.Drawing.Point(484, 4)
        Me.NumCallBAckAfter.Maximum = New Decimal(New Integer() {2359, 0, 0, 131072})
        Me.NumCallBAckAfter.Name = "NumCallBAckAfter"
        Me.NumCallBAckAfter.Size = New System.Drawing.Size(54, 21)
        Me.NumCallBAckAfter.TabIndex = 199
        '
        'lblStartDate
        '
        Me.lblStartDate.Location = New System.Drawing.Point(5, 6)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(86, 17)
        Me.lblStartDate.TabIndex = 198
        Me.lblStartDate.Text = "Call Back After:"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = WinResourceFile._24_save_and_get_next
        Me.btnSave.Location = New System.Drawing.Point(817, 209)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 191
        Me.btnSave.Text = "Save && Get Next"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtVoiceRecordingPath
        '
        Me.txtVoiceRecordingPath.Location = New System.Drawing.Point(135, 224)
        Me.txtVoiceRecordingPath.Name = "txtVoiceRecordingPath"
        Me.txtVoiceRecordingPath.ReadOnly = True
        Me.txtVoiceRecordingPath.Size = New System.Drawing.Size(292, 21)
        Me.txtVoiceRecordingPath.TabIndex = 190
        '
        'btnBrowseVoiceRecording
        '
        Me.btnBrowseVoiceRecording.BackgroundImage = CType(resources.GetObject("btnBrowseVoiceRecording.BackgroundImage"), System.Drawing.Image)
        Me.btnBrowseVoiceRecording.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBrowseVoiceRecording.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBrowseVoiceRecording.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseVoiceRecording.Location = New System.Drawing.Point(433, 223)
        Me.btnBrowseVoiceRecording.Name = "btnBrowseVoiceRecording"
        Me.btnBrowseVoiceRecording.Size = New System.Drawing.Size(31, 21)
        Me.btnBrowseVoiceRecording.TabIndex = 189
        Me.btnBrowseVoiceRecording.Text = "----"
        Me.btnBrowseVoiceRecording.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 227)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(87, 13)
        Me.Label19.TabIndex = 188
        Me.Label19.Text = "Voice Recording:"
        '
        'cmbTaskAssignedTo
        '
        Me.cmbTaskAssignedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTaskAssignedTo.Location = New System.Drawing.Point(536, 75)
        Me.cmbTaskAssignedTo.Name = "cmbTaskAssignedTo"
        Me.cmbTaskAssignedTo.Size = New System.Drawing.Size(179, 21)
        Me.cmbTaskAssignedTo.TabIndex = 186
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(460, 79)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 13)
        Me.Label18.TabIndex = 187
        Me.Label18.Text = "Reminder To:"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(332, 79)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(86, 17)
        Me.Label17.TabIndex = 185
        Me.Label17.Text = "Reminder Task:"
        '
        'chkCreateTask
        '
        Me.chkCreateTask.AutoSize = True
        Me.chkCreateTask.Location = New System.Drawing.Point(424, 79)
        Me.chkCreateTask.Name = "chkCreateTask"
        Me.chkCreateTask.Size = New System.Drawing.Size(15, 14)
        Me.chkCreateTask.TabIndex = 184
        Me.chkCreateTask.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(135, 106)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(643, 75)
        Me.txtNotes.TabIndex = 174
        Me.txtNotes.Text = ""
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(6, 109)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(43, 15)
        Me.lblNotes.TabIndex = 175
        Me.lblNotes.Text = "Note:"
        '
        'cmbCallResult
        '
        Me.cmbCallResult.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCallResult.Location = New System.Drawing.Point(135, 76)
        Me.cmbCallResult.Name = "cmbCallResult"
        Me.cmbCallResult.Size = New System.Drawing.Size(179, 21)
        Me.cmbCallResult.TabIndex = 170
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 79)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(61, 13)
        Me.Label14.TabIndex = 171
        Me.Label14.Text = "Call Result:"
        '
        'gpProspect
        '
        Me.gpProspect.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpProspect.BackColor = System.Drawing.Color.Transparent
        Me.gpProspect.Controls.Add(Me.lblInactive)
        Me.gpProspect.Controls.Add(Me.lnkMoreConnections)
        Me.gpProspect.Controls.Add(Me.lblContractEndDate)
        Me.gpProspect.Controls.Add(Me.txtUpgradeApplicableDate)
        Me.gpProspect.Controls.Add(Me.Label27)
        Me.gpProspect.Controls.Add(Me.lblUpgradeApplicableDate)
        Me.gpProspect.Controls.Add(Me.rbNo)
        Me.gpProspect.Controls.Add(Me.rbYes)
        Me.gpProspect.Controls.Add(Me.lblUpgradeEligibilityStatus)
        Me.gpProspect.Controls.Add(Me.lblCurrentConnectionsPhone)
        Me.gpProspect.Controls.Add(Me.Label25)
        Me.gpProspect.Controls.Add(Me.lblHandSet)
        Me.gpProspect.Controls.Add(Me.Label21)
        Me.gpProspect.Controls.Add(Me.lnkCustomerName)
        Me.gpProspect.Controls.Add(Me.lnkToday)
        Me.gpProspect.Controls.Add(Me.lnkProcessed)
        Me.gpProspect.Controls.Add(Me.lnkProspects)
        Me.gpProspect.Controls.Add(Me.Label13)
        Me.gpProspect.Controls.Add(Me.Label11)
        Me.gpProspect.Controls.Add(Me.Label12)
        Me.gpProspect.Controls.Add(Me.lblTariff)
        Me.gpProspect.Controls.Add(Me.Label10)
        Me.gpProspect.Controls.Add(Me.tcAllocation)
        Me.gpProspect.Controls.Add(Me.lblNetwork)
        Me.gpProspect.Controls.Add(Me.Label8)
        Me.gpProspect.Controls.Add(Me.lblCustomerName)
        Me.gpProspect.Controls.Add(Me.pgbCallingProgress)
        Me.gpProspect.Controls.Add(Me.btnGetNext)
        Me.gpProspect.Controls.Add(Me.lblReference)
        Me.gpProspect.Controls.Add(Me.Label24)
        Me.gpProspect.Controls.Add(Me.lblMobile)
        Me.gpProspect.Controls.Add(Me.lblPhone)
        Me.gpProspect.Controls.Add(Me.Label7)
        Me.gpProspect.Controls.Add(Me.Label6)
        Me.gpProspect.Controls.Add(Me.pnlSalesPerson)
        Me.gpProspect.Controls.Add(Me.pnlCorpCount)
        Me.gpProspect.Controls.Add(Me.pnlCompany)
        Me.gpProspect.Controls.Add(Me.pnlAccountManager)
        Me.gpProspect.Location = New System.Drawing.Point(13, 63)
        Me.gpProspect.Name = "gpProspect"
        Me.gpProspect.Size = New System.Drawing.Size(917, 315)
        Me.gpProspect.TabIndex = 1
        Me.gpProspect.TabStop = False
        Me.gpProspect.Text = "Prospect"
        '
        'lblInactive
        '
        Me.lblInactive.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInactive.ForeColor = System.Drawing.Color.Red
        Me.lblInactive.Location = New System.Drawing.Point(371, 15)
        Me.lblInactive.Name = "lblInactive"
        Me.lblInactive.Size = New System.Drawing.Size(87, 19)
        Me.lblInactive.TabIndex = 243
        Me.lblInactive.Text = "Inactive"
        Me.lblInactive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblInactive.Visible = False
        '
        'lnkMoreConnections
        '
        Me.lnkMoreConnections.Location = New System.Drawing.Point(335, 143)
        Me.lnkMoreConnections.Name = "lnkMoreConnections"
        Me.lnkMoreConnections.Size = New System.Drawing.Size(122, 13)
        Me.lnkMoreConnections.TabIndex = 188
        Me.lnkMoreConnections.TabStop = True
        Me.lnkMoreConnections.Text = "(More connections)"
        Me.lnkMoreConnections.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblContractEndDate
        '
        Me.lblContractEndDate.Location = New System.Drawing.Point(220, 143)
        Me.lblContractEndDate.Name = "lblContractEndDate"
        Me.lblContractEndDate.Size = New System.Drawing.Size(122, 13)
        Me.lblContractEndDate.TabIndex = 183
        Me.lblContractEndDate.Text = "......"
        '
        'txtUpgradeApplicableDate
        '
        Me.txtUpgradeApplicableDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtUpgradeApplicableDate.Enabled = False
        Me.txtUpgradeApplicableDate.Location = New System.Drawing.Point(587, 289)
        Me.txtUpgradeApplicableDate.Name = "txtUpgradeApplicableDate"
        Me.txtUpgradeApplicableDate.Size = New System.Drawing.Size(119, 21)
        Me.txtUpgradeApplicableDate.TabIndex = 201
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(114, 143)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 13)
        Me.Label27.TabIndex = 182
        Me.Label27.Text = "Contract End Date:"
        '
        'lblUpgradeApplicableDate
        '
        Me.lblUpgradeApplicableDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUpgradeApplicableDate.AutoSize = True
        Me.lblUpgradeApplicableDate.Location = New System.Drawing.Point(465, 293)
        Me.lblUpgradeApplicableDate.Name = "lblUpgradeApplicableDate"
        Me.lblUpgradeApplicableDate.Size = New System.Drawing.Size(113, 13)
        Me.lblUpgradeApplicableDate.TabIndex = 200
        Me.lblUpgradeApplicableDate.Text = "Upgrade Eligible Date:"
        '
        'rbNo
        '
        Me.rbNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbNo.AutoSize = True
        Me.rbNo.Enabled = False
        Me.rbNo.Location = New System.Drawing.Point(308, 291)
        Me.rbNo.Name = "rbNo"
        Me.rbNo.Size = New System.Drawing.Size(38, 17)
        Me.rbNo.TabIndex = 199
        Me.rbNo.TabStop = True
        Me.rbNo.Text = "No"
        Me.rbNo.UseVisualStyleBackColor = True
        '
        'rbYes
        '
        Me.rbYes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbYes.AutoSize = True
        Me.rbYes.Enabled = False
        Me.rbYes.Location = New System.Drawing.Point(249, 291)
        Me.rbYes.Name = "rbYes"
        Me.rbYes.Size = New System.Drawing.Size(42, 17)
        Me.rbYes.TabIndex = 198
        Me.rbYes.TabStop = True
        Me.rbYes.Text = "Yes"
        Me.rbYes.UseVisualStyleBackColor = True
        '
        'lblUpgradeEligibilityStatus
        '
        Me.lblUpgradeEligibilityStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUpgradeEligibilityStatus.AutoSize = True
        Me.lblUpgradeEligibilityStatus.Location = New System.Drawing.Point(114, 293)
        Me.lblUpgradeEligibilityStatus.Name = "lblUpgradeEligibilityStatus"
        Me.lblUpgradeEligibilityStatus.Size = New System.Drawing.Size(129, 13)
        Me.lblUpgradeEligibilityStatus.TabIndex = 197
        Me.lblUpgradeEligibilityStatus.Text = "Upgrade Eligibility Status:"
        '
        'lblCurrentConnectionsPhone
        '
        Me.lblCurrentConnectionsPhone.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentConnectionsPhone.Location = New System.Drawing.Point(246, 53)
        Me.lblCurrentConnectionsPhone.Name = "lblCurrentConnectionsPhone"
        Me.lblCurrentConnectionsPhone.Size = New System.Drawing.Size(211, 22)
        Me.lblCurrentConnectionsPhone.TabIndex = 196
        Me.lblCurrentConnectionsPhone.Text = "......"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(114, 58)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(127, 14)
        Me.Label25.TabIndex = 195
        Me.Label25.Text = "Current Contract Phone:"
        '
        'lblHandSet
        '
        Me.lblHandSet.Location = New System.Drawing.Point(171, 121)
        Me.lblHandSet.Name = "lblHandSet"
        Me.lblHandSet.Size = New System.Drawing.Size(286, 13)
        Me.lblHandSet.TabIndex = 190
        Me.lblHandSet.Text = "......"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(114, 121)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(51, 13)
        Me.Label21.TabIndex = 189
        Me.Label21.Text = "Handset:"
        '
        'lnkCustomerName
        '
        Me.lnkCustomerName.DisabledLinkColor = System.Drawing.Color.Black
        Me.lnkCustomerName.ForeColor = System.Drawing.Color.Black
        Me.lnkCustomerName.Location = New System.Drawing.Point(158, 37)
        Me.lnkCustomerName.Name = "lnkCustomerName"
        Me.lnkCustomerName.Size = New System.Drawing.Size(296, 19)
        Me.lnkCustomerName.TabIndex = 188
        Me.lnkCustomerName.TabStop = True
        Me.lnkCustomerName.Text = "........"
        '
        'lnkToday
        '
        Me.lnkToday.AutoSize = True
        Me.lnkToday.Location = New System.Drawing.Point(72, 141)
        Me.lnkToday.Name = "lnkToday"
        Me.lnkToday.Size = New System.Drawing.Size(31, 13)
        Me.lnkToday.TabIndex = 187
        Me.lnkToday.TabStop = True
        Me.lnkToday.Text = "......"
        '
        'lnkProcessed
        '
        Me.lnkProcessed.AutoSize = True
        Me.lnkProcessed.Location = New System.Drawing.Point(72, 118)
        Me.lnkProcessed.Name = "lnkProcessed"
        Me.lnkProcessed.Size = New System.Drawing.Size(31, 13)
        Me.lnkProcessed.TabIndex = 186
        Me.lnkProcessed.TabStop = True
        Me.lnkProcessed.Text = "......"
        '
        'lnkProspects
        '
        Me.lnkProspects.AutoSize = True
        Me.lnkProspects.Location = New System.Drawing.Point(72, 94)
        Me.lnkProspects.Name = "lnkProspects"
        Me.lnkProspects.Size = New System.Drawing.Size(31, 13)
        Me.lnkProspects.TabIndex = 185
        Me.lnkProspects.TabStop = True
        Me.lnkProspects.Text = "......"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 141)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 13)
        Me.Label13.TabIndex = 184
        Me.Label13.Text = "Today:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 118)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 13)
        Me.Label11.TabIndex = 183
        Me.Label11.Text = "Processed:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 94)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 13)
        Me.Label12.TabIndex = 182
        Me.Label12.Text = "Prospects:"
        '
        'lblTariff
        '
        Me.lblTariff.Location = New System.Drawing.Point(157, 100)
        Me.lblTariff.Name = "lblTariff"
        Me.lblTariff.Size = New System.Drawing.Size(300, 13)
        Me.lblTariff.TabIndex = 181
        Me.lblTariff.Text = "......"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(114, 100)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 13)
        Me.Label10.TabIndex = 180
        Me.Label10.Text = "Tariff:"
        '
        'tcAllocation
        '
        Me.tcAllocation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcAllocation.Controls.Add(Me.tpAllocateToOriginatingSite)
        Me.tcAllocation.Controls.Add(Me.tpAllocateToPage)
        Me.tcAllocation.Controls.Add(Me.tpOpportunities)
        Me.tcAllocation.Location = New System.Drawing.Point(463, 14)
        Me.tcAllocation.Name = "tcAllocation"
        Me.tcAllocation.SelectedIndex = 0
        Me.tcAllocation.Size = New System.Drawing.Size(444, 264)
        Me.tcAllocation.TabIndex = 179
        '
        'tpAllocateToOriginatingSite
        '
        Me.tpAllocateToOriginatingSite.BackColor = System.Drawing.Color.Transparent
        Me.tpAllocateToOriginatingSite.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpAllocateToOriginatingSite.Controls.Add(Me.dgvCallHistory)
        Me.tpAllocateToOriginatingSite.Location = New System.Drawing.Point(4, 22)
        Me.tpAllocateToOriginatingSite.Name = "tpAllocateToOriginatingSite"
        Me.tpAllocateToOriginatingSite.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAllocateToOriginatingSite.Size = New System.Drawing.Size(436, 238)
        Me.tpAllocateToOriginatingSite.TabIndex = 1
        Me.tpAllocateToOriginatingSite.Text = "Call History "
        Me.tpAllocateToOriginatingSite.UseVisualStyleBackColor = True
        '
        'dgvCallHistory
        '
        Me.dgvCallHistory.AllowUserToAddRows = False
        Me.dgvCallHistory.AllowUserToDeleteRows = False
        Me.dgvCallHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCallHistory.ColumnHeadersHeight = 30
        Me.dgvCallHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvCallHistory.Location = New System.Drawing.Point(0, 0)
        Me.dgvCallHistory.Name = "dgvCallHistory"
        Me.dgvCallHistory.ReadOnly = True
        Me.dgvCallHistory.RowHeadersWidth = 22
        Me.dgvCallHistory.Size = New System.Drawing.Size(433, 235)
        Me.dgvCallHistory.TabIndex = 30
        '
        'tpAllocateToPage
        '
        Me.tpAllocateToPage.BackColor = System.Drawing.Color.Transparent
        Me.tpAllocateToPage.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpAllocateToPage.Controls.Add(Me.dgvSalesHistory)
        Me.tpAllocateToPage.Controls.Add(Me.lblRemove)
        Me.tpAllocateToPage.Controls.Add(Me.lblAdd)
        Me.tpAllocateToPage.Controls.Add(Me.btnAddUsers)
        Me.tpAllocateToPage.Controls.Add(Me.btnAddGroups)
        Me.tpAllocateToPage.Controls.Add(Me.Button2)
        Me.tpAllocateToPage.Controls.Add(Me.btnRemoveSelected)
        Me.tpAllocateToPage.Location = New System.Drawing.Point(4, 22)
        Me.tpAllocateToPage.Name = "tpAllocateToPage"
        Me.tpAllocateToPage.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAllocateToPage.Size = New System.Drawing.Size(436, 230)
        Me.tpAllocateToPage.TabIndex = 0
        Me.tpAllocateToPage.Text = "Sales History"
        Me.tpAllocateToPage.UseVisualStyleBackColor = True
        '
        'dgvSalesHistory
        '
        Me.dgvSalesHistory.AllowUserToAddRows = False
        Me.dgvSalesHistory.AllowUserToDeleteRows = False
        Me.dgvSalesHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSalesHistory.ColumnHeadersHeight = 30
        Me.dgvSalesHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSalesHistory.Location = New System.Drawing.Point(2, 1)
        Me.dgvSalesHistory.Name = "dgvSalesHistory"
        Me.dgvSalesHistory.ReadOnly = True
        Me.dgvSalesHistory.RowHeadersWidth = 22
        Me.dgvSalesHistory.Size = New System.Drawing.Size(431, 228)
        Me.dgvSalesHistory.TabIndex = 29
        '
        'lblRemove
        '
        Me.lblRemove.AutoSize = True
        Me.lblRemove.Location = New System.Drawing.Point(200, 320)
        Me.lblRemove.Name = "lblRemove"
        Me.lblRemove.Size = New System.Drawing.Size(46, 13)
        Me.lblRemove.TabIndex = 160
        Me.lblRemove.Text = "Remove"
        '
        'lblAdd
        '
        Me.lblAdd.AutoSize = True
        Me.lblAdd.Location = New System.Drawing.Point(10, 320)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(26, 13)
        Me.lblAdd.TabIndex = 159
        Me.lblAdd.Text = "Add"
        '
        'btnAddUsers
        '
        Me.btnAddUsers.BackgroundImage = CType(resources.GetObject("btnAddUsers.BackgroundImage"), System.Drawing.Image)
        Me.btnAddUsers.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddUsers.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddUsers.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddUsers.Location = New System.Drawing.Point(13, 336)
        Me.btnAddUsers.Name = "btnAddUsers"
        Me.btnAddUsers.Size = New System.Drawing.Size(46, 28)
        Me.btnAddUsers.TabIndex = 36
        Me.btnAddUsers.Text = "User/s"
        Me.btnAddUsers.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAddGroups
        '
        Me.btnAddGroups.BackgroundImage = CType(resources.GetObject("btnAddGroups.BackgroundImage"), System.Drawing.Image)
        Me.btnAddGroups.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddGroups.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddGroups.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddGroups.Location = New System.Drawing.Point(65, 336)
        Me.btnAddGroups.Name = "btnAddGroups"
        Me.btnAddGroups.Size = New System.Drawing.Size(46, 28)
        Me.btnAddGroups.TabIndex = 37
        Me.btnAddGroups.Text = "Group/s"
        Me.btnAddGroups.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button2.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(117, 336)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(46, 28)
        Me.Button2.TabIndex = 38
        Me.Button2.Text = "Site/s"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnRemoveSelected
        '
        Me.btnRemoveSelected.BackgroundImage = CType(resources.GetObject("btnRemoveSelected.BackgroundImage"), System.Drawing.Image)
        Me.btnRemoveSelected.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRemoveSelected.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRemoveSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveSelected.Location = New System.Drawing.Point(203, 336)
        Me.btnRemoveSelected.Name = "btnRemoveSelected"
        Me.btnRemoveSelected.Size = New System.Drawing.Size(56, 28)
        Me.btnRemoveSelected.TabIndex = 39
        Me.btnRemoveSelected.Text = "Selected"
        Me.btnRemoveSelected.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tpOpportunities
        '
        Me.tpOpportunities.Controls.Add(Me.dgvOpportunities)
        Me.tpOpportunities.Location = New System.Drawing.Point(4, 22)
        Me.tpOpportunities.Name = "tpOpportunities"
        Me.tpOpportunities.Size = New System.Drawing.Size(436, 230)
        Me.tpOpportunities.TabIndex = 2
        Me.tpOpportunities.Text = "Opportunities"
        Me.tpOpportunities.UseVisualStyleBackColor = True
        '
        'dgvOpportunities
        '
        Me.dgvOpportunities.AllowUserToAddRows = False
        Me.dgvOpportunities.AllowUserToDeleteRows = False
        Me.dgvOpportunities.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvOpportunities.ColumnHeadersHeight = 30
        Me.dgvOpportunities.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvOpportunities.Location = New System.Drawing.Point(3, 2)
        Me.dgvOpportunities.Name = "dgvOpportunities"
        Me.dgvOpportunities.ReadOnly = True
        Me.dgvOpportunities.RowHeadersWidth = 22
        Me.dgvOpportunities.Size = New System.Drawing.Size(431, 227)
        Me.dgvOpportunities.TabIndex = 30
        '
        'lblNetwork
        '
        Me.lblNetwork.Location = New System.Drawing.Point(171, 78)
        Me.lblNetwork.Name = "lblNetwork"
        Me.lblNetwork.Size = New System.Drawing.Size(286, 13)
        Me.lblNetwork.TabIndex = 178
        Me.lblNetwork.Text = "......"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(114, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 173
        Me.Label8.Text = "Network:"
        '
        'lblCustomerName
        '
        Me.lblCustomerName.AutoSize = True
        Me.lblCustomerName.Location = New System.Drawing.Point(114, 37)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(38, 13)
        Me.lblCustomerName.TabIndex = 169
        Me.lblCustomerName.Text = "Name:"
        '
        'pgbCallingProgress
        '
        Me.pgbCallingProgress.Location = New System.Drawing.Point(9, 63)
        Me.pgbCallingProgress.Name = "pgbCallingProgress"
        Me.pgbCallingProgress.Size = New System.Drawing.Size(91, 23)
        Me.pgbCallingProgress.TabIndex = 33
        '
        'btnGetNext
        '
        Me.btnGetNext.BackgroundImage = CType(resources.GetObject("btnGetNext.BackgroundImage"), System.Drawing.Image)
        Me.btnGetNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnGetNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnGetNext.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetNext.Image = WinResourceFile._24_get_next
        Me.btnGetNext.Location = New System.Drawing.Point(9, 20)
        Me.btnGetNext.Name = "btnGetNext"
        Me.btnGetNext.Size = New System.Drawing.Size(90, 38)
        Me.btnGetNext.TabIndex = 32
        Me.btnGetNext.Text = "Get Next"
        Me.btnGetNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblReference
        '
        Me.lblReference.Location = New System.Drawing.Point(840, 208)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(63, 13)
        Me.lblReference.TabIndex = 194
        Me.lblReference.Text = "......"
        Me.lblReference.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(773, 210)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(61, 13)
        Me.Label24.TabIndex = 193
        Me.Label24.Text = "Reference:"
        Me.Label24.Visible = False
        '
        'lblMobile
        '
        Me.lblMobile.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMobile.Location = New System.Drawing.Point(840, 253)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(63, 23)
        Me.lblMobile.TabIndex = 176
        Me.lblMobile.Text = "......"
        Me.lblMobile.Visible = False
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.Location = New System.Drawing.Point(840, 227)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(63, 24)
        Me.lblPhone.TabIndex = 175
        Me.lblPhone.Text = "......"
        Me.lblPhone.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(773, 234)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 172
        Me.Label7.Text = "Phone:"
        Me.Label7.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(773, 257)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 171
        Me.Label6.Text = "Mobile:"
        Me.Label6.Visible = False
        '
        'pnlSalesPerson
        '
        Me.pnlSalesPerson.Controls.Add(Me.Label22)
        Me.pnlSalesPerson.Controls.Add(Me.lblSalesperson)
        Me.pnlSalesPerson.Location = New System.Drawing.Point(109, 160)
        Me.pnlSalesPerson.Name = "pnlSalesPerson"
        Me.pnlSalesPerson.Size = New System.Drawing.Size(349, 26)
        Me.pnlSalesPerson.TabIndex = 5
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(5, 7)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 13)
        Me.Label22.TabIndex = 191
        Me.Label22.Text = "Sales Person:"
        '
        'lblSalesperson
        '
        Me.lblSalesperson.Location = New System.Drawing.Point(83, 7)
        Me.lblSalesperson.Name = "lblSalesperson"
        Me.lblSalesperson.Size = New System.Drawing.Size(265, 13)
        Me.lblSalesperson.TabIndex = 192
        Me.lblSalesperson.Text = "......"
        '
        'pnlCorpCount
        '
        Me.pnlCorpCount.Controls.Add(Me.lblActiveConnectionCount)
        Me.pnlCorpCount.Controls.Add(Me.lblPotentialConnectionCount)
        Me.pnlCorpCount.Controls.Add(Me.Label28)
        Me.pnlCorpCount.Controls.Add(Me.Label30)
        Me.pnlCorpCount.Location = New System.Drawing.Point(109, 191)
        Me.pnlCorpCount.Name = "pnlCorpCount"
        Me.pnlCorpCount.Size = New System.Drawing.Size(349, 40)
        Me.pnlCorpCount.TabIndex = 5
        '
        'lblActiveConnectionCount
        '
        Me.lblActiveConnectionCount.Location = New System.Drawing.Point(141, 22)
        Me.lblActiveConnectionCount.Name = "lblActiveConnectionCount"
        Me.lblActiveConnectionCount.Size = New System.Drawing.Size(84, 13)
        Me.lblActiveConnectionCount.TabIndex = 185
        Me.lblActiveConnectionCount.Text = "......"
        '
        'lblPotentialConnectionCount
        '
        Me.lblPotentialConnectionCount.Location = New System.Drawing.Point(153, 0)
        Me.lblPotentialConnectionCount.Name = "lblPotentialConnectionCount"
        Me.lblPotentialConnectionCount.Size = New System.Drawing.Size(84, 13)
        Me.lblPotentialConnectionCount.TabIndex = 183
        Me.lblPotentialConnectionCount.Text = "......"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(5, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(142, 13)
        Me.Label28.TabIndex = 182
        Me.Label28.Text = "Potential Connection Count:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(5, 22)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(130, 13)
        Me.Label30.TabIndex = 184
        Me.Label30.Text = "Active Connection Count:"
        '
        'pnlCompany
        '
        Me.pnlCompany.Controls.Add(Me.lnkCompany)
        Me.pnlCompany.Controls.Add(Me.Label5)
        Me.pnlCompany.Location = New System.Drawing.Point(109, 12)
        Me.pnlCompany.Name = "pnlCompany"
        Me.pnlCompany.Size = New System.Drawing.Size(260, 24)
        Me.pnlCompany.TabIndex = 5
        '
        'lnkCompany
        '
        Me.lnkCompany.DisabledLinkColor = System.Drawing.SystemColors.ControlText
        Me.lnkCompany.Location = New System.Drawing.Point(68, 4)
        Me.lnkCompany.Name = "lnkCompany"
        Me.lnkCompany.Size = New System.Drawing.Size(188, 19)
        Me.lnkCompany.TabIndex = 202
        Me.lnkCompany.TabStop = True
        Me.lnkCompany.Text = "........"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 170
        Me.Label5.Text = "Company:"
        '
        'pnlAccountManager
        '
        Me.pnlAccountManager.Controls.Add(Me.lblAccManager)
        Me.pnlAccountManager.Controls.Add(Me.lblAccountManager)
        Me.pnlAccountManager.Location = New System.Drawing.Point(109, 161)
        Me.pnlAccountManager.Name = "pnlAccountManager"
        Me.pnlAccountManager.Size = New System.Drawing.Size(349, 26)
        Me.pnlAccountManager.TabIndex = 5
        Me.pnlAccountManager.Visible = False
        '
        'lblAccManager
        '
        Me.lblAccManager.AutoSize = True
        Me.lblAccManager.Location = New System.Drawing.Point(106, 7)
        Me.lblAccManager.Name = "lblAccManager"
        Me.lblAccManager.Size = New System.Drawing.Size(31, 13)
        Me.lblAccManager.TabIndex = 203
        Me.lblAccManager.Text = "......"
        '
        'lblAccountManager
        '
        Me.lblAccountManager.AutoSize = True
        Me.lblAccountManager.Location = New System.Drawing.Point(5, 7)
        Me.lblAccountManager.Name = "lblAccountManager"
        Me.lblAccountManager.Size = New System.Drawing.Size(95, 13)
        Me.lblAccountManager.TabIndex = 202
        Me.lblAccountManager.Text = "Account Manager:"
        '
        'gbCampaign
        '
        Me.gbCampaign.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbCampaign.BackColor = System.Drawing.Color.Transparent
        Me.gbCampaign.Controls.Add(Me.Label3)
        Me.gbCampaign.Controls.Add(Me.txtCampaignGroup)
        Me.gbCampaign.Controls.Add(Me.Label2)
        Me.gbCampaign.Controls.Add(Me.txtCampaignCode)
        Me.gbCampaign.Controls.Add(Me.btnSelectCampaign)
        Me.gbCampaign.Controls.Add(Me.Panel2)
        Me.gbCampaign.Controls.Add(Me.Label1)
        Me.gbCampaign.Location = New System.Drawing.Point(13, 8)
        Me.gbCampaign.Name = "gbCampaign"
        Me.gbCampaign.Size = New System.Drawing.Size(918, 50)
        Me.gbCampaign.TabIndex = 0
        Me.gbCampaign.TabStop = False
        Me.gbCampaign.Text = "Campaign"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(536, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 170
        Me.Label3.Text = "Group:"
        '
        'txtCampaignGroup
        '
        Me.txtCampaignGroup.Location = New System.Drawing.Point(582, 15)
        Me.txtCampaignGroup.Name = "txtCampaignGroup"
        Me.txtCampaignGroup.ReadOnly = True
        Me.txtCampaignGroup.Size = New System.Drawing.Size(196, 21)
        Me.txtCampaignGroup.TabIndex = 169
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(375, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 168
        Me.Label2.Text = "Code:"
        '
        'txtCampaignCode
        '
        Me.txtCampaignCode.Location = New System.Drawing.Point(417, 16)
        Me.txtCampaignCode.Name = "txtCampaignCode"
        Me.txtCampaignCode.ReadOnly = True
        Me.txtCampaignCode.Size = New System.Drawing.Size(100, 21)
        Me.txtCampaignCode.TabIndex = 167
        '
        'btnSelectCampaign
        '
        Me.btnSelectCampaign.BackgroundImage = CType(resources.GetObject("btnSelectCampaign.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectCampaign.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectCampaign.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectCampaign.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectCampaign.Location = New System.Drawing.Point(312, 16)
        Me.btnSelectCampaign.Name = "btnSelectCampaign"
        Me.btnSelectCampaign.Size = New System.Drawing.Size(31, 21)
        Me.btnSelectCampaign.TabIndex = 166
        Me.btnSelectCampaign.Text = "----"
        Me.btnSelectCampaign.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.lnkCampaignName)
        Me.Panel2.Location = New System.Drawing.Point(59, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(247, 22)
        Me.Panel2.TabIndex = 1
        '
        'lnkCampaignName
        '
        Me.lnkCampaignName.AutoSize = True
        Me.lnkCampaignName.Location = New System.Drawing.Point(0, 0)
        Me.lnkCampaignName.Name = "lnkCampaignName"
        Me.lnkCampaignName.Size = New System.Drawing.Size(0, 13)
        Me.lnkCampaignName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name:"
        '
        'frmProcessCampaign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(943, 708)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gpCallResult)
        Me.Controls.Add(Me.gpProspect)
        Me.Controls.Add(Me.gbCampaign)
        Me.MinimumSize = New System.Drawing.Size(806, 604)
        Me.Name = "frmProcessCampaign"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "process campaign"
        Me.Panel1.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.tsSales.ResumeLayout(False)
        Me.tsSales.PerformLayout()
        Me.gpCallResult.ResumeLayout(False)
        Me.gpCallResult.PerformLayout()
        Me.pnlCallBack.ResumeLayout(False)
        Me.pnlCallBack.PerformLayout()
        CType(Me.NumCallBackBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumCallBAckAfter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpProspect.ResumeLayout(False)
        Me.gpProspect.PerformLayout()
        Me.tcAllocation.ResumeLayout(False)
        Me.tpAllocateToOriginatingSite.ResumeLayout(False)
        CType(Me.dgvCallHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAllocateToPage.ResumeLayout(False)
        Me.tpAllocateToPage.PerformLayout()
        CType(Me.dgvSalesHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOpportunities.ResumeLayout(False)
        CType(Me.dgvOpportunities, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSalesPerson.ResumeLayout(False)
        Me.pnlSalesPerson.PerformLayout()
        Me.pnlCorpCount.ResumeLayout(False)
        Me.pnlCorpCount.PerformLayout()
        Me.pnlCompany.ResumeLayout(False)
        Me.pnlCompany.PerformLayout()
        Me.pnlAccountManager.ResumeLayout(False)
        Me.pnlAccountManager.PerformLayout()
        Me.gbCampaign.ResumeLayout(False)
        Me.gbCampaign.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
