Partial Class frmCustomerHistory
    Inherits frmBase

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerHistory))
        Me.ToolTip1 = New Calritro.View.Common.ToolTip
        Me.btnSearch = New System.Windows.Forms.Button
        Me.pnlCustomerDetails = New System.Windows.Forms.Panel
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblMobile = New System.Windows.Forms.Label
        Me.lblPhone = New System.Windows.Forms.Label
        Me.lblSystemRegisteredDate = New System.Windows.Forms.Label
        Me.lblAddressLine = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblCreditLimit = New System.Windows.Forms.Label
        Me.lblKitFundBalance = New System.Windows.Forms.Label
        Me.lblCashBackBalance = New System.Windows.Forms.Label
        Me.lblAccountBalance = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlCommissionGP = New System.Windows.Forms.Panel
        Me.lblReceivedCommission = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblExpectedCommission = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblTotalGP = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbPrintDetail = New System.Windows.Forms.ComboBox
        Me.rbPrintDetail = New System.Windows.Forms.RadioButton
        Me.rbPrintSummary = New System.Windows.Forms.RadioButton
        Me.btnprint = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnEditCustomer = New System.Windows.Forms.Button
        Me.tsSaleOrder = New System.Windows.Forms.ToolStrip
        Me.tsSplitbtnStop = New System.Windows.Forms.ToolStripSplitButton
        Me.tsmiNewSale = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiOpenSale = New System.Windows.Forms.ToolStripMenuItem
        Me.lnklblCustomer = New System.Windows.Forms.LinkLabel
        Me.gbMainInfo = New System.Windows.Forms.GroupBox
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.cboLastDays = New System.Windows.Forms.ComboBox
        Me.rbDateRange = New System.Windows.Forms.RadioButton
        Me.rbLast = New System.Windows.Forms.RadioButton
        Me.tcMain = New System.Windows.Forms.TabControl
        Me.tpSummary = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.pnlSummaryDetail = New System.Windows.Forms.Panel
        Me.lnklblClose = New System.Windows.Forms.LinkLabel
        Me.dgvSummaryDetail = New System.Windows.Forms.DataGridView
        Me.lnllblSales = New System.Windows.Forms.LinkLabel
        Me.lnklblCampaigns = New System.Windows.Forms.LinkLabel
        Me.lnklblConnections = New System.Windows.Forms.LinkLabel
        Me.lnklblActivities = New System.Windows.Forms.LinkLabel
        Me.lnklblInvoices = New System.Windows.Forms.LinkLabel
        Me.tpDetail = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.pnlCustomerDetails.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlCommissionGP.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tsSaleOrder.SuspendLayout()
        Me.gbMainInfo.SuspendLayout()
        Me.tcMain.SuspendLayout()
        Me.tpSummary.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlSummaryDetail.SuspendLayout()
        CType(Me.dgvSummaryDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDetail.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Image = WinResourceFile.ss_sub_customer_search
        Me.btnSearch.Location = New System.Drawing.Point(840, 19)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(104, 42)
        Me.btnSearch.TabIndex = 1071
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlCustomerDetails
        '
        Me.pnlCustomerDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCustomerDetails.BackColor = System.Drawing.Color.Transparent
        Me.pnlCustomerDetails.Controls.Add(Me.lblEmail)
        Me.pnlCustomerDetails.Controls.Add(Me.lblMobile)
        Me.pnlCustomerDetails.Controls.Add(Me.lblPhone)
        Me.pnlCustomerDetails.Controls.Add(Me.lblSystemRegisteredDate)
        Me.pnlCustomerDetails.Controls.Add(Me.lblAddressLine)
        Me.pnlCustomerDetails.Location = New System.Drawing.Point(9, 26)
        Me.pnlCustomerDetails.Name = "pnlCustomerDetails"
        Me.pnlCustomerDetails.Size = New System.Drawing.Size(954, 63)
        Me.pnlCustomerDetails.TabIndex = 1063
        Me.pnlCustomerDetails.Visible = False
        '
        'lblEmail
        '
        Me.lblEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblEmail.Location = New System.Drawing.Point(648, 47)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(303, 13)
        Me.lblEmail.TabIndex = 1067
        Me.lblEmail.Text = "email@server.uk (Email)"
        '
        'lblMobile
        '
        Me.lblMobile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMobile.BackColor = System.Drawing.Color.Transparent
        Me.lblMobile.Location = New System.Drawing.Point(648, 32)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(303, 13)
        Me.lblMobile.TabIndex = 1066
        Me.lblMobile.Text = "00000000000 (Mobile)"
        '
        'lblPhone
        '
        Me.lblPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblPhone.Location = New System.Drawing.Point(648, 17)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(303, 13)
        Me.lblPhone.TabIndex = 1065
        Me.lblPhone.Text = "00000000000 (Phone)"
        '
        'lblSystemRegisteredDate
        '
        Me.lblSystemRegisteredDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSystemRegisteredDate.BackColor = System.Drawing.Color.Transparent
        Me.lblSystemRegisteredDate.Location = New System.Drawing.Point(648, 3)
        Me.lblSystemRegisteredDate.Name = "lblSystemRegisteredDate"
        Me.lblSystemRegisteredDate.Size = New System.Drawing.Size(303, 13)
        Me.lblSystemRegisteredDate.TabIndex = 1064
        Me.lblSystemRegisteredDate.Text = "22-Oct-2013 (System Registered Date)"
        '
        'lblAddressLine
        '
        Me.lblAddressLine.AutoEllipsis = True
        Me.lblAddressLine.Location = New System.Drawing.Point(4, 3)
        Me.lblAddressLine.Name = "lblAddressLine"
        Me.lblAddressLine.Size = New System.Drawing.Size(576, 56)
        Me.lblAddressLine.TabIndex = 1019
        Me.lblAddressLine.Text = "Address"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.lblCreditLimit)
        Me.GroupBox2.Controls.Add(Me.lblKitFundBalance)
        Me.GroupBox2.Controls.Add(Me.lblCashBackBalance)
        Me.GroupBox2.Controls.Add(Me.lblAccountBalance)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.pnlCommissionGP)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 406)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(950, 107)
        Me.GroupBox2.TabIndex = 1069
        Me.GroupBox2.TabStop = False
        '
        'lblCreditLimit
        '
        Me.lblCreditLimit.BackColor = System.Drawing.Color.Transparent
        Me.lblCreditLimit.Location = New System.Drawing.Point(197, 84)
        Me.lblCreditLimit.Name = "lblCreditLimit"
        Me.lblCreditLimit.Size = New System.Drawing.Size(89, 13)
        Me.lblCreditLimit.TabIndex = 1074
        Me.lblCreditLimit.Text = "0.00"
        Me.lblCreditLimit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblKitFundBalance
        '
        Me.lblKitFundBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblKitFundBalance.Location = New System.Drawing.Point(197, 62)
        Me.lblKitFundBalance.Name = "lblKitFundBalance"
        Me.lblKitFundBalance.Size = New System.Drawing.Size(89, 13)
        Me.lblKitFundBalance.TabIndex = 1073
        Me.lblKitFundBalance.Text = "0.00"
        Me.lblKitFundBalance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCashBackBalance
        '
        Me.lblCashBackBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblCashBackBalance.Location = New System.Drawing.Point(197, 40)
        Me.lblCashBackBalance.Name = "lblCashBackBalance"
        Me.lblCashBackBalance.Size = New System.Drawing.Size(89, 13)
        Me.lblCashBackBalance.TabIndex = 1072
        Me.lblCashBackBalance.Text = "0.00"
        Me.lblCashBackBalance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAccountBalance
        '
        Me.lblAccountBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblAccountBalance.Location = New System.Drawing.Point(197, 17)
        Me.lblAccountBalance.Name = "lblAccountBalance"
        Me.lblAccountBalance.Size = New System.Drawing.Size(89, 13)
        Me.lblAccountBalance.TabIndex = 1071
        Me.lblAccountBalance.Text = "0.00"
        Me.lblAccountBalance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(22, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 1070
        Me.Label5.Text = "Credit Limit:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(22, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 13)
        Me.Label4.TabIndex = 1069
        Me.Label4.Text = "KIT Fund Balance:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(22, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 1068
        Me.Label3.Text = "Cash Back Balance:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(22, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 1067
        Me.Label2.Text = "Account Balance:"
        '
        'pnlCommissionGP
        '
        Me.pnlCommissionGP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCommissionGP.Controls.Add(Me.lblReceivedCommission)
        Me.pnlCommissionGP.Controls.Add(Me.Label13)
        Me.pnlCommissionGP.Controls.Add(Me.lblExpectedCommission)
        Me.pnlCommissionGP.Controls.Add(Me.Label12)
        Me.pnlCommissionGP.Controls.Add(Me.lblTotalGP)
        Me.pnlCommissionGP.Controls.Add(Me.Label11)
        Me.pnlCommissionGP.Location = New System.Drawing.Point(609, 13)
        Me.pnlCommissionGP.Name = "pnlCommissionGP"
        Me.pnlCommissionGP.Size = New System.Drawing.Size(335, 87)
        Me.pnlCommissionGP.TabIndex = 1082
        '
        'lblReceivedCommission
        '
        Me.lblReceivedCommission.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReceivedCommission.BackColor = System.Drawing.Color.Transparent
        Me.lblReceivedCommission.Location = New System.Drawing.Point(210, 49)
        Me.lblReceivedCommission.Name = "lblReceivedCommission"
        Me.lblReceivedCommission.Size = New System.Drawing.Size(103, 13)
        Me.lblReceivedCommission.TabIndex = 1081
        Me.lblReceivedCommission.Text = "0.00"
        Me.lblReceivedCommission.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(32, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 1075
        Me.Label13.Text = "Total GP:"
        '
        'lblExpectedCommission
        '
        Me.lblExpectedCommission.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExpectedCommission.BackColor = System.Drawing.Color.Transparent
        Me.lblExpectedCommission.Location = New System.Drawing.Point(210, 27)
        Me.lblExpectedCommission.Name = "lblExpectedCommission"
        Me.lblExpectedCommission.Size = New System.Drawing.Size(103, 13)
        Me.lblExpectedCommission.TabIndex = 1080
        Me.lblExpectedCommission.Text = "0.00"
        Me.lblExpectedCommission.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(32, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(141, 13)
        Me.Label12.TabIndex = 1076
        Me.Label12.Text = "Total Expected Commission:"
        '
        'lblTotalGP
        '
        Me.lblTotalGP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalGP.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalGP.Location = New System.Drawing.Point(210, 4)
        Me.lblTotalGP.Name = "lblTotalGP"
        Me.lblTotalGP.Size = New System.Drawing.Size(103, 13)
        Me.lblTotalGP.TabIndex = 1079
        Me.lblTotalGP.Text = "0.00"
        Me.lblTotalGP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(32, 49)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(140, 13)
        Me.Label11.TabIndex = 1077
        Me.Label11.Text = "Total Received Commission:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cmbPrintDetail)
        Me.GroupBox1.Controls.Add(Me.rbPrintDetail)
        Me.GroupBox1.Controls.Add(Me.rbPrintSummary)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 525)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 56)
        Me.GroupBox1.TabIndex = 1068
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Print Options"
        '
        'cmbPrintDetail
        '
        Me.cmbPrintDetail.BackColor = System.Drawing.Color.White
        Me.cmbPrintDetail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrintDetail.Enabled = False
        Me.cmbPrintDetail.Items.AddRange(New Object() {"All", "Sale", "Connection", "Account", "Activity", "Campaigns"})
        Me.cmbPrintDetail.Location = New System.Drawing.Point(246, 22)
        Me.cmbPrintDetail.Name = "cmbPrintDetail"
        Me.cmbPrintDetail.Size = New System.Drawing.Size(154, 21)
        Me.cmbPrintDetail.TabIndex = 1069
        '
        'rbPrintDetail
        '
        Me.rbPrintDetail.AutoSize = True
        Me.rbPrintDetail.Location = New System.Drawing.Point(142, 24)
        Me.rbPrintDetail.Name = "rbPrintDetail"
        Me.rbPrintDetail.Size = New System.Drawing.Size(52, 17)
        Me.rbPrintDetail.TabIndex = 1070
        Me.rbPrintDetail.Text = "Detail"
        Me.rbPrintDetail.UseVisualStyleBackColor = True
        '
        'rbPrintSummary
        '
        Me.rbPrintSummary.AutoSize = True
        Me.rbPrintSummary.Checked = True
        Me.rbPrintSummary.Location = New System.Drawing.Point(25, 24)
        Me.rbPrintSummary.Name = "rbPrintSummary"
        Me.rbPrintSummary.Size = New System.Drawing.Size(69, 17)
        Me.rbPrintSummary.TabIndex = 1069
        Me.rbPrintSummary.TabStop = True
        Me.rbPrintSummary.Text = "Summary"
        Me.rbPrintSummary.UseVisualStyleBackColor = True
        '
        'btnprint
        '
        Me.btnprint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnprint.BackgroundImage = CType(resources.GetObject("btnprint.BackgroundImage"), System.Drawing.Image)
        Me.btnprint.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnprint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnprint.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnprint.Image = WinResourceFile.printer21
        Me.btnprint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnprint.Location = New System.Drawing.Point(643, 534)
        Me.btnprint.Name = "btnprint"
        Me.btnprint.Size = New System.Drawing.Size(104, 42)
        Me.btnprint.TabIndex = 1067
        Me.btnprint.Text = "Print"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(860, 534)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(104, 42)
        Me.btnCancel.TabIndex = 1065
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnEditCustomer
        '
        Me.btnEditCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditCustomer.BackgroundImage = CType(resources.GetObject("btnEditCustomer.BackgroundImage"), System.Drawing.Image)
        Me.btnEditCustomer.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnEditCustomer.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEditCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditCustomer.Image = CType(resources.GetObject("btnEditCustomer.Image"), System.Drawing.Image)
        Me.btnEditCustomer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEditCustomer.Location = New System.Drawing.Point(533, 534)
        Me.btnEditCustomer.Name = "btnEditCustomer"
        Me.btnEditCustomer.Size = New System.Drawing.Size(104, 42)
        Me.btnEditCustomer.TabIndex = 1066
        Me.btnEditCustomer.Text = "Edit"
        Me.btnEditCustomer.Visible = False
        '
        'tsSaleOrder
        '
        Me.tsSaleOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsSaleOrder.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSaleOrder.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSaleOrder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSplitbtnStop})
        Me.tsSaleOrder.Location = New System.Drawing.Point(752, 535)
        Me.tsSaleOrder.Margin = New System.Windows.Forms.Padding(3)
        Me.tsSaleOrder.Name = "tsSaleOrder"
        Me.tsSaleOrder.Size = New System.Drawing.Size(103, 41)
        Me.tsSaleOrder.TabIndex = 1064
        Me.tsSaleOrder.Text = "ToolStrip2"
        '
        'tsSplitbtnStop
        '
        Me.tsSplitbtnStop.AutoSize = False
        Me.tsSplitbtnStop.AutoToolTip = False
        Me.tsSplitbtnStop.BackgroundImage = CType(resources.GetObject("tsSplitbtnStop.BackgroundImage"), System.Drawing.Image)
        Me.tsSplitbtnStop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiNewSale, Me.tsmiOpenSale})
        Me.tsSplitbtnStop.Image = WinResourceFile.sale1
        Me.tsSplitbtnStop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsSplitbtnStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSplitbtnStop.Name = "tsSplitbtnStop"
        Me.tsSplitbtnStop.Size = New System.Drawing.Size(100, 38)
        Me.tsSplitbtnStop.Text = "Sale Orders"
        '
        'tsmiNewSale
        '
        Me.tsmiNewSale.Image = WinResourceFile.add_24x24_
        Me.tsmiNewSale.Name = "tsmiNewSale"
        Me.tsmiNewSale.Size = New System.Drawing.Size(127, 22)
        Me.tsmiNewSale.Text = "New Sale"
        '
        'tsmiOpenSale
        '
        Me.tsmiOpenSale.Image = WinResourceFile.folder_view_24x24
        Me.tsmiOpenSale.Name = "tsmiOpenSale"
        Me.tsmiOpenSale.Size = New System.Drawing.Size(127, 22)
        Me.tsmiOpenSale.Text = "Open Sale"
        '
        'lnklblCustomer
        '
        Me.lnklblCustomer.BackColor = System.Drawing.Color.Transparent
        Me.lnklblCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnklblCustomer.Location = New System.Drawing.Point(13, 10)
        Me.lnklblCustomer.Name = "lnklblCustomer"
        Me.lnklblCustomer.Size = New System.Drawing.Size(396, 16)
        Me.lnklblCustomer.TabIndex = 1062
        Me.lnklblCustomer.TabStop = True
        Me.lnklblCustomer.Text = "Select Customer"
        '
        'gbMainInfo
        '
        Me.gbMainInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbMainInfo.BackColor = System.Drawing.Color.Transparent
        Me.gbMainInfo.Controls.Add(Me.btnSearch)
        Me.gbMainInfo.Controls.Add(Me.dtpDateTo)
        Me.gbMainInfo.Controls.Add(Me.dtpDateFrom)
        Me.gbMainInfo.Controls.Add(Me.Label41)
        Me.gbMainInfo.Controls.Add(Me.Label37)
        Me.gbMainInfo.Controls.Add(Me.cboLastDays)
        Me.gbMainInfo.Controls.Add(Me.rbDateRange)
        Me.gbMainInfo.Controls.Add(Me.rbLast)
        Me.gbMainInfo.Controls.Add(Me.tcMain)
        Me.gbMainInfo.Location = New System.Drawing.Point(13, 95)
        Me.gbMainInfo.Name = "gbMainInfo"
        Me.gbMainInfo.Size = New System.Drawing.Size(950, 307)
        Me.gbMainInfo.TabIndex = 1070
        Me.gbMainInfo.TabStop = False
        Me.gbMainInfo.Text = "Transactions (Last 90 days)"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Checked = False
        Me.dtpDateTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDateTo.Enabled = False
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTo.Location = New System.Drawing.Point(695, 30)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(105, 21)
        Me.dtpDateTo.TabIndex = 1075
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Checked = False
        Me.dtpDateFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDateFrom.Enabled = False
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateFrom.Location = New System.Drawing.Point(495, 30)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(105, 21)
        Me.dtpDateFrom.TabIndex = 1074
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(417, 34)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(61, 13)
        Me.Label41.TabIndex = 1076
        Me.Label41.Text = "From Date:"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(625, 34)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(49, 13)
        Me.Label37.TabIndex = 1077
        Me.Label37.Text = "To Date:"
        '
        'cboLastDays
        '
        Me.cboLastDays.BackColor = System.Drawing.Color.White
        Me.cboLastDays.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLastDays.Items.AddRange(New Object() {"30 days", "60 days", "90 days", "120 days"})
        Me.cboLastDays.Location = New System.Drawing.Point(113, 30)
        Me.cboLastDays.Name = "cboLastDays"
        Me.cboLastDays.Size = New System.Drawing.Size(126, 21)
        Me.cboLastDays.TabIndex = 1073
        '
        'rbDateRange
        '
        Me.rbDateRange.AutoSize = True
        Me.rbDateRange.Location = New System.Drawing.Point(308, 32)
        Me.rbDateRange.Name = "rbDateRange"
        Me.rbDateRange.Size = New System.Drawing.Size(82, 17)
        Me.rbDateRange.TabIndex = 1072
        Me.rbDateRange.Text = "Date Range"
        Me.rbDateRange.UseVisualStyleBackColor = True
        '
        'rbLast
        '
        Me.rbLast.AutoSize = True
        Me.rbLast.Checked = True
        Me.rbLast.Location = New System.Drawing.Point(41, 32)
        Me.rbLast.Name = "rbLast"
        Me.rbLast.Size = New System.Drawing.Size(45, 17)
        Me.rbLast.TabIndex = 1071
        Me.rbLast.TabStop = True
        Me.rbLast.Text = "Last"
        Me.rbLast.UseVisualStyleBackColor = True
        '
        'tcMain
        '
        Me.tcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcMain.Controls.Add(Me.tpSummary)
        Me.tcMain.Controls.Add(Me.tpDetail)
        Me.tcMain.Location = New System.Drawing.Point(6, 72)
        Me.tcMain.Multiline = True
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(938, 229)
        Me.tcMain.TabIndex = 1070
        '
        'tpSummary
        '
        Me.tpSummary.Controls.Add(Me.Panel2)
        Me.tpSummary.Location = New System.Drawing.Point(4, 22)
        Me.tpSummary.Name = "tpSummary"
        Me.tpSummary.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSummary.Size = New System.Drawing.Size(930, 203)
        Me.tpSummary.TabIndex = 0
        Me.tpSummary.Text = "Summary"
        Me.tpSummary.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.Panel2.Controls.Add(Me.pnlSummaryDetail)
        Me.Panel2.Controls.Add(Me.lnllblSales)
        Me.Panel2.Controls.Add(Me.lnklblCampaigns)
        Me.Panel2.Controls.Add(Me.lnklblConnections)
        Me.Panel2.Controls.Add(Me.lnklblActivities)
        Me.Panel2.Controls.Add(Me.lnklblInvoices)
        Me.Panel2.Location = New System.Drawing.Point(-5, -3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(939, 209)
        Me.Panel2.TabIndex = 1079
        '
        'pnlSummaryDetail
        '
        Me.pnlSummaryDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSummaryDetail.Controls.Add(Me.lnklblClose)
        Me.pnlSummaryDetail.Controls.Add(Me.dgvSummaryDetail)
        Me.pnlSummaryDetail.Location = New System.Drawing.Point(0, 1)
        Me.pnlSummaryDetail.Name = "pnlSummaryDetail"
        Me.pnlSummaryDetail.Size = New System.Drawing.Size(937, 207)
        Me.pnlSummaryDetail.TabIndex = 1078
        Me.pnlSummaryDetail.Visible = False
        '
        'lnklblClose
        '
        Me.lnklblClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnklblClose.AutoSize = True
        Me.lnklblClose.Image = WinResourceFile.delete2
        Me.lnklblClose.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnklblClose.LinkArea = New System.Windows.Forms.LinkArea(0, 11)
        Me.lnklblClose.Location = New System.Drawing.Point(875, 187)
        Me.lnklblClose.Name = "lnklblClose"
        Me.lnklblClose.Padding = New System.Windows.Forms.Padding(0, 0, 26, 0)
        Me.lnklblClose.Size = New System.Drawing.Size(57, 18)
        Me.lnklblClose.TabIndex = 4
        Me.lnklblClose.TabStop = True
        Me.lnklblClose.Text = "Close"
        Me.lnklblClose.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lnklblClose.UseCompatibleTextRendering = True
        '
        'dgvSummaryDetail
        '
        Me.dgvSummaryDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSummaryDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSummaryDetail.Location = New System.Drawing.Point(7, 8)
        Me.dgvSummaryDetail.Name = "dgvSummaryDetail"
        Me.dgvSummaryDetail.Size = New System.Drawing.Size(921, 173)
        Me.dgvSummaryDetail.TabIndex = 3
        '
        'lnllblSales
        '
        Me.lnllblSales.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnllblSales.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnllblSales.Image = WinResourceFile.ss_sub_fast_down_arrow
        Me.lnllblSales.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lnllblSales.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnllblSales.LinkColor = System.Drawing.Color.MediumBlue
        Me.lnllblSales.Location = New System.Drawing.Point(17, 10)
        Me.lnllblSales.Name = "lnllblSales"
        Me.lnllblSales.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnllblSales.Size = New System.Drawing.Size(912, 34)
        Me.lnllblSales.TabIndex = 0
        Me.lnllblSales.TabStop = True
        Me.lnllblSales.Text = "Sales"
        '
        'lnklblCampaigns
        '
        Me.lnklblCampaigns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnklblCampaigns.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnklblCampaigns.Image = CType(resources.GetObject("lnklblCampaigns.Image"), System.Drawing.Image)
        Me.lnklblCampaigns.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lnklblCampaigns.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnklblCampaigns.LinkColor = System.Drawing.Color.MediumBlue
        Me.lnklblCampaigns.Location = New System.Drawing.Point(17, 162)
        Me.lnklblCampaigns.Name = "lnklblCampaigns"
        Me.lnklblCampaigns.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnklblCampaigns.Size = New System.Drawing.Size(912, 34)
        Me.lnklblCampaigns.TabIndex = 4
        Me.lnklblCampaigns.TabStop = True
        Me.lnklblCampaigns.Text = "Campaigns"
        '
        'lnklblConnections
        '
        Me.lnklblConnections.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnklblConnections.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnklblConnections.Image = CType(resources.GetObject("lnklblConnections.Image"), System.Drawing.Image)
        Me.lnklblConnections.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lnklblConnections.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnklblConnections.LinkColor = System.Drawing.Color.MediumBlue
        Me.lnklblConnections.Location = New System.Drawing.Point(17, 48)
        Me.lnklblConnections.Name = "lnklblConnections"
        Me.lnklblConnections.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnklblConnections.Size = New System.Drawing.Size(912, 34)
        Me.lnklblConnections.TabIndex = 1
        Me.lnklblConnections.TabStop = True
        Me.lnklblConnections.Text = "Connections"
        '
        'lnklblActivities
        '
        Me.lnklblActivities.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnklblActivities.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnklblActivities.Image = CType(resources.GetObject("lnklblActivities.Image"), System.Drawing.Image)
        Me.lnklblActivities.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lnklblActivities.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnklblActivities.LinkColor = System.Drawing.Color.MediumBlue
        Me.lnklblActivities.Location = New System.Drawing.Point(17, 124)
        Me.lnklblActivities.Name = "lnklblActivities"
        Me.lnklblActivities.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnklblActivities.Size = New System.Drawing.Size(912, 34)
        Me.lnklblActivities.TabIndex = 3
        Me.lnklblActivities.TabStop = True
        Me.lnklblActivities.Text = "Activities"
        '
        'lnklblInvoices
        '
        Me.lnklblInvoices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnklblInvoices.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnklblInvoices.Image = CType(resources.GetObject("lnklblInvoices.Image"), System.Drawing.Image)
        Me.lnklblInvoices.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lnklblInvoices.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnklblInvoices.LinkColor = System.Drawing.Color.MediumBlue
        Me.lnklblInvoices.Location = New System.Drawing.Point(17, 86)
        Me.lnklblInvoices.Name = "lnklblInvoices"
        Me.lnklblInvoices.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lnklblInvoices.Size = New System.Drawing.Size(912, 34)
        Me.lnklblInvoices.TabIndex = 2
        Me.lnklblInvoices.TabStop = True
        Me.lnklblInvoices.Text = "Invoices"
        '
        'tpDetail
        '
        Me.tpDetail.Controls.Add(Me.Panel1)
        Me.tpDetail.Location = New System.Drawing.Point(4, 22)
        Me.tpDetail.Name = "tpDetail"
        Me.tpDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDetail.Size = New System.Drawing.Size(930, 203)
        Me.tpDetail.TabIndex = 1
        Me.tpDetail.Text = "Detail"
        Me.tpDetail.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.Panel1.Controls.Add(Me.dgvDetail)
        Me.Panel1.Location = New System.Drawing.Point(-2, -5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(935, 211)
        Me.Panel1.TabIndex = 0
        '
        'dgvDetail
        '
        Me.dgvDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Location = New System.Drawing.Point(7, 10)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.Size = New System.Drawing.Size(921, 195)
        Me.dgvDetail.TabIndex = 4
        '
        'frmCustomerHistory
        '
        Me.ClientSize = New System.Drawing.Size(976, 594)
        Me.Controls.Add(Me.pnlCustomerDetails)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnprint)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnEditCustomer)
        Me.Controls.Add(Me.tsSaleOrder)
        Me.Controls.Add(Me.lnklblCustomer)
        Me.Controls.Add(Me.gbMainInfo)
        Me.DoubleBuffered = False
        Me.MinimumSize = New System.Drawing.Size(776, 508)
        Me.Name = "frmCustomerHistory"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "customer history"
        Me.pnlCustomerDetails.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlCommissionGP.ResumeLayout(False)
        Me.pnlCommissionGP.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tsSaleOrder.ResumeLayout(False)
        Me.tsSaleOrder.PerformLayout()
        Me.gbMainInfo.ResumeLayout(False)
        Me.gbMainInfo.PerformLayout()
        Me.tcMain.ResumeLayout(False)
        Me.tpSummary.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.pnlSummaryDetail.ResumeLayout(False)
        Me.pnlSummaryDetail.PerformLayout()
        CType(Me.dgvSummaryDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDetail.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
