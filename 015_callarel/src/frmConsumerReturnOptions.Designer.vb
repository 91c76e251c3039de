Partial Class frmConsumerReturnOptions
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsumerReturnOptions))
        Me.pnlReturnExchanges = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.pnlExchange = New System.Windows.Forms.Panel
        Me.lblExchangeProductName = New System.Windows.Forms.Label
        Me.lblExchangeProductCode = New System.Windows.Forms.Label
        Me.btnExchangeProductSearch = New System.Windows.Forms.Button
        Me.Label29 = New System.Windows.Forms.Label
        Me.btnScan = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtScan = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtTotalFee = New callarel.CurrencyTextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtVAT = New callarel.CurrencyTextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.pnlBinBulk = New System.Windows.Forms.Panel
        Me.optBulkArea = New System.Windows.Forms.RadioButton
        Me.optBinLocation = New System.Windows.Forms.RadioButton
        Me.cmbBinLocation = New System.Windows.Forms.ComboBox
        Me.cmbBulkArea = New System.Windows.Forms.ComboBox
        Me.lblItemAgeTitle = New System.Windows.Forms.Label
        Me.lblItemAge = New System.Windows.Forms.Label
        Me.txtQuantityReturned = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbSupReturnType = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.gbRefReturnOptions = New System.Windows.Forms.GroupBox
        Me.lblRefPeriodExchange = New System.Windows.Forms.Label
        Me.lblRefPeriodUpgrade = New System.Windows.Forms.Label
        Me.lblRefPeriodRefund = New System.Windows.Forms.Label
        Me.lblRefLimitedExchange = New System.Windows.Forms.Label
        Me.lblRefLimitedUpgrade = New System.Windows.Forms.Label
        Me.lblRefLimitedRefund = New System.Windows.Forms.Label
        Me.lblRefOptionExchange = New System.Windows.Forms.Label
        Me.lblRefOptionUpgrade = New System.Windows.Forms.Label
        Me.lblRefOptionRefund = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblSupplier = New System.Windows.Forms.Label
        Me.chkAllComponentsIncluded = New System.Windows.Forms.CheckBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblProductName = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.txtRestockingFee = New callarel.CurrencyTextBox
        Me.txtRANumber = New System.Windows.Forms.TextBox
        Me.cmbReturnReason = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnEditRestocking = New System.Windows.Forms.Button
        Me.cmbReturnDestination = New System.Windows.Forms.ComboBox
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblLocaion = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.pnlDisconnect = New System.Windows.Forms.Panel
        Me.Button3 = New System.Windows.Forms.Button
        Me.dgvConnections = New System.Windows.Forms.DataGridView
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnExchange = New System.Windows.Forms.Button
        Me.btnReturn = New System.Windows.Forms.Button
        Me.lblWarning = New System.Windows.Forms.Label
        Me.pnlReturnExchanges.SuspendLayout()
        Me.pnlExchange.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlBinBulk.SuspendLayout()
        Me.gbRefReturnOptions.SuspendLayout()
        Me.pnlDisconnect.SuspendLayout()
        CType(Me.dgvConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlReturnExchanges
        '
        Me.pnlReturnExchanges.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlReturnExchanges.Controls.Add(Me.GroupBox3)
        Me.pnlReturnExchanges.Controls.Add(Me.pnlExchange)
        Me.pnlReturnExchanges.Controls.Add(Me.Panel2)
        Me.pnlReturnExchanges.Location = New System.Drawing.Point(0, 0)
        Me.pnlReturnExchanges.Name = "pnlReturnExchanges"
        Me.pnlReturnExchanges.Size = New System.Drawing.Size(803, 474)
        Me.pnlReturnExchanges.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.Location = New System.Drawing.Point(10, 469)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(782, 1)
        Me.GroupBox3.TabIndex = 273
        Me.GroupBox3.TabStop = False
        '
        'pnlExchange
        '
        Me.pnlExchange.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlExchange.Controls.Add(Me.lblExchangeProductName)
        Me.pnlExchange.Controls.Add(Me.lblExchangeProductCode)
        Me.pnlExchange.Controls.Add(Me.btnExchangeProductSearch)
        Me.pnlExchange.Controls.Add(Me.Label29)
        Me.pnlExchange.Controls.Add(Me.btnScan)
        Me.pnlExchange.Controls.Add(Me.Label8)
        Me.pnlExchange.Controls.Add(Me.Label13)
        Me.pnlExchange.Controls.Add(Me.Label10)
        Me.pnlExchange.Controls.Add(Me.txtScan)
        Me.pnlExchange.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExchange.Location = New System.Drawing.Point(0, 363)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(803, 111)
        Me.pnlExchange.TabIndex = 2
        '
        'lblExchangeProductName
        '
        Me.lblExchangeProductName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExchangeProductName.Location = New System.Drawing.Point(148, 51)
        Me.lblExchangeProductName.Name = "lblExchangeProductName"
        Me.lblExchangeProductName.Size = New System.Drawing.Size(176, 13)
        Me.lblExchangeProductName.TabIndex = 88
        Me.lblExchangeProductName.Tag = "clear"
        Me.lblExchangeProductName.Text = "lblExchangeProductName"
        '
        'lblExchangeProductCode
        '
        Me.lblExchangeProductCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExchangeProductCode.Location = New System.Drawing.Point(148, 20)
        Me.lblExchangeProductCode.Name = "lblExchangeProductCode"
        Me.lblExchangeProductCode.Size = New System.Drawing.Size(176, 13)
        Me.lblExchangeProductCode.TabIndex = 87
        Me.lblExchangeProductCode.Tag = "clear"
        Me.lblExchangeProductCode.Text = "lblExchangeProductCode"
        '
        'btnExchangeProductSearch
        '
        Me.btnExchangeProductSearch.BackgroundImage = CType(resources.GetObject("btnExchangeProductSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnExchangeProductSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExchangeProductSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExchangeProductSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExchangeProductSearch.Image = WinResourceFile.find_24x24
        Me.btnExchangeProductSearch.Location = New System.Drawing.Point(333, 39)
        Me.btnExchangeProductSearch.Name = "btnExchangeProductSearch"
        Me.btnExchangeProductSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnExchangeProductSearch.TabIndex = 0
        Me.btnExchangeProductSearch.Text = "Search"
        Me.btnExchangeProductSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExchangeProductSearch.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(10, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(114, 13)
        Me.Label29.TabIndex = 33
        Me.Label29.Text = "Exchange Item Details"
        '
        'btnScan
        '
        Me.btnScan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScan.BackgroundImage = CType(resources.GetObject("btnScan.BackgroundImage"), System.Drawing.Image)
        Me.btnScan.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnScan.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnScan.Image = WinResourceFile.find_24x24
        Me.btnScan.Location = New System.Drawing.Point(703, 11)
        Me.btnScan.Name = "btnScan"
        Me.btnScan.Size = New System.Drawing.Size(30, 30)
        Me.btnScan.TabIndex = 44
        Me.btnScan.UseVisualStyleBackColor = True
        Me.btnScan.Visible = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(381, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 16)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "Trackable Number:"
        Me.Label8.Visible = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(11, 51)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 16)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "Product Name:"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(10, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 16)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "Product Code:"
        '
        'txtScan
        '
        Me.txtScan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtScan.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScan.Location = New System.Drawing.Point(521, 20)
        Me.txtScan.Name = "txtScan"
        Me.txtScan.Size = New System.Drawing.Size(176, 21)
        Me.txtScan.TabIndex = 37
        Me.txtScan.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel2.Controls.Add(Me.txtTotalFee)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.txtVAT)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.pnlBinBulk)
        Me.Panel2.Controls.Add(Me.lblItemAgeTitle)
        Me.Panel2.Controls.Add(Me.lblItemAge)
        Me.Panel2.Controls.Add(Me.txtQuantityReturned)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.cmbSupReturnType)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.gbRefReturnOptions)
        Me.Panel2.Controls.Add(Me.lblSupplier)
        Me.Panel2.Controls.Add(Me.chkAllComponentsIncluded)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.lblProductName)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.txtComment)
        Me.Panel2.Controls.Add(Me.txtRestockingFee)
        Me.Panel2.Controls.Add(Me.txtRANumber)
        Me.Panel2.Controls.Add(Me.cmbReturnReason)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.btnEditRestocking)
        Me.Panel2.Controls.Add(Me.cmbReturnDestination)
        Me.Panel2.Controls.Add(Me.cmbLocation)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.lblLocaion)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(803, 363)
        Me.Panel2.TabIndex = 1
        '
        'txtTotalFee
        '
        Me.txtTotalFee.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotalFee.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalFee.Location = New System.Drawing.Point(520, 227)
        Me.txtTotalFee.MaxLength = 9
        Me.txtTotalFee.Name = "txtTotalFee"
        Me.txtTotalFee.ReadOnly = True
        Me.txtTotalFee.Size = New System.Drawing.Size(100, 21)
        Me.txtTotalFee.TabIndex = 277
        Me.txtTotalFee.TabStop = False
        Me.txtTotalFee.Text = "0.0"
        Me.txtTotalFee.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(380, 230)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 13)
        Me.Label19.TabIndex = 278
        Me.Label19.Text = "Total Fee:"
        '
        'txtVAT
        '
        Me.txtVAT.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtVAT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVAT.Location = New System.Drawing.Point(520, 200)
        Me.txtVAT.MaxLength = 9
        Me.txtVAT.Name = "txtVAT"
        Me.txtVAT.ReadOnly = True
        Me.txtVAT.Size = New System.Drawing.Size(100, 21)
        Me.txtVAT.TabIndex = 275
        Me.txtVAT.TabStop = False
        Me.txtVAT.Text = "0.0"
        Me.txtVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(380, 203)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(30, 13)
        Me.Label18.TabIndex = 276
        Me.Label18.Text = "VAT:"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(380, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "User Comments:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(372, 26)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(13, 13)
        Me.Label17.TabIndex = 272
        Me.Label17.Text = "*"
        '
        'pnlBinBulk
        '
        Me.pnlBinBulk.Controls.Add(Me.optBulkArea)
        Me.pnlBinBulk.Controls.Add(Me.optBinLocation)
        Me.pnlBinBulk.Controls.Add(Me.cmbBinLocation)
        Me.pnlBinBulk.Controls.Add(Me.cmbBulkArea)
        Me.pnlBinBulk.Location = New System.Drawing.Point(0, 117)
        Me.pnlBinBulk.Name = "pnlBinBulk"
        Me.pnlBinBulk.Size = New System.Drawing.Size(335, 59)
        Me.pnlBinBulk.TabIndex = 274
        '
        'optBulkArea
        '
        Me.optBulkArea.AutoSize = True
        Me.optBulkArea.Location = New System.Drawing.Point(15, 35)
        Me.optBulkArea.Name = "optBulkArea"
        Me.optBulkArea.Size = New System.Drawing.Size(74, 17)
        Me.optBulkArea.TabIndex = 87
        Me.optBulkArea.TabStop = True
        Me.optBulkArea.Text = "Bulk Area:"
        Me.optBulkArea.UseVisualStyleBackColor = True
        '
        'optBinLocation
        '
        Me.optBinLocation.AutoSize = True
        Me.optBinLocation.Location = New System.Drawing.Point(15, 9)
        Me.optBinLocation.Name = "optBinLocation"
        Me.optBinLocation.Size = New System.Drawing.Size(86, 17)
        Me.optBinLocation.TabIndex = 86
        Me.optBinLocation.TabStop = True
        Me.optBinLocation.Text = "Bin Location:"
        Me.optBinLocation.UseVisualStyleBackColor = True
        '
        'cmbBinLocation
        '
        Me.cmbBinLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBinLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBinLocation.Location = New System.Drawing.Point(151, 5)
        Me.cmbBinLocation.Name = "cmbBinLocation"
        Me.cmbBinLocation.Size = New System.Drawing.Size(176, 21)
        Me.cmbBinLocation.TabIndex = 84
        '
        'cmbBulkArea
        '
        Me.cmbBulkArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBulkArea.Enabled = False
        Me.cmbBulkArea.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBulkArea.Location = New System.Drawing.Point(151, 32)
        Me.cmbBulkArea.Name = "cmbBulkArea"
        Me.cmbBulkArea.Size = New System.Drawing.Size(176, 21)
        Me.cmbBulkArea.TabIndex = 85
        '
        'lblItemAgeTitle
        '
        Me.lblItemAgeTitle.AutoSize = True
        Me.lblItemAgeTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemAgeTitle.Location = New System.Drawing.Point(12, 181)
        Me.lblItemAgeTitle.Name = "lblItemAgeTitle"
        Me.lblItemAgeTitle.Size = New System.Drawing.Size(55, 13)
        Me.lblItemAgeTitle.TabIndex = 273
        Me.lblItemAgeTitle.Text = "Item Age:"
        Me.lblItemAgeTitle.Visible = False
        '
        'lblItemAge
        '
        Me.lblItemAge.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemAge.Location = New System.Drawing.Point(150, 179)
        Me.lblItemAge.Name = "lblItemAge"
        Me.lblItemAge.Size = New System.Drawing.Size(177, 17)
        Me.lblItemAge.TabIndex = 272
        Me.lblItemAge.Tag = ""
        Me.lblItemAge.Text = "Label17"
        Me.lblItemAge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblItemAge.Visible = False
        '
        'txtQuantityReturned
        '
        Me.txtQuantityReturned.Location = New System.Drawing.Point(151, 41)
        Me.txtQuantityReturned.MaxLength = 8
        Me.txtQuantityReturned.Name = "txtQuantityReturned"
        Me.txtQuantityReturned.Size = New System.Drawing.Size(100, 21)
        Me.txtQuantityReturned.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(11, 44)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 13)
        Me.Label15.TabIndex = 270
        Me.Label15.Text = "Quantity:"
        '
        'cmbSupReturnType
        '
        Me.cmbSupReturnType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSupReturnType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupReturnType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSupReturnType.Location = New System.Drawing.Point(702, 95)
        Me.cmbSupReturnType.Name = "cmbSupReturnType"
        Me.cmbSupReturnType.Size = New System.Drawing.Size(30, 21)
        Me.cmbSupReturnType.TabIndex = 269
        Me.cmbSupReturnType.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(10, 351)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(782, 1)
        Me.GroupBox1.TabIndex = 268
        Me.GroupBox1.TabStop = False
        '
        'gbRefReturnOptions
        '
        Me.gbRefReturnOptions.Controls.Add(Me.lblRefPeriodExchange)
        Me.gbRefReturnOptions.Controls.Add(Me.lblRefPeriodUpgrade)
        Me.gbRefReturnOptions.Controls.Add(Me.lblRefPeriodRefund)
        Me.gbRefReturnOptions.Controls.Add(Me.lblRefLimitedExchange)
        Me.gbRefReturnOptions.Controls.Add(Me.lblRefLimitedUpgrade)
        Me.gbRefReturnOptions.Controls.Add(Me.lblRefLimitedRefund)
        Me.gbRefReturnOptions.Controls.Add(Me.lblRefOptionExchange)
        Me.gbRefReturnOptions.Controls.Add(Me.lblRefOptionUpgrade)
        Me.gbRefReturnOptions.Controls.Add(Me.lblRefOptionRefund)
        Me.gbRefReturnOptions.Controls.Add(Me.Label12)
        Me.gbRefReturnOptions.Controls.Add(Me.Label11)
        Me.gbRefReturnOptions.Controls.Add(Me.Label9)
        Me.gbRefReturnOptions.Controls.Add(Me.Label7)
        Me.gbRefReturnOptions.Controls.Add(Me.Label2)
        Me.gbRefReturnOptions.Controls.Add(Me.Label1)
        Me.gbRefReturnOptions.Location = New System.Drawing.Point(13, 210)
        Me.gbRefReturnOptions.Name = "gbRefReturnOptions"
        Me.gbRefReturnOptions.Size = New System.Drawing.Size(314, 111)
        Me.gbRefReturnOptions.TabIndex = 92
        Me.gbRefReturnOptions.TabStop = False
        Me.gbRefReturnOptions.Tag = "Return Options for '{0}'"
        Me.gbRefReturnOptions.Text = "Return Options for '{0}'"
        '
        'lblRefPeriodExchange
        '
        Me.lblRefPeriodExchange.AutoSize = True
        Me.lblRefPeriodExchange.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefPeriodExchange.Location = New System.Drawing.Point(230, 86)
        Me.lblRefPeriodExchange.Name = "lblRefPeriodExchange"
        Me.lblRefPeriodExchange.Size = New System.Drawing.Size(12, 13)
        Me.lblRefPeriodExchange.TabIndex = 95
        Me.lblRefPeriodExchange.Tag = "clear"
        Me.lblRefPeriodExchange.Text = "-"
        '
        'lblRefPeriodUpgrade
        '
        Me.lblRefPeriodUpgrade.AutoSize = True
        Me.lblRefPeriodUpgrade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefPeriodUpgrade.Location = New System.Drawing.Point(230, 64)
        Me.lblRefPeriodUpgrade.Name = "lblRefPeriodUpgrade"
        Me.lblRefPeriodUpgrade.Size = New System.Drawing.Size(12, 13)
        Me.lblRefPeriodUpgrade.TabIndex = 94
        Me.lblRefPeriodUpgrade.Tag = "clear"
        Me.lblRefPeriodUpgrade.Text = "-"
        '
        'lblRefPeriodRefund
        '
        Me.lblRefPeriodRefund.AutoSize = True
        Me.lblRefPeriodRefund.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefPeriodRefund.Location = New System.Drawing.Point(230, 39)
        Me.lblRefPeriodRefund.Name = "lblRefPeriodRefund"
        Me.lblRefPeriodRefund.Size = New System.Drawing.Size(12, 13)
        Me.lblRefPeriodRefund.TabIndex = 93
        Me.lblRefPeriodRefund.Tag = "clear"
        Me.lblRefPeriodRefund.Text = "-"
        '
        'lblRefLimitedExchange
        '
        Me.lblRefLimitedExchange.AutoSize = True
        Me.lblRefLimitedExchange.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefLimitedExchange.Location = New System.Drawing.Point(151, 86)
        Me.lblRefLimitedExchange.Name = "lblRefLimitedExchange"
        Me.lblRefLimitedExchange.Size = New System.Drawing.Size(12, 13)
        Me.lblRefLimitedExchange.TabIndex = 92
        Me.lblRefLimitedExchange.Tag = "clear"
        Me.lblRefLimitedExchange.Text = "-"
        '
        'lblRefLimitedUpgrade
        '
        Me.lblRefLimitedUpgrade.AutoSize = True
        Me.lblRefLimitedUpgrade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefLimitedUpgrade.Location = New System.Drawing.Point(151, 64)
        Me.lblRefLimitedUpgrade.Name = "lblRefLimitedUpgrade"
        Me.lblRefLimitedUpgrade.Size = New System.Drawing.Size(12, 13)
        Me.lblRefLimitedUpgrade.TabIndex = 91
        Me.lblRefLimitedUpgrade.Tag = "clear"
        Me.lblRefLimitedUpgrade.Text = "-"
        '
        'lblRefLimitedRefund
        '
        Me.lblRefLimitedRefund.AutoSize = True
        Me.lblRefLimitedRefund.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefLimitedRefund.Location = New System.Drawing.Point(151, 39)
        Me.lblRefLimitedRefund.Name = "lblRefLimitedRefund"
        Me.lblRefLimitedRefund.Size = New System.Drawing.Size(12, 13)
        Me.lblRefLimitedRefund.TabIndex = 90
        Me.lblRefLimitedRefund.Tag = "clear"
        Me.lblRefLimitedRefund.Text = "-"
        '
        'lblRefOptionExchange
        '
        Me.lblRefOptionExchange.AutoSize = True
        Me.lblRefOptionExchange.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefOptionExchange.Location = New System.Drawing.Point(106, 86)
        Me.lblRefOptionExchange.Name = "lblRefOptionExchange"
        Me.lblRefOptionExchange.Size = New System.Drawing.Size(12, 13)
        Me.lblRefOptionExchange.TabIndex = 89
        Me.lblRefOptionExchange.Tag = "clear"
        Me.lblRefOptionExchange.Text = "-"
        '
        'lblRefOptionUpgrade
        '
        Me.lblRefOptionUpgrade.AutoSize = True
        Me.lblRefOptionUpgrade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefOptionUpgrade.Location = New System.Drawing.Point(106, 64)
        Me.lblRefOptionUpgrade.Name = "lblRefOptionUpgrade"
        Me.lblRefOptionUpgrade.Size = New System.Drawing.Size(12, 13)
        Me.lblRefOptionUpgrade.TabIndex = 88
        Me.lblRefOptionUpgrade.Tag = "clear"
        Me.lblRefOptionUpgrade.Text = "-"
        '
        'lblRefOptionRefund
        '
        Me.lblRefOptionRefund.AutoSize = True
        Me.lblRefOptionRefund.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefOptionRefund.Location = New System.Drawing.Point(106, 39)
        Me.lblRefOptionRefund.Name = "lblRefOptionRefund"
        Me.lblRefOptionRefund.Size = New System.Drawing.Size(12, 13)
        Me.lblRefOptionRefund.TabIndex = 87
        Me.lblRefOptionRefund.Tag = "clear"
        Me.lblRefOptionRefund.Text = "-"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(230, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 13)
        Me.Label12.TabIndex = 86
        Me.Label12.Text = "Period (Days)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(106, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 13)
        Me.Label11.TabIndex = 85
        Me.Label11.Text = "Option"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(151, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 13)
        Me.Label9.TabIndex = 84
        Me.Label9.Text = "Limited Period"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 83
        Me.Label7.Text = "Exchange"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "Upgrade Option"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 81
        Me.Label1.Text = "Refund"
        '
        'lblSupplier
        '
        Me.lblSupplier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplier.Location = New System.Drawing.Point(520, 4)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(271, 13)
        Me.lblSupplier.TabIndex = 86
        Me.lblSupplier.Tag = "clear"
        Me.lblSupplier.Text = "lblSupplier"
        '
        'chkAllComponentsIncluded
        '
        Me.chkAllComponentsIncluded.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAllComponentsIncluded.Location = New System.Drawing.Point(520, 153)
        Me.chkAllComponentsIncluded.Name = "chkAllComponentsIncluded"
        Me.chkAllComponentsIncluded.Size = New System.Drawing.Size(15, 14)
        Me.chkAllComponentsIncluded.TabIndex = 6
        Me.chkAllComponentsIncluded.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(10, 20)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(33, 13)
        Me.Label25.TabIndex = 84
        Me.Label25.Text = "Item:"
        '
        'lblProductName
        '
        Me.lblProductName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName.Location = New System.Drawing.Point(149, 20)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(214, 13)
        Me.lblProductName.TabIndex = 85
        Me.lblProductName.Tag = "clear"
        Me.lblProductName.Text = "lblProductName"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(10, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(100, 13)
        Me.Label31.TabIndex = 34
        Me.Label31.Text = "Return Item Details"
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(380, 4)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(49, 13)
        Me.Label24.TabIndex = 82
        Me.Label24.Text = "Supplier:"
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(380, 154)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(129, 13)
        Me.Label26.TabIndex = 90
        Me.Label26.Text = "All Components Included:"
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComment.Location = New System.Drawing.Point(520, 23)
        Me.txtComment.MaxLength = 500
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComment.Size = New System.Drawing.Size(273, 66)
        Me.txtComment.TabIndex = 3
        '
        'txtRestockingFee
        '
        Me.txtRestockingFee.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtRestockingFee.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRestockingFee.Location = New System.Drawing.Point(520, 173)
        Me.txtRestockingFee.MaxLength = 9
        Me.txtRestockingFee.Name = "txtRestockingFee"
        Me.txtRestockingFee.Size = New System.Drawing.Size(100, 21)
        Me.txtRestockingFee.TabIndex = 7
        Me.txtRestockingFee.Text = "0.0"
        Me.txtRestockingFee.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRANumber
        '
        Me.txtRANumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRANumber.Location = New System.Drawing.Point(520, 122)
        Me.txtRANumber.MaxLength = 25
        Me.txtRANumber.Name = "txtRANumber"
        Me.txtRANumber.Size = New System.Drawing.Size(273, 21)
        Me.txtRANumber.TabIndex = 5
        '
        'cmbReturnReason
        '
        Me.cmbReturnReason.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbReturnReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReturnReason.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReturnReason.Location = New System.Drawing.Point(520, 95)
        Me.cmbReturnReason.Name = "cmbReturnReason"
        Me.cmbReturnReason.Size = New System.Drawing.Size(176, 21)
        Me.cmbReturnReason.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(380, 105)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Return Reason:"
        '
        'btnEditRestocking
        '
        Me.btnEditRestocking.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditRestocking.BackgroundImage = CType(resources.GetObject("btnEditRestocking.BackgroundImage"), System.Drawing.Image)
        Me.btnEditRestocking.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEditRestocking.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEditRestocking.Image = CType(resources.GetObject("btnEditRestocking.Image"), System.Drawing.Image)
        Me.btnEditRestocking.Location = New System.Drawing.Point(626, 167)
        Me.btnEditRestocking.Name = "btnEditRestocking"
        Me.btnEditRestocking.Size = New System.Drawing.Size(30, 30)
        Me.btnEditRestocking.TabIndex = 8
        Me.btnEditRestocking.UseVisualStyleBackColor = True
        '
        'cmbReturnDestination
        '
        Me.cmbReturnDestination.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReturnDestination.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReturnDestination.Location = New System.Drawing.Point(151, 68)
        Me.cmbReturnDestination.Name = "cmbReturnDestination"
        Me.cmbReturnDestination.Size = New System.Drawing.Size(176, 21)
        Me.cmbReturnDestination.TabIndex = 1
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.Enabled = False
        Me.cmbLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLocation.Location = New System.Drawing.Point(151, 95)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(176, 21)
        Me.cmbLocation.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(380, 176)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 13)
        Me.Label5.TabIndex = 79
        Me.Label5.Text = "Restocking Fee:"
        '
        'lblLocaion
        '
        Me.lblLocaion.AutoSize = True
        Me.lblLocaion.Enabled = False
        Me.lblLocaion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocaion.Location = New System.Drawing.Point(11, 98)
        Me.lblLocaion.Name = "lblLocaion"
        Me.lblLocaion.Size = New System.Drawing.Size(51, 13)
        Me.lblLocaion.TabIndex = 83
        Me.lblLocaion.Text = "Location:"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(380, 128)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 13)
        Me.Label14.TabIndex = 80
        Me.Label14.Text = "RA Number:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 13)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Return Destination:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(372, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(13, 13)
        Me.Label16.TabIndex = 271
        Me.Label16.Text = "*"
        '
        'pnlDisconnect
        '
        Me.pnlDisconnect.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlDisconnect.Controls.Add(Me.Button3)
        Me.pnlDisconnect.Controls.Add(Me.dgvConnections)
        Me.pnlDisconnect.Location = New System.Drawing.Point(0, 0)
        Me.pnlDisconnect.Name = "pnlDisconnect"
        Me.pnlDisconnect.Size = New System.Drawing.Size(803, 396)
        Me.pnlDisconnect.TabIndex = 1
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.BackColor = My.MySettings.Default.PanelBackColor
        Me.Button3.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button3.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button3.Location = New System.Drawing.Point(703, 10)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(90, 38)
        Me.Button3.TabIndex = 268
        Me.Button3.Text = "Disconnect"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'dgvConnections
        '
        Me.dgvConnections.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvConnections.Location = New System.Drawing.Point(10, 10)
        Me.dgvConnections.Name = "dgvConnections"
        Me.dgvConnections.Size = New System.Drawing.Size(687, 377)
        Me.dgvConnections.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.exit_24x24
        Me.btnClose.Location = New System.Drawing.Point(703, 476)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnExchange
        '
        Me.btnExchange.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnExchange.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnExchange.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnExchange.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExchange.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExchange.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExchange.Image = CType(resources.GetObject("btnExchange.Image"), System.Drawing.Image)
        Me.btnExchange.Location = New System.Drawing.Point(607, 476)
        Me.btnExchange.Name = "btnExchange"
        Me.btnExchange.Size = New System.Drawing.Size(90, 38)
        Me.btnExchange.TabIndex = 0
        Me.btnExchange.Text = "Accept"
        Me.btnExchange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExchange.UseVisualStyleBackColor = False
        '
        'btnReturn
        '
        Me.btnReturn.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnReturn.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnReturn.BackgroundImage = CType(resources.GetObject("btnReturn.BackgroundImage"), System.Drawing.Image)
        Me.btnReturn.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReturn.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReturn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReturn.Image = CType(resources.GetObject("btnReturn.Image"), System.Drawing.Image)
        Me.btnReturn.Location = New System.Drawing.Point(607, 476)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(90, 38)
        Me.btnReturn.TabIndex = 1
        Me.btnReturn.Text = "Accept"
        Me.btnReturn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReturn.UseVisualStyleBackColor = False
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.Color.Transparent
        Me.lblWarning.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(7, 485)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(338, 16)
        Me.lblWarning.TabIndex = 89
        Me.lblWarning.Tag = "clear"
        Me.lblWarning.Text = "Label17"
        Me.lblWarning.Visible = False
        '
        'frmConsumerReturnOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 519)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.btnReturn)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExchange)
        Me.Controls.Add(Me.pnlReturnExchanges)
        Me.Controls.Add(Me.pnlDisconnect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConsumerReturnOptions"
        Me.Text = "consumer return options"
        Me.pnlReturnExchanges.ResumeLayout(False)
        Me.pnlExchange.ResumeLayout(False)
        Me.pnlExchange.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlBinBulk.ResumeLayout(False)
        Me.pnlBinBulk.PerformLayout()
        Me.gbRefReturnOptions.ResumeLayout(False)
        Me.gbRefReturnOptions.PerformLayout()
        Me.pnlDisconnect.ResumeLayout(False)
        CType(Me.dgvConnections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
