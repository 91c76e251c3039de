Partial Class frmCustomerCall
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerCall))
        Me.gpProspect = New System.Windows.Forms.GroupBox()
        Me.lnkMoreConnections = New System.Windows.Forms.LinkLabel()
        Me.lblContractEndDate = New System.Windows.Forms.Label()
        Me.rbNo = New System.Windows.Forms.RadioButton()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.rbYes = New System.Windows.Forms.RadioButton()
        Me.lblCurrentConnectionsPhone = New System.Windows.Forms.Label()
        Me.txtUpgradeAppDate = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblHandSet = New System.Windows.Forms.Label()
        Me.lblUpgradeApplicableDate = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblUpgradeEligibilityStatus = New System.Windows.Forms.Label()
        Me.lblTariff = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnDealer = New System.Windows.Forms.Button()
        Me.lblCampaign = New System.Windows.Forms.Label()
        Me.cboCampaignCode = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnLeadSearch = New System.Windows.Forms.Button()
        Me.lblNetwork = New System.Windows.Forms.Label()
        Me.btnCustomerSearch = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlCorpCount = New System.Windows.Forms.Panel()
        Me.lblActiveConnectionCount = New System.Windows.Forms.Label()
        Me.lblPotentialConnectionCount = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtProspect = New System.Windows.Forms.LinkLabel()
        Me.cmbCallType = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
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
        Me.pnlSalesPerson = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblSalesperson = New System.Windows.Forms.Label()
        Me.pnlContact = New System.Windows.Forms.Panel()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pnlAccountManager = New System.Windows.Forms.Panel()
        Me.lblAccManager = New System.Windows.Forms.Label()
        Me.lblAccountManager = New System.Windows.Forms.Label()
        Me.gpCallResult = New System.Windows.Forms.GroupBox()
        Me.chkDecisionMakersContactsOnly = New System.Windows.Forms.CheckBox()
        Me.cmbContact = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbPhoneNumber = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnSendEmail = New System.Windows.Forms.Button()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.tsSales = New System.Windows.Forms.ToolStrip()
        Me.tssbNewSale = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiRetail = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCallCentre = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiB2B = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDistribution = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSaveNClose = New System.Windows.Forms.Button()
        Me.gpProspect.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlCorpCount.SuspendLayout()
        Me.tcAllocation.SuspendLayout()
        Me.tpAllocateToOriginatingSite.SuspendLayout()
        CType(Me.dgvCallHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAllocateToPage.SuspendLayout()
        CType(Me.dgvSalesHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOpportunities.SuspendLayout()
        CType(Me.dgvOpportunities, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSalesPerson.SuspendLayout()
        Me.pnlContact.SuspendLayout()
        Me.pnlAccountManager.SuspendLayout()
        Me.gpCallResult.SuspendLayout()
        Me.pnlCallBack.SuspendLayout()
        CType(Me.NumCallBackBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumCallBAckAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.tsSales.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpProspect
        '
        Me.gpProspect.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpProspect.BackColor = System.Drawing.Color.Transparent
        Me.gpProspect.Controls.Add(Me.lnkMoreConnections)
        Me.gpProspect.Controls.Add(Me.lblContractEndDate)
        Me.gpProspect.Controls.Add(Me.rbNo)
        Me.gpProspect.Controls.Add(Me.Label27)
        Me.gpProspect.Controls.Add(Me.rbYes)
        Me.gpProspect.Controls.Add(Me.lblCurrentConnectionsPhone)
        Me.gpProspect.Controls.Add(Me.txtUpgradeAppDate)
        Me.gpProspect.Controls.Add(Me.Label25)
        Me.gpProspect.Controls.Add(Me.lblHandSet)
        Me.gpProspect.Controls.Add(Me.lblUpgradeApplicableDate)
        Me.gpProspect.Controls.Add(Me.Label21)
        Me.gpProspect.Controls.Add(Me.lblUpgradeEligibilityStatus)
        Me.gpProspect.Controls.Add(Me.lblTariff)
        Me.gpProspect.Controls.Add(Me.FlowLayoutPanel1)
        Me.gpProspect.Controls.Add(Me.Label10)
        Me.gpProspect.Controls.Add(Me.btnLeadSearch)
        Me.gpProspect.Controls.Add(Me.lblNetwork)
        Me.gpProspect.Controls.Add(Me.btnCustomerSearch)
        Me.gpProspect.Controls.Add(Me.Label8)
        Me.gpProspect.Controls.Add(Me.pnlCorpCount)
        Me.gpProspect.Controls.Add(Me.txtProspect)
        Me.gpProspect.Controls.Add(Me.cmbCallType)
        Me.gpProspect.Controls.Add(Me.Label23)
        Me.gpProspect.Controls.Add(Me.lblName)
        Me.gpProspect.Controls.Add(Me.tcAllocation)
        Me.gpProspect.Controls.Add(Me.pnlSalesPerson)
        Me.gpProspect.Controls.Add(Me.pnlContact)
        Me.gpProspect.Controls.Add(Me.lblReference)
        Me.gpProspect.Controls.Add(Me.Label24)
        Me.gpProspect.Controls.Add(Me.lblMobile)
        Me.gpProspect.Controls.Add(Me.lblPhone)
        Me.gpProspect.Controls.Add(Me.Label7)
        Me.gpProspect.Controls.Add(Me.Label6)
        Me.gpProspect.Controls.Add(Me.pnlAccountManager)
        Me.gpProspect.Location = New System.Drawing.Point(10, 10)
        Me.gpProspect.Name = "gpProspect"
        Me.gpProspect.Size = New System.Drawing.Size(787, 305)
        Me.gpProspect.TabIndex = 1
        Me.gpProspect.TabStop = False
        Me.gpProspect.Text = "Prospect"
        '
        'lnkMoreConnections
        '
        Me.lnkMoreConnections.Location = New System.Drawing.Point(238, 162)
        Me.lnkMoreConnections.Name = "lnkMoreConnections"
        Me.lnkMoreConnections.Size = New System.Drawing.Size(122, 13)
        Me.lnkMoreConnections.TabIndex = 189
        Me.lnkMoreConnections.TabStop = True
        Me.lnkMoreConnections.Text = "(More connections)"
        Me.lnkMoreConnections.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblContractEndDate
        '
        Me.lblContractEndDate.Location = New System.Drawing.Point(123, 162)
        Me.lblContractEndDate.Name = "lblContractEndDate"
        Me.lblContractEndDate.Size = New System.Drawing.Size(114, 13)
        Me.lblContractEndDate.TabIndex = 205
        Me.lblContractEndDate.Text = "......"
        '
        'rbNo
        '
        Me.rbNo.AutoSize = True
        Me.rbNo.Enabled = False
        Me.rbNo.Location = New System.Drawing.Point(218, 280)
        Me.rbNo.Name = "rbNo"
        Me.rbNo.Size = New System.Drawing.Size(38, 17)
        Me.rbNo.TabIndex = 302
        Me.rbNo.TabStop = True
        Me.rbNo.Text = "No"
        Me.rbNo.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(17, 162)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 13)
        Me.Label27.TabIndex = 204
        Me.Label27.Text = "Contract End Date:"
        '
        'rbYes
        '
        Me.rbYes.AutoSize = True
        Me.rbYes.Enabled = False
        Me.rbYes.Location = New System.Drawing.Point(156, 280)
        Me.rbYes.Name = "rbYes"
        Me.rbYes.Size = New System.Drawing.Size(42, 17)
        Me.rbYes.TabIndex = 301
        Me.rbYes.TabStop = True
        Me.rbYes.Text = "Yes"
        Me.rbYes.UseVisualStyleBackColor = True
        '
        'lblCurrentConnectionsPhone
        '
        Me.lblCurrentConnectionsPhone.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblCurrentConnectionsPhone.Location = New System.Drawing.Point(109, 185)
        Me.lblCurrentConnectionsPhone.Name = "lblCurrentConnectionsPhone"
        Me.lblCurrentConnectionsPhone.Size = New System.Drawing.Size(211, 13)
        Me.lblCurrentConnectionsPhone.TabIndex = 209
        Me.lblCurrentConnectionsPhone.Text = "......"
        '
        'txtUpgradeAppDate
        '
        Me.txtUpgradeAppDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtUpgradeAppDate.Enabled = False
        Me.txtUpgradeAppDate.Location = New System.Drawing.Point(505, 278)
        Me.txtUpgradeAppDate.Name = "txtUpgradeAppDate"
        Me.txtUpgradeAppDate.Size = New System.Drawing.Size(111, 21)
        Me.txtUpgradeAppDate.TabIndex = 300
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(17, 185)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(86, 13)
        Me.Label25.TabIndex = 208
        Me.Label25.Text = "Contract Phone:"
        '
        'lblHandSet
        '
        Me.lblHandSet.Location = New System.Drawing.Point(74, 139)
        Me.lblHandSet.Name = "lblHandSet"
        Me.lblHandSet.Size = New System.Drawing.Size(286, 13)
        Me.lblHandSet.TabIndex = 207
        Me.lblHandSet.Text = "......"
        '
        'lblUpgradeApplicableDate
        '
        Me.lblUpgradeApplicableDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUpgradeApplicableDate.AutoSize = True
        Me.lblUpgradeApplicableDate.Location = New System.Drawing.Point(378, 281)
        Me.lblUpgradeApplicableDate.Name = "lblUpgradeApplicableDate"
        Me.lblUpgradeApplicableDate.Size = New System.Drawing.Size(113, 13)
        Me.lblUpgradeApplicableDate.TabIndex = 299
        Me.lblUpgradeApplicableDate.Text = "Upgrade Eligible Date:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(17, 139)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(51, 13)
        Me.Label21.TabIndex = 206
        Me.Label21.Text = "Handset:"
        '
        'lblUpgradeEligibilityStatus
        '
        Me.lblUpgradeEligibilityStatus.AutoSize = True
        Me.lblUpgradeEligibilityStatus.Location = New System.Drawing.Point(15, 280)
        Me.lblUpgradeEligibilityStatus.Name = "lblUpgradeEligibilityStatus"
        Me.lblUpgradeEligibilityStatus.Size = New System.Drawing.Size(129, 13)
        Me.lblUpgradeEligibilityStatus.TabIndex = 298
        Me.lblUpgradeEligibilityStatus.Text = "Upgrade Eligibility Status:"
        '
        'lblTariff
        '
        Me.lblTariff.Location = New System.Drawing.Point(60, 118)
        Me.lblTariff.Name = "lblTariff"
        Me.lblTariff.Size = New System.Drawing.Size(300, 13)
        Me.lblTariff.TabIndex = 203
        Me.lblTariff.Text = "......"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btnDealer)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblCampaign)
        Me.FlowLayoutPanel1.Controls.Add(Me.cboCampaignCode)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(445, 20)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(335, 29)
        Me.FlowLayoutPanel1.TabIndex = 297
        '
        'btnDealer
        '
        Me.btnDealer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnDealer.BackgroundImage = CType(resources.GetObject("btnDealer.BackgroundImage"), System.Drawing.Image)
        Me.btnDealer.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDealer.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDealer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDealer.Location = New System.Drawing.Point(3, 3)
        Me.btnDealer.Name = "btnDealer"
        Me.btnDealer.Size = New System.Drawing.Size(62, 21)
        Me.btnDealer.TabIndex = 272
        Me.btnDealer.Text = "Dealer"
        Me.btnDealer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDealer.Visible = False
        '
        'lblCampaign
        '
        Me.lblCampaign.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCampaign.Location = New System.Drawing.Point(71, 5)
        Me.lblCampaign.Name = "lblCampaign"
        Me.lblCampaign.Size = New System.Drawing.Size(58, 17)
        Me.lblCampaign.TabIndex = 296
        Me.lblCampaign.Text = "Campaign:"
        '
        'cboCampaignCode
        '
        Me.cboCampaignCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboCampaignCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCampaignCode.Location = New System.Drawing.Point(135, 3)
        Me.cboCampaignCode.Name = "cboCampaignCode"
        Me.cboCampaignCode.Size = New System.Drawing.Size(195, 21)
        Me.cboCampaignCode.TabIndex = 273
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(17, 118)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 13)
        Me.Label10.TabIndex = 202
        Me.Label10.Text = "Tariff:"
        '
        'btnLeadSearch
        '
        Me.btnLeadSearch.BackgroundImage = CType(resources.GetObject("btnLeadSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnLeadSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnLeadSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnLeadSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLeadSearch.Location = New System.Drawing.Point(382, 23)
        Me.btnLeadSearch.Name = "btnLeadSearch"
        Me.btnLeadSearch.Size = New System.Drawing.Size(62, 21)
        Me.btnLeadSearch.TabIndex = 271
        Me.btnLeadSearch.Text = "Lead"
        Me.btnLeadSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblNetwork
        '
        Me.lblNetwork.Location = New System.Drawing.Point(74, 96)
        Me.lblNetwork.Name = "lblNetwork"
        Me.lblNetwork.Size = New System.Drawing.Size(286, 13)
        Me.lblNetwork.TabIndex = 201
        Me.lblNetwork.Text = "......"
        '
        'btnCustomerSearch
        '
        Me.btnCustomerSearch.BackgroundImage = CType(resources.GetObject("btnCustomerSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnCustomerSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCustomerSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCustomerSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCustomerSearch.Location = New System.Drawing.Point(314, 23)
        Me.btnCustomerSearch.Name = "btnCustomerSearch"
        Me.btnCustomerSearch.Size = New System.Drawing.Size(62, 21)
        Me.btnCustomerSearch.TabIndex = 270
        Me.btnCustomerSearch.Text = "Customer"
        Me.btnCustomerSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 96)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 200
        Me.Label8.Text = "Network:"
        '
        'pnlCorpCount
        '
        Me.pnlCorpCount.Controls.Add(Me.lblActiveConnectionCount)
        Me.pnlCorpCount.Controls.Add(Me.lblPotentialConnectionCount)
        Me.pnlCorpCount.Controls.Add(Me.Label28)
        Me.pnlCorpCount.Controls.Add(Me.Label30)
        Me.pnlCorpCount.Location = New System.Drawing.Point(12, 230)
        Me.pnlCorpCount.Name = "pnlCorpCount"
        Me.pnlCorpCount.Size = New System.Drawing.Size(349, 44)
        Me.pnlCorpCount.TabIndex = 198
        '
        'lblActiveConnectionCount
        '
        Me.lblActiveConnectionCount.Location = New System.Drawing.Point(141, 24)
        Me.lblActiveConnectionCount.Name = "lblActiveConnectionCount"
        Me.lblActiveConnectionCount.Size = New System.Drawing.Size(84, 13)
        Me.lblActiveConnectionCount.TabIndex = 185
        Me.lblActiveConnectionCount.Text = "......"
        '
        'lblPotentialConnectionCount
        '
        Me.lblPotentialConnectionCount.Location = New System.Drawing.Point(153, 1)
        Me.lblPotentialConnectionCount.Name = "lblPotentialConnectionCount"
        Me.lblPotentialConnectionCount.Size = New System.Drawing.Size(84, 13)
        Me.lblPotentialConnectionCount.TabIndex = 183
        Me.lblPotentialConnectionCount.Text = "......"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(5, 1)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(142, 13)
        Me.Label28.TabIndex = 182
        Me.Label28.Text = "Potential Connection Count:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(5, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(130, 13)
        Me.Label30.TabIndex = 184
        Me.Label30.Text = "Active Connection Count:"
        '
        'txtProspect
        '
        Me.txtProspect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtProspect.Location = New System.Drawing.Point(59, 23)
        Me.txtProspect.Name = "txtProspect"
        Me.txtProspect.Size = New System.Drawing.Size(249, 21)
        Me.txtProspect.TabIndex = 251
        '
        'cmbCallType
        '
        Me.cmbCallType.FormattingEnabled = True
        Me.cmbCallType.Location = New System.Drawing.Point(76, 50)
        Me.cmbCallType.Name = "cmbCallType"
        Me.cmbCallType.Size = New System.Drawing.Size(121, 21)
        Me.cmbCallType.TabIndex = 250
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(15, 53)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(55, 13)
        Me.Label23.TabIndex = 246
        Me.Label23.Text = "Call Type:"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(15, 27)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 241
        Me.lblName.Text = "Name:"
        '
        'tcAllocation
        '
        Me.tcAllocation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcAllocation.Controls.Add(Me.tpAllocateToOriginatingSite)
        Me.tcAllocation.Controls.Add(Me.tpAllocateToPage)
        Me.tcAllocation.Controls.Add(Me.tpOpportunities)
        Me.tcAllocation.Location = New System.Drawing.Point(379, 58)
        Me.tcAllocation.Name = "tcAllocation"
        Me.tcAllocation.SelectedIndex = 0
        Me.tcAllocation.Size = New System.Drawing.Size(409, 216)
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
        Me.tpAllocateToOriginatingSite.Size = New System.Drawing.Size(401, 190)
        Me.tpAllocateToOriginatingSite.TabIndex = 1
        Me.tpAllocateToOriginatingSite.Text = "Call History"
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
        Me.dgvCallHistory.Location = New System.Drawing.Point(1, 2)
        Me.dgvCallHistory.Name = "dgvCallHistory"
        Me.dgvCallHistory.ReadOnly = True
        Me.dgvCallHistory.RowHeadersWidth = 22
        Me.dgvCallHistory.Size = New System.Drawing.Size(394, 185)
        Me.dgvCallHistory.TabIndex = 31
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
        Me.tpAllocateToPage.Size = New System.Drawing.Size(401, 190)
        Me.tpAllocateToPage.TabIndex = 0
        Me.tpAllocateToPage.Text = "Sales History"
        Me.tpAllocateToPage.UseVisualStyleBackColor = True
        '
        'dgvSalesHistory
        '
        Me.dgvSalesHistory.AllowUserToAddRows = False
        Me.dgvSalesHistory.AllowUserToDeleteRows = False
        Me.dgvSalesHistory.ColumnHeadersHeight = 30
        Me.dgvSalesHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSalesHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSalesHistory.Location = New System.Drawing.Point(3, 3)
        Me.dgvSalesHistory.Name = "dgvSalesHistory"
        Me.dgvSalesHistory.ReadOnly = True
        Me.dgvSalesHistory.RowHeadersWidth = 22
        Me.dgvSalesHistory.Size = New System.Drawing.Size(395, 184)
        Me.dgvSalesHistory.TabIndex = 161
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
        Me.tpOpportunities.Size = New System.Drawing.Size(401, 190)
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
        Me.dgvOpportunities.Location = New System.Drawing.Point(3, 3)
        Me.dgvOpportunities.Name = "dgvOpportunities"
        Me.dgvOpportunities.ReadOnly = True
        Me.dgvOpportunities.RowHeadersWidth = 22
        Me.dgvOpportunities.Size = New System.Drawing.Size(388, 185)
        Me.dgvOpportunities.TabIndex = 32
        '
        'pnlSalesPerson
        '
        Me.pnlSalesPerson.Controls.Add(Me.Label22)
        Me.pnlSalesPerson.Controls.Add(Me.lblSalesperson)
        Me.pnlSalesPerson.Location = New System.Drawing.Point(12, 204)
        Me.pnlSalesPerson.Name = "pnlSalesPerson"
        Me.pnlSalesPerson.Size = New System.Drawing.Size(349, 21)
        Me.pnlSalesPerson.TabIndex = 197
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(5, 4)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 13)
        Me.Label22.TabIndex = 191
        Me.Label22.Text = "Sales Person:"
        '
        'lblSalesperson
        '
        Me.lblSalesperson.Location = New System.Drawing.Point(83, 4)
        Me.lblSalesperson.Name = "lblSalesperson"
        Me.lblSalesperson.Size = New System.Drawing.Size(265, 13)
        Me.lblSalesperson.TabIndex = 192
        Me.lblSalesperson.Text = "......"
        '
        'pnlContact
        '
        Me.pnlContact.Controls.Add(Me.lblContact)
        Me.pnlContact.Controls.Add(Me.Label4)
        Me.pnlContact.Location = New System.Drawing.Point(12, 73)
        Me.pnlContact.Name = "pnlContact"
        Me.pnlContact.Size = New System.Drawing.Size(349, 21)
        Me.pnlContact.TabIndex = 204
        Me.pnlContact.Visible = False
        '
        'lblContact
        '
        Me.lblContact.Location = New System.Drawing.Point(55, 3)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(286, 13)
        Me.lblContact.TabIndex = 203
        Me.lblContact.Text = "......"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 202
        Me.Label4.Text = "Contact:"
        '
        'lblReference
        '
        Me.lblReference.Location = New System.Drawing.Point(577, 154)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(160, 13)
        Me.lblReference.TabIndex = 269
        Me.lblReference.Text = "......"
        Me.lblReference.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(506, 154)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(61, 13)
        Me.Label24.TabIndex = 268
        Me.Label24.Text = "Reference:"
        Me.Label24.Visible = False
        '
        'lblMobile
        '
        Me.lblMobile.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.lblMobile.Location = New System.Drawing.Point(577, 198)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(160, 23)
        Me.lblMobile.TabIndex = 258
        Me.lblMobile.Text = "......"
        Me.lblMobile.Visible = False
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.lblPhone.Location = New System.Drawing.Point(577, 172)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(160, 23)
        Me.lblPhone.TabIndex = 257
        Me.lblPhone.Text = "......"
        Me.lblPhone.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(506, 177)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 255
        Me.Label7.Text = "Phone:"
        Me.Label7.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(506, 203)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 254
        Me.Label6.Text = "Mobile:"
        Me.Label6.Visible = False
        '
        'pnlAccountManager
        '
        Me.pnlAccountManager.Controls.Add(Me.lblAccManager)
        Me.pnlAccountManager.Controls.Add(Me.lblAccountManager)
        Me.pnlAccountManager.Location = New System.Drawing.Point(12, 204)
        Me.pnlAccountManager.Name = "pnlAccountManager"
        Me.pnlAccountManager.Size = New System.Drawing.Size(349, 21)
        Me.pnlAccountManager.TabIndex = 199
        Me.pnlAccountManager.Visible = False
        '
        'lblAccManager
        '
        Me.lblAccManager.AutoSize = True
        Me.lblAccManager.Location = New System.Drawing.Point(106, 4)
        Me.lblAccManager.Name = "lblAccManager"
        Me.lblAccManager.Size = New System.Drawing.Size(31, 13)
        Me.lblAccManager.TabIndex = 203
        Me.lblAccManager.Text = "......"
        '
        'lblAccountManager
        '
        Me.lblAccountManager.AutoSize = True
        Me.lblAccountManager.Location = New System.Drawing.Point(5, 4)
        Me.lblAccountManager.Name = "lblAccountManager"
        Me.lblAccountManager.Size = New System.Drawing.Size(95, 13)
        Me.lblAccountManager.TabIndex = 202
        Me.lblAccountManager.Text = "Account Manager:"
        '
        'gpCallResult
        '
        Me.gpCallResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpCallResult.BackColor = System.Drawing.Color.Transparent
        Me.gpCallResult.Controls.Add(Me.chkDecisionMakersContactsOnly)
        Me.gpCallResult.Controls.Add(Me.cmbContact)
        Me.gpCallResult.Controls.Add(Me.Label1)
        Me.gpCallResult.Controls.Add(Me.cmbPhoneNumber)
        Me.gpCallResult.Controls.Add(Me.Label15)
        Me.gpCallResult.Controls.Add(Me.pnlCallBack)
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
        Me.gpCallResult.Location = New System.Drawing.Point(13, 323)
        Me.gpCallResult.Name = "gpCallResult"
        Me.gpCallResult.Size = New System.Drawing.Size(781, 221)
        Me.gpCallResult.TabIndex = 2
        Me.gpCallResult.TabStop = False
        Me.gpCallResult.Text = "Call Result"
        '
        'chkDecisionMakersContactsOnly
        '
        Me.chkDecisionMakersContactsOnly.AutoSize = True
        Me.chkDecisionMakersContactsOnly.Checked = True
        Me.chkDecisionMakersContactsOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDecisionMakersContactsOnly.Location = New System.Drawing.Point(335, 46)
        Me.chkDecisionMakersContactsOnly.Name = "chkDecisionMakersContactsOnly"
        Me.chkDecisionMakersContactsOnly.Size = New System.Drawing.Size(220, 17)
        Me.chkDecisionMakersContactsOnly.TabIndex = 6
        Me.chkDecisionMakersContactsOnly.Text = "Display decision makers contact info only"
        Me.chkDecisionMakersContactsOnly.UseVisualStyleBackColor = True
        Me.chkDecisionMakersContactsOnly.Visible = False
        '
        'cmbContact
        '
        Me.cmbContact.FormattingEnabled = True
        Me.cmbContact.Location = New System.Drawing.Point(136, 16)
        Me.cmbContact.Name = "cmbContact"
        Me.cmbContact.Size = New System.Drawing.Size(178, 21)
        Me.cmbContact.TabIndex = 202
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 201
        Me.Label1.Text = "Contact:"
        '
        'cmbPhoneNumber
        '
        Me.cmbPhoneNumber.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPhoneNumber.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPhoneNumber.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmbPhoneNumber.ForeColor = System.Drawing.Color.DodgerBlue
        Me.cmbPhoneNumber.FormattingEnabled = True
        Me.cmbPhoneNumber.Location = New System.Drawing.Point(135, 42)
        Me.cmbPhoneNumber.Name = "cmbPhoneNumber"
        Me.cmbPhoneNumber.Size = New System.Drawing.Size(178, 24)
        Me.cmbPhoneNumber.TabIndex = 274
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(15, 43)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(89, 13)
        Me.Label15.TabIndex = 200
        Me.Label15.Text = "Dial Out Number:"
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
        Me.pnlCallBack.Location = New System.Drawing.Point(1, 157)
        Me.pnlCallBack.Name = "pnlCallBack"
        Me.pnlCallBack.Size = New System.Drawing.Size(648, 30)
        Me.pnlCallBack.TabIndex = 198
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(132, 9)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(34, 13)
        Me.Label20.TabIndex = 207
        Me.Label20.Text = "Date:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(133, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(34, 13)
        Me.Label16.TabIndex = 206
        Me.Label16.Text = "Date:"
        Me.Label16.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(52, 34)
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
        Me.chkCallBackAfterTime.TabIndex = 280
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
        Me.dtpCallBackBeforeDate.TabIndex = 282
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
        Me.dtpCallBackAfterDate.TabIndex = 279
        '
        'chkCallBackBeforeTime
        '
        Me.chkCallBackBeforeTime.AutoSize = True
        Me.chkCallBackBeforeTime.Location = New System.Drawing.Point(402, 33)
        Me.chkCallBackBeforeTime.Name = "chkCallBackBeforeTime"
        Me.chkCallBackBeforeTime.Size = New System.Drawing.Size(52, 17)
        Me.chkCallBackBeforeTime.TabIndex = 283
        Me.chkCallBackBeforeTime.Text = "Time:"
        Me.chkCallBackBeforeTime.UseVisualStyleBackColor = True
        Me.chkCallBackBeforeTime.Visible = False
        '
        'NumCallBackBefore
        '
        Me.NumCallBackBefore.DecimalPlaces = 2
        Me.NumCallBackBefore.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumCallBackBefore.Location = New System.Drawing.Point(484, 32)
        Me.NumCallBackBefore.Maximum = New Decimal(New Integer() {2359, 0, 0, 131072})
        Me.NumCallBackBefore.Name = "NumCallBackBefore"
        Me.NumCallBackBefore.Size = New System.Drawing.Size(50, 21)
        Me.NumCallBackBefore.TabIndex = 284
        Me.NumCallBackBefore.Visible = False
        '
        'NumCallBAckAfter
        '
        Me.NumCallBAckAfter.DecimalPlaces = 2
        Me.NumCallBAckAfter.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumCallBAckAfter.Location = New System.Drawing.Point(484, 4)
        Me.NumCallBAckAfter.Maximum = New Decimal(New Integer() {2359, 0, 0, 131072})
        Me.NumCallBAckAfter.Name = "NumCallBAckAfter"
        Me.NumCallBAckAfter.Size = New System.Drawing.Size(50, 21)
        Me.NumCallBAckAfter.TabIndex = 281
        '
        'lblStartDate
        '
        Me.lblStartDate.Location = New System.Drawing.Point(14, 6)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(86, 17)
        Me.lblStartDate.TabIndex = 198
        Me.lblStartDate.Text = "Call Back After:"
        '
        'txtVoiceRecordingPath
        '
        Me.txtVoiceRecordingPath.Location = New System.Drawing.Point(135, 190)
        Me.txtVoiceRecordingPath.Name = "txtVoiceRecordingPath"
        Me.txtVoiceRecordingPath.ReadOnly = True
        Me.txtVoiceRecordingPath.Size = New System.Drawing.Size(292, 21)
        Me.txtVoiceRecordingPath.TabIndex = 285
        '
        'btnBrowseVoiceRecording
        '
        Me.btnBrowseVoiceRecording.BackgroundImage = CType(resources.GetObject("btnBrowseVoiceRecording.BackgroundImage"), System.Drawing.Image)
        Me.btnBrowseVoiceRecording.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBrowseVoiceRecording.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBrowseVoiceRecording.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseVoiceRecording.Location = New System.Drawing.Point(433, 189)
        Me.btnBrowseVoiceRecording.Name = "btnBrowseVoiceRecording"
        Me.btnBrowseVoiceRecording.Size = New System.Drawing.Size(31, 21)
        Me.btnBrowseVoiceRecording.TabIndex = 286
        Me.btnBrowseVoiceRecording.Text = "----"
        Me.btnBrowseVoiceRecording.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(15, 193)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(87, 13)
        Me.Label19.TabIndex = 188
        Me.Label19.Text = "Voice Recording:"
        '
        'cmbTaskAssignedTo
        '
        Me.cmbTaskAssignedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTaskAssignedTo.Location = New System.Drawing.Point(536, 71)
        Me.cmbTaskAssignedTo.Name = "cmbTaskAssignedTo"
        Me.cmbTaskAssignedTo.Size = New System.Drawing.Size(179, 21)
        Me.cmbTaskAssignedTo.TabIndex = 277
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(460, 75)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 13)
        Me.Label18.TabIndex = 187
        Me.Label18.Text = "Reminder To:"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(332, 75)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(86, 17)
        Me.Label17.TabIndex = 185
        Me.Label17.Text = "Reminder Task:"
        '
        'chkCreateTask
        '
        Me.chkCreateTask.AutoSize = True
        Me.chkCreateTask.Location = New System.Drawing.Point(424, 75)
        Me.chkCreateTask.Name = "chkCreateTask"
        Me.chkCreateTask.Size = New System.Drawing.Size(15, 14)
        Me.chkCreateTask.TabIndex = 276
        Me.chkCreateTask.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(135, 96)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(628, 55)
        Me.txtNotes.TabIndex = 278
        Me.txtNotes.Text = ""
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(15, 96)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(43, 15)
        Me.lblNotes.TabIndex = 175
        Me.lblNotes.Text = "Note:"
        '
        'cmbCallResult
        '
        Me.cmbCallResult.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCallResult.Location = New System.Drawing.Point(135, 71)
        Me.cmbCallResult.Name = "cmbCallResult"
        Me.cmbCallResult.Size = New System.Drawing.Size(179, 21)
        Me.cmbCallResult.TabIndex = 275
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 71)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(61, 13)
        Me.Label14.TabIndex = 171
        Me.Label14.Text = "Call Result:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(1, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(782, 1)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnSendEmail)
        Me.Panel1.Controls.Add(Me.ToolStripContainer1)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.btnSaveNClose)
        Me.Panel1.Location = New System.Drawing.Point(12, 546)
        Me.Panel1.MinimumSize = New System.Drawing.Size(780, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(782, 52)
        Me.Panel1.TabIndex = 5
        '
        'btnSendEmail
        '
        Me.btnSendEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSendEmail.BackgroundImage = CType(resources.GetObject("btnSendEmail.BackgroundImage"), System.Drawing.Image)
        Me.btnSendEmail.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSendEmail.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSendEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendEmail.Image = WinResourceFile.ss_sub_send_email
        Me.btnSendEmail.Location = New System.Drawing.Point(104, 9)
        Me.btnSendEmail.Name = "btnSendEmail"
        Me.btnSendEmail.Size = New System.Drawing.Size(90, 38)
        Me.btnSendEmail.TabIndex = 289
        Me.btnSendEmail.Text = "Send Email"
        Me.btnSendEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.tsSales)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(100, 40)
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(-2, 7)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(100, 40)
        Me.ToolStripContainer1.TabIndex = 287
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'tsSales
        '
        Me.tsSales.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsSales.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSales.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSales.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssbNewSale})
        Me.tsSales.Location = New System.Drawing.Point(3, 2)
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
        'btnSaveNClose
        '
        Me.btnSaveNClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveNClose.BackgroundImage = CType(resources.GetObject("btnSaveNClose.BackgroundImage"), System.Drawing.Image)
        Me.btnSaveNClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSaveNClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSaveNClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNClose.Image = WinResourceFile.ss_sub_close
        Me.btnSaveNClose.Location = New System.Drawing.Point(691, 8)
        Me.btnSaveNClose.Name = "btnSaveNClose"
        Me.btnSaveNClose.Size = New System.Drawing.Size(90, 38)
        Me.btnSaveNClose.TabIndex = 288
        Me.btnSaveNClose.Text = "Save && Close"
        Me.btnSaveNClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmCustomerCall
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(807, 613)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gpCallResult)
        Me.Controls.Add(Me.gpProspect)
        Me.MinimumSize = New System.Drawing.Size(806, 604)
        Me.Name = "frmCustomerCall"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "customer call"
        Me.gpProspect.ResumeLayout(False)
        Me.gpProspect.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlCorpCount.ResumeLayout(False)
        Me.pnlCorpCount.PerformLayout()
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
        Me.pnlContact.ResumeLayout(False)
        Me.pnlContact.PerformLayout()
        Me.pnlAccountManager.ResumeLayout(False)
        Me.pnlAccountManager.PerformLayout()
        Me.gpCallResult.ResumeLayout(False)
        Me.gpCallResult.PerformLayout()
        Me.pnlCallBack.ResumeLayout(False)
        Me.pnlCallBack.PerformLayout()
        CType(Me.NumCallBackBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumCallBAckAfter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.tsSales.ResumeLayout(False)
        Me.tsSales.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
