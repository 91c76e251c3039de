Partial Class frmBlindStockTake
    Inherits frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBlindStockTake))
        Me.grpConfiguration = New System.Windows.Forms.GroupBox()
        Me.btnFileImport = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.chkListProductDepartments = New System.Windows.Forms.CheckedListBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lblProductCategory = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDecription = New System.Windows.Forms.TextBox()
        Me.cboProductCategory = New System.Windows.Forms.ComboBox()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblSite = New System.Windows.Forms.Label()
        Me.cmbSite = New System.Windows.Forms.ComboBox()
        Me.cmbLocation = New System.Windows.Forms.ComboBox()
        Me.txtDisplayDepartments = New System.Windows.Forms.TextBox()
        Me.pnlFilters = New System.Windows.Forms.Panel()
        Me.btnAll = New System.Windows.Forms.Button()
        Me.btnExcess = New System.Windows.Forms.Button()
        Me.btnDiscrepancy = New System.Windows.Forms.Button()
        Me.btnShortage = New System.Windows.Forms.Button()
        Me.pnlScan = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbLocation2 = New System.Windows.Forms.ComboBox()
        Me.cmbBinBulk = New System.Windows.Forms.ComboBox()
        Me.lblBinBulk = New System.Windows.Forms.Label()
        Me.lblTrackableInfo = New System.Windows.Forms.Label()
        Me.cmbItemStatus = New System.Windows.Forms.ComboBox()
        Me.lblInstock = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.txtQuantity = New System.Windows.Forms.TextBox()
        Me.lblQuantity = New System.Windows.Forms.Label()
        Me.lblDispalyScanedProductName = New System.Windows.Forms.Label()
        Me.lblScan = New System.Windows.Forms.Label()
        Me.txtScanItem = New System.Windows.Forms.TextBox()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnReviewComplete = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnGenerateDiscipencies = New System.Windows.Forms.Button()
        Me.btnComplete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnExportToExcel = New System.Windows.Forms.Button()
        Me.btnResolveDiscrepancy = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnOpenSaleorder = New System.Windows.Forms.Button()
        Me.pnlOpenNew = New System.Windows.Forms.Panel()
        Me.flpnlMain = New System.Windows.Forms.Panel()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel()
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel()
        Me.PnlGrpBox = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pnlConfiguration = New System.Windows.Forms.Panel()
        Me.grpConfiguration.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFilters.SuspendLayout()
        Me.pnlScan.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlOpenNew.SuspendLayout()
        Me.flpnlMain.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PnlGrpBox.SuspendLayout()
        Me.pnlConfiguration.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpConfiguration
        '
        Me.grpConfiguration.Controls.Add(Me.btnFileImport)
        Me.grpConfiguration.Controls.Add(Me.PictureBox1)
        Me.grpConfiguration.Controls.Add(Me.btnReset)
        Me.grpConfiguration.Controls.Add(Me.chkListProductDepartments)
        Me.grpConfiguration.Controls.Add(Me.txtNotes)
        Me.grpConfiguration.Controls.Add(Me.lblProductCategory)
        Me.grpConfiguration.Controls.Add(Me.lblNote)
        Me.grpConfiguration.Controls.Add(Me.btnStart)
        Me.grpConfiguration.Controls.Add(Me.lblDepartment)
        Me.grpConfiguration.Controls.Add(Me.lblDescription)
        Me.grpConfiguration.Controls.Add(Me.txtDecription)
        Me.grpConfiguration.Controls.Add(Me.cboProductCategory)
        Me.grpConfiguration.Controls.Add(Me.lblLocation)
        Me.grpConfiguration.Controls.Add(Me.lblSite)
        Me.grpConfiguration.Controls.Add(Me.cmbSite)
        Me.grpConfiguration.Controls.Add(Me.cmbLocation)
        Me.grpConfiguration.Controls.Add(Me.txtDisplayDepartments)
        Me.grpConfiguration.Location = New System.Drawing.Point(5, 3)
        Me.grpConfiguration.Name = "grpConfiguration"
        Me.grpConfiguration.Size = New System.Drawing.Size(1017, 154)
        Me.grpConfiguration.TabIndex = 208
        Me.grpConfiguration.TabStop = False
        Me.grpConfiguration.Text = "Configuration"
        '
        'btnFileImport
        '
        Me.btnFileImport.BackgroundImage = CType(resources.GetObject("btnFileImport.BackgroundImage"), System.Drawing.Image)
        Me.btnFileImport.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFileImport.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFileImport.Image = WinResourceFile.discrepancy_start
        Me.btnFileImport.Location = New System.Drawing.Point(194, 101)
        Me.btnFileImport.Name = "btnFileImport"
        Me.btnFileImport.Size = New System.Drawing.Size(105, 38)
        Me.btnFileImport.TabIndex = 271
        Me.btnFileImport.Text = "Start (File import)"
        Me.btnFileImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'PictureBox1
        '
        Me.PictureBox1.InitialImage = WinResourceFile.minus
        Me.PictureBox1.Location = New System.Drawing.Point(83, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(22, 16)
        Me.PictureBox1.TabIndex = 269
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Tag = "MNUS"
        '
        'btnReset
        '
        Me.btnReset.BackgroundImage = CType(resources.GetObject("btnReset.BackgroundImage"), System.Drawing.Image)
        Me.btnReset.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReset.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReset.Image = WinResourceFile.discrepancy_reset
        Me.btnReset.Location = New System.Drawing.Point(305, 101)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(105, 38)
        Me.btnReset.TabIndex = 268
        Me.btnReset.Text = "Reset"
        Me.btnReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkListProductDepartments
        '
        Me.chkListProductDepartments.CheckOnClick = True
        Me.chkListProductDepartments.FormattingEnabled = True
        Me.chkListProductDepartments.Location = New System.Drawing.Point(560, 20)
        Me.chkListProductDepartments.Name = "chkListProductDepartments"
        Me.chkListProductDepartments.Size = New System.Drawing.Size(275, 52)
        Me.chkListProductDepartments.TabIndex = 267
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(560, 103)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(275, 45)
        Me.txtNotes.TabIndex = 266
        '
        'lblProductCategory
        '
        Me.lblProductCategory.Location = New System.Drawing.Point(439, 75)
        Me.lblProductCategory.Name = "lblProductCategory"
        Me.lblProductCategory.Size = New System.Drawing.Size(104, 17)
        Me.lblProductCategory.TabIndex = 263
        Me.lblProductCategory.Text = "Product Category:"
        '
        'lblNote
        '
        Me.lblNote.Location = New System.Drawing.Point(439, 107)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(86, 17)
        Me.lblNote.TabIndex = 265
        Me.lblNote.Text = "Note:"
        '
        'btnStart
        '
        Me.btnStart.BackgroundImage = CType(resources.GetObject("btnStart.BackgroundImage"), System.Drawing.Image)
        Me.btnStart.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnStart.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnStart.Image = WinResourceFile.media_play_green_16X16_
        Me.btnStart.Location = New System.Drawing.Point(83, 101)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(105, 38)
        Me.btnStart.TabIndex = 264
        Me.btnStart.Text = "Start (Scanning)"
        Me.btnStart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(439, 21)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(108, 13)
        Me.lblDepartment.TabIndex = 262
        Me.lblDepartment.Text = "Product Department:"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(15, 23)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(64, 13)
        Me.lblDescription.TabIndex = 61
        Me.lblDescription.Text = "Description:"
        '
        'txtDecription
        '
        Me.txtDecription.Location = New System.Drawing.Point(83, 22)
        Me.txtDecription.Name = "txtDecription"
        Me.txtDecription.Size = New System.Drawing.Size(275, 21)
        Me.txtDecription.TabIndex = 60
        '
        'cboProductCategory
        '
        Me.cboProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductCategory.Location = New System.Drawing.Point(561, 77)
        Me.cboProductCategory.Name = "cboProductCategory"
        Me.cboProductCategory.Size = New System.Drawing.Size(275, 21)
        Me.cboProductCategory.TabIndex = 260
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(15, 75)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(51, 13)
        Me.lblLocation.TabIndex = 259
        Me.lblLocation.Text = "Location:"
        '
        'lblSite
        '
        Me.lblSite.AutoSize = True
        Me.lblSite.Location = New System.Drawing.Point(15, 48)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(29, 13)
        Me.lblSite.TabIndex = 258
        Me.lblSite.Text = "Site:"
        '
        'cmbSite
        '
        Me.cmbSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSite.Location = New System.Drawing.Point(83, 48)
        Me.cmbSite.Name = "cmbSite"
        Me.cmbSite.Size = New System.Drawing.Size(275, 21)
        Me.cmbSite.TabIndex = 256
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.Location = New System.Drawing.Point(83, 74)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(275, 21)
        Me.cmbLocation.TabIndex = 257
        '
        'txtDisplayDepartments
        '
        Me.txtDisplayDepartments.Location = New System.Drawing.Point(561, 21)
        Me.txtDisplayDepartments.Multiline = True
        Me.txtDisplayDepartments.Name = "txtDisplayDepartments"
        Me.txtDisplayDepartments.ReadOnly = True
        Me.txtDisplayDepartments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDisplayDepartments.Size = New System.Drawing.Size(274, 49)
        Me.txtDisplayDepartments.TabIndex = 270
        '
        'pnlFilters
        '
        Me.pnlFilters.Controls.Add(Me.btnAll)
        Me.pnlFilters.Controls.Add(Me.btnExcess)
        Me.pnlFilters.Controls.Add(Me.btnDiscrepancy)
        Me.pnlFilters.Controls.Add(Me.btnShortage)
        Me.pnlFilters.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilters.Location = New System.Drawing.Point(0, 240)
        Me.pnlFilters.Name = "pnlFilters"
        Me.pnlFilters.Size = New System.Drawing.Size(1028, 49)
        Me.pnlFilters.TabIndex = 207
        '
        'btnAll
        '
        Me.btnAll.BackgroundImage = CType(resources.GetObject("btnAll.BackgroundImage"), System.Drawing.Image)
        Me.btnAll.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAll.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAll.Image = WinResourceFile.all
        Me.btnAll.Location = New System.Drawing.Point(5, 6)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(105, 38)
        Me.btnAll.TabIndex = 156
        Me.btnAll.Text = "All"
        Me.btnAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnExcess
        '
        Me.btnExcess.BackgroundImage = CType(resources.GetObject("btnExcess.BackgroundImage"), System.Drawing.Image)
        Me.btnExcess.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExcess.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExcess.Image = WinResourceFile.Excess
        Me.btnExcess.Location = New System.Drawing.Point(337, 5)
        Me.btnExcess.Name = "btnExcess"
        Me.btnExcess.Size = New System.Drawing.Size(105, 38)
        Me.btnExcess.TabIndex = 159
        Me.btnExcess.Text = "Excess"
        Me.btnExcess.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnDiscrepancy
        '
        Me.btnDiscrepancy.BackgroundImage = CType(resources.GetObject("btnDiscrepancy.BackgroundImage"), System.Drawing.Image)
        Me.btnDiscrepancy.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDiscrepancy.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDiscrepancy.Image = WinResourceFile.Discrepancy
        Me.btnDiscrepancy.Location = New System.Drawing.Point(116, 6)
        Me.btnDiscrepancy.Name = "btnDiscrepancy"
        Me.btnDiscrepancy.Size = New System.Drawing.Size(105, 38)
        Me.btnDiscrepancy.TabIndex = 157
        Me.btnDiscrepancy.Text = "Discrepancy"
        Me.btnDiscrepancy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnShortage
        '
        Me.btnShortage.BackgroundImage = CType(resources.GetObject("btnShortage.BackgroundImage"), System.Drawing.Image)
        Me.btnShortage.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnShortage.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnShortage.Image = WinResourceFile.Shortage
        Me.btnShortage.Location = New System.Drawing.Point(227, 6)
        Me.btnShortage.Name = "btnShortage"
        Me.btnShortage.Size = New System.Drawing.Size(105, 38)
        Me.btnShortage.TabIndex = 158
        Me.btnShortage.Text = "Shortage"
        Me.btnShortage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlScan
        '
        Me.pnlScan.Controls.Add(Me.Label1)
        Me.pnlScan.Controls.Add(Me.cmbLocation2)
        Me.pnlScan.Controls.Add(Me.cmbBinBulk)
        Me.pnlScan.Controls.Add(Me.lblBinBulk)
        Me.pnlScan.Controls.Add(Me.lblTrackableInfo)
        Me.pnlScan.Controls.Add(Me.cmbItemStatus)
        Me.pnlScan.Controls.Add(Me.lblInstock)
        Me.pnlScan.Controls.Add(Me.btnApply)
        Me.pnlScan.Controls.Add(Me.txtQuantity)
        Me.pnlScan.Controls.Add(Me.lblQuantity)
        Me.pnlScan.Controls.Add(Me.lblDispalyScanedProductName)
        Me.pnlScan.Controls.Add(Me.lblScan)
        Me.pnlScan.Controls.Add(Me.txtScanItem)
        Me.pnlScan.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlScan.Location = New System.Drawing.Point(0, 162)
        Me.pnlScan.Name = "pnlScan"
        Me.pnlScan.Size = New System.Drawing.Size(1028, 78)
        Me.pnlScan.TabIndex = 206
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(442, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 277
        Me.Label1.Text = "Location:"
        '
        'cmbLocation2
        '
        Me.cmbLocation2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation2.Location = New System.Drawing.Point(565, 54)
        Me.cmbLocation2.Name = "cmbLocation2"
        Me.cmbLocation2.Size = New System.Drawing.Size(275, 21)
        Me.cmbLocation2.TabIndex = 276
        '
        'cmbBinBulk
        '
        Me.cmbBinBulk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBinBulk.Location = New System.Drawing.Point(868, 6)
        Me.cmbBinBulk.Name = "cmbBinBulk"
        Me.cmbBinBulk.Size = New System.Drawing.Size(152, 21)
        Me.cmbBinBulk.TabIndex = 274
        '
        'lblBinBulk
        '
        Me.lblBinBulk.AutoSize = True
        Me.lblBinBulk.Location = New System.Drawing.Point(814, 10)
        Me.lblBinBulk.Name = "lblBinBulk"
        Me.lblBinBulk.Size = New System.Drawing.Size(48, 13)
        Me.lblBinBulk.TabIndex = 275
        Me.lblBinBulk.Text = "Bin/Bulk:"
        '
        'lblTrackableInfo
        '
        Me.lblTrackableInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrackableInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTrackableInfo.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackableInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTrackableInfo.Location = New System.Drawing.Point(11, 85)
        Me.lblTrackableInfo.Name = "lblTrackableInfo"
        Me.lblTrackableInfo.Size = New System.Drawing.Size(425, 37)
        Me.lblTrackableInfo.TabIndex = 274
        Me.lblTrackableInfo.Tag = "clear"
        Me.lblTrackableInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbItemStatus
        '
        Me.cmbItemStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemStatus.Location = New System.Drawing.Point(565, 27)
        Me.cmbItemStatus.Name = "cmbItemStatus"
        Me.cmbItemStatus.Size = New System.Drawing.Size(152, 21)
        Me.cmbItemStatus.TabIndex = 269
        '
        'lblInstock
        '
        Me.lblInstock.AutoSize = True
        Me.lblInstock.Location = New System.Drawing.Point(442, 30)
        Me.lblInstock.Name = "lblInstock"
        Me.lblInstock.Size = New System.Drawing.Size(67, 13)
        Me.lblInstock.TabIndex = 273
        Me.lblInstock.Text = "Item Status:"
        '
        'btnApply
        '
        Me.btnApply.BackgroundImage = CType(resources.GetObject("btnApply.BackgroundImage"), System.Drawing.Image)
        Me.btnApply.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnApply.Enabled = False
        Me.btnApply.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnApply.Image = WinResourceFile.check2
        Me.btnApply.Location = New System.Drawing.Point(915, 34)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(105, 38)
        Me.btnApply.TabIndex = 269
        Me.btnApply.Text = "Apply"
        Me.btnApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(565, 1)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(152, 21)
        Me.txtQuantity.TabIndex = 272
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.Location = New System.Drawing.Point(442, 4)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(53, 13)
        Me.lblQuantity.TabIndex = 271
        Me.lblQuantity.Text = "Quantity:"
        '
        'lblDispalyScanedProductName
        '
        Me.lblDispalyScanedProductName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDispalyScanedProductName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDispalyScanedProductName.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispalyScanedProductName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDispalyScanedProductName.Location = New System.Drawing.Point(11, 40)
        Me.lblDispalyScanedProductName.Name = "lblDispalyScanedProductName"
        Me.lblDispalyScanedProductName.Size = New System.Drawing.Size(425, 35)
        Me.lblDispalyScanedProductName.TabIndex = 270
        Me.lblDispalyScanedProductName.Tag = "clear"
        Me.lblDispalyScanedProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblScan
        '
        Me.lblScan.AutoSize = True
        Me.lblScan.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblScan.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScan.Location = New System.Drawing.Point(8, 4)
        Me.lblScan.Name = "lblScan"
        Me.lblScan.Size = New System.Drawing.Size(73, 13)
        Me.lblScan.TabIndex = 205
        Me.lblScan.Text = "Scan/Enter:"
        '
        'txtScanItem
        '
        Me.txtScanItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanItem.Location = New System.Drawing.Point(86, 0)
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Size = New System.Drawing.Size(275, 21)
        Me.txtScanItem.TabIndex = 204
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnReviewComplete)
        Me.pnlBottom.Controls.Add(Me.GroupBox2)
        Me.pnlBottom.Controls.Add(Me.btnGenerateDiscipencies)
        Me.pnlBottom.Controls.Add(Me.btnComplete)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.btnExportToExcel)
        Me.pnlBottom.Controls.Add(Me.btnResolveDiscrepancy)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 533)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1028, 55)
        Me.pnlBottom.TabIndex = 67
        '
        'btnReviewComplete
        '
        Me.btnReviewComplete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReviewComplete.BackgroundImage = CType(resources.GetObject("btnReviewComplete.BackgroundImage"), System.Drawing.Image)
        Me.btnReviewComplete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReviewComplete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReviewComplete.Image = WinResourceFile.review_complete
        Me.btnReviewComplete.Location = New System.Drawing.Point(336, 11)
        Me.btnReviewComplete.Name = "btnReviewComplete"
        Me.btnReviewComplete.Size = New System.Drawing.Size(105, 38)
        Me.btnReviewComplete.TabIndex = 258
        Me.btnReviewComplete.Text = "Review Complete"
        Me.btnReviewComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1023, 1)
        Me.GroupBox2.TabIndex = 255
        Me.GroupBox2.TabStop = False
        '
        'btnGenerateDiscipencies
        '
        Me.btnGenerateDiscipencies.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGenerateDiscipencies.BackgroundImage = CType(resources.GetObject("btnGenerateDiscipencies.BackgroundImage"), System.Drawing.Image)
        Me.btnGenerateDiscipencies.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnGenerateDiscipencies.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnGenerateDiscipencies.Image = WinResourceFile.generate_discrepancies
        Me.btnGenerateDiscipencies.Location = New System.Drawing.Point(5, 11)
        Me.btnGenerateDiscipencies.Name = "btnGenerateDiscipencies"
        Me.btnGenerateDiscipencies.Size = New System.Drawing.Size(105, 38)
        Me.btnGenerateDiscipencies.TabIndex = 257
        Me.btnGenerateDiscipencies.Text = "Generate Discrepancies"
        Me.btnGenerateDiscipencies.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnComplete
        '
        Me.btnComplete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComplete.BackgroundImage = CType(resources.GetObject("btnComplete.BackgroundImage"), System.Drawing.Image)
        Me.btnComplete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnComplete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnComplete.Image = WinResourceFile.ss_sub_complete
        Me.btnComplete.Location = New System.Drawing.Point(807, 11)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(105, 38)
        Me.btnComplete.TabIndex = 256
        Me.btnComplete.Text = "Complete"
        Me.btnComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnComplete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(697, 11)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(105, 38)
        Me.btnSave.TabIndex = 153
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnExportToExcel
        '
        Me.btnExportToExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExportToExcel.BackgroundImage = CType(resources.GetObject("btnExportToExcel.BackgroundImage"), System.Drawing.Image)
        Me.btnExportToExcel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExportToExcel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExportToExcel.Image = WinResourceFile._01_act_recent
        Me.btnExportToExcel.Location = New System.Drawing.Point(226, 11)
        Me.btnExportToExcel.Name = "btnExportToExcel"
        Me.btnExportToExcel.Size = New System.Drawing.Size(105, 38)
        Me.btnExportToExcel.TabIndex = 161
        Me.btnExportToExcel.Text = "Export to Excel"
        Me.btnExportToExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnResolveDiscrepancy
        '
        Me.btnResolveDiscrepancy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnResolveDiscrepancy.BackgroundImage = CType(resources.GetObject("btnResolveDiscrepancy.BackgroundImage"), System.Drawing.Image)
        Me.btnResolveDiscrepancy.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnResolveDiscrepancy.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnResolveDiscrepancy.Image = WinResourceFile.blind_stock_take
        Me.btnResolveDiscrepancy.Location = New System.Drawing.Point(116, 11)
        Me.btnResolveDiscrepancy.Name = "btnResolveDiscrepancy"
        Me.btnResolveDiscrepancy.Size = New System.Drawing.Size(105, 38)
        Me.btnResolveDiscrepancy.TabIndex = 160
        Me.btnResolveDiscrepancy.Text = "Resolve Discrepancy"
        Me.btnResolveDiscrepancy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(917, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(105, 38)
        Me.btnCancel.TabIndex = 67
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(8, 6)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(105, 38)
        Me.btnNew.TabIndex = 210
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOpenSaleorder
        '
        Me.btnOpenSaleorder.BackgroundImage = CType(resources.GetObject("btnOpenSaleorder.BackgroundImage"), System.Drawing.Image)
        Me.btnOpenSaleorder.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOpenSaleorder.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOpenSaleorder.Image = WinResourceFile.ss_sub_open
        Me.btnOpenSaleorder.Location = New System.Drawing.Point(119, 6)
        Me.btnOpenSaleorder.Name = "btnOpenSaleorder"
        Me.btnOpenSaleorder.Size = New System.Drawing.Size(105, 38)
        Me.btnOpenSaleorder.TabIndex = 209
        Me.btnOpenSaleorder.Text = "Open"
        Me.btnOpenSaleorder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlOpenNew
        '
        Me.pnlOpenNew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOpenNew.BackColor = System.Drawing.Color.Transparent
        Me.pnlOpenNew.Controls.Add(Me.btnNew)
        Me.pnlOpenNew.Controls.Add(Me.btnOpenSaleorder)
        Me.pnlOpenNew.Location = New System.Drawing.Point(13, 15)
        Me.pnlOpenNew.Name = "pnlOpenNew"
        Me.pnlOpenNew.Size = New System.Drawing.Size(1028, 49)
        Me.pnlOpenNew.TabIndex = 211
        '
        'flpnlMain
        '
        Me.flpnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpnlMain.BackColor = System.Drawing.Color.Transparent
        Me.flpnlMain.Controls.Add(Me.pnlDetails)
        Me.flpnlMain.Controls.Add(Me.PnlGrpBox)
        Me.flpnlMain.Controls.Add(Me.pnlFilters)
        Me.flpnlMain.Controls.Add(Me.pnlScan)
        Me.flpnlMain.Controls.Add(Me.pnlConfiguration)
        Me.flpnlMain.Controls.Add(Me.pnlBottom)
        Me.flpnlMain.Location = New System.Drawing.Point(13, 63)
        Me.flpnlMain.Name = "flpnlMain"
        Me.flpnlMain.Size = New System.Drawing.Size(1028, 588)
        Me.flpnlMain.TabIndex = 212
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetails.Controls.Add(Me.dgvDetails)
        Me.pnlDetails.Controls.Add(Me.Panel1)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.Location = New System.Drawing.Point(0, 299)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlDetails.Size = New System.Drawing.Size(1028, 234)
        Me.pnlDetails.TabIndex = 211
        '
        'dgvDetails
        '
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.Location = New System.Drawing.Point(5, 5)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(1018, 199)
        Me.dgvDetails.TabIndex = 22
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lnkSelectNone)
        Me.Panel1.Controls.Add(Me.lnkSelectAll)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(5, 204)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1018, 25)
        Me.Panel1.TabIndex = 19
        '
        'lnkSelectNone
        '
        Me.lnkSelectNone.AutoSize = True
        Me.lnkSelectNone.Location = New System.Drawing.Point(78, 7)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Size = New System.Drawing.Size(64, 13)
        Me.lnkSelectNone.TabIndex = 18
        Me.lnkSelectNone.TabStop = True
        Me.lnkSelectNone.Text = "Select None"
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.AutoSize = True
        Me.lnkSelectAll.Location = New System.Drawing.Point(15, 7)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(50, 13)
        Me.lnkSelectAll.TabIndex = 17
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select All"
        '
        'PnlGrpBox
        '
        Me.PnlGrpBox.Controls.Add(Me.GroupBox3)
        Me.PnlGrpBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlGrpBox.Location = New System.Drawing.Point(0, 289)
        Me.PnlGrpBox.Name = "PnlGrpBox"
        Me.PnlGrpBox.Size = New System.Drawing.Size(1028, 10)
        Me.PnlGrpBox.TabIndex = 209
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(3, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1022, 1)
        Me.GroupBox3.TabIndex = 255
        Me.GroupBox3.TabStop = False
        '
        'pnlConfiguration
        '
        Me.pnlConfiguration.Controls.Add(Me.grpConfiguration)
        Me.pnlConfiguration.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConfiguration.Location = New System.Drawing.Point(0, 0)
        Me.pnlConfiguration.Name = "pnlConfiguration"
        Me.pnlConfiguration.Size = New System.Drawing.Size(1028, 162)
        Me.pnlConfiguration.TabIndex = 210
        '
        'frmBlindStockTake
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1050, 666)
        Me.Controls.Add(Me.flpnlMain)
        Me.Controls.Add(Me.pnlOpenNew)
        Me.MinimumSize = New System.Drawing.Size(967, 700)
        Me.Name = "frmBlindStockTake"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "blind stock take"
        Me.grpConfiguration.ResumeLayout(False)
        Me.grpConfiguration.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFilters.ResumeLayout(False)
        Me.pnlScan.ResumeLayout(False)
        Me.pnlScan.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlOpenNew.ResumeLayout(False)
        Me.flpnlMain.ResumeLayout(False)
        Me.pnlDetails.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PnlGrpBox.ResumeLayout(False)
        Me.pnlConfiguration.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
