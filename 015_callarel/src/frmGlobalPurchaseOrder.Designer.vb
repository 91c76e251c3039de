Partial Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlobalPurchaseOrder))
        Me.tssbProductSearchAuto = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiBackOrderedAuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExport = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsExportToExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsImport = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsImportFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.dtpDeliveryDueDate = New System.Windows.Forms.DateTimePicker()
        Me.lblOrderDate = New System.Windows.Forms.Label()
        Me.dtpOrderDate = New System.Windows.Forms.DateTimePicker()
        Me.lblDeliveryDueDate = New System.Windows.Forms.Label()
        Me.cmbAddressDelivery = New System.Windows.Forms.ComboBox()
        Me.cmbAddressInvoice = New System.Windows.Forms.ComboBox()
        Me.lblDeliveryAddress = New System.Windows.Forms.Label()
        Me.lblInvoiceAddtess = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlControls = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.lblTotalGrand = New System.Windows.Forms.Label()
        Me.lblDSPTotal = New System.Windows.Forms.Label()
        Me.lblTotalAmount = New System.Windows.Forms.Label()
        Me.lblTotalTax = New System.Windows.Forms.Label()
        Me.lblDSPVAT = New System.Windows.Forms.Label()
        Me.lblDSPSubTotal = New System.Windows.Forms.Label()
        Me.chkPurchasedProducts = New System.Windows.Forms.CheckBox()
        Me.chkProposedProducts = New System.Windows.Forms.CheckBox()
        Me.btnClearPOQuantities = New System.Windows.Forms.Button()
        Me.txtScanItem = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.btnProducts = New System.Windows.Forms.Button()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSendGeneratePO = New System.Windows.Forms.Button()
        Me.btnGeneratePO = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pnlHeading = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnSiteSelect = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.rbForSaleOrders = New System.Windows.Forms.RadioButton()
        Me.rbForSite = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAddressDelivery = New System.Windows.Forms.TextBox()
        Me.txtAddressInvoice = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlPurchasingForSiteList = New System.Windows.Forms.Panel()
        Me.lblPurchasingFor = New System.Windows.Forms.Label()
        Me.cmbIssuingSite = New System.Windows.Forms.ComboBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.txtSelectedSites = New System.Windows.Forms.TextBox()
        Me.pnlGenerateSinglePO = New System.Windows.Forms.Panel()
        Me.chkGenerateSinglePO = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblDeliverTo = New System.Windows.Forms.Label()
        Me.grpbDeliverTo = New System.Windows.Forms.GroupBox()
        Me.rbPurchasedSites = New System.Windows.Forms.RadioButton()
        Me.rbDelivCustomerAddress = New System.Windows.Forms.RadioButton()
        Me.rbSpecifiedSite = New System.Windows.Forms.RadioButton()
        Me.pnlSpecifiedSite = New System.Windows.Forms.Panel()
        Me.cboSpecifiedSite = New System.Windows.Forms.ComboBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblContactPerson = New System.Windows.Forms.Label()
        Me.txtContactPerson = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.lnkDisplayMode = New System.Windows.Forms.LinkLabel()
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel()
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.pnlSimple = New System.Windows.Forms.Panel()
        Dim ToolStrip3 As System.Windows.Forms.ToolStrip
        Dim ToolStrip2 As System.Windows.Forms.ToolStrip
        Dim ToolStrip4 As System.Windows.Forms.ToolStrip = New System.Windows.Forms.ToolStrip()
        ToolStrip3 = New System.Windows.Forms.ToolStrip()
        ToolStrip2 = New System.Windows.Forms.ToolStrip()
        ToolStrip4.SuspendLayout()
        ToolStrip3.SuspendLayout()
        ToolStrip2.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlControls.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeading.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlPurchasingForSiteList.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.pnlGenerateSinglePO.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.grpbDeliverTo.SuspendLayout()
        Me.pnlSpecifiedSite.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlSimple.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip4
        '
        ToolStrip4.BackgroundImage = WinResourceFile.ss_inner_button_active
        ToolStrip4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ToolStrip4.Dock = System.Windows.Forms.DockStyle.None
        ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssbProductSearchAuto})
        ToolStrip4.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        ToolStrip4.Location = New System.Drawing.Point(0, 0)
        ToolStrip4.Name = "tsProductSearchAuto"
        ToolStrip4.Padding = New System.Windows.Forms.Padding(0)
        ToolStrip4.Size = New System.Drawing.Size(122, 41)
        ToolStrip4.TabIndex = 18
        '
        'tssbProductSearchAuto
        '
        Me.tssbProductSearchAuto.AutoSize = False
        Me.tssbProductSearchAuto.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tssbProductSearchAuto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tssbProductSearchAuto.DropDownButtonWidth = 10
        Me.tssbProductSearchAuto.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiBackOrderedAuto})
        Me.tssbProductSearchAuto.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tssbProductSearchAuto.Image = WinResourceFile.ss_m_icon_ConnectionView24
        Me.tssbProductSearchAuto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tssbProductSearchAuto.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tssbProductSearchAuto.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tssbProductSearchAuto.Name = "tssbProductSearchAuto"
        Me.tssbProductSearchAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tssbProductSearchAuto.Size = New System.Drawing.Size(120, 38)
        '
        'tsmiBackOrderedAuto
        '
        Me.tsmiBackOrderedAuto.BackColor = System.Drawing.Color.Transparent
        Me.tsmiBackOrderedAuto.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsmiBackOrderedAuto.Name = "tsmiBackOrderedAuto"
        Me.tsmiBackOrderedAuto.Size = New System.Drawing.Size(159, 22)
        Me.tsmiBackOrderedAuto.Text = "Only Backordered"
        Me.tsmiBackOrderedAuto.ToolTipText = "Only Backordered"
        '
        'ToolStrip3
        '
        ToolStrip3.BackgroundImage = WinResourceFile.ss_inner_button_active
        ToolStrip3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ToolStrip3.Dock = System.Windows.Forms.DockStyle.None
        ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExport})
        ToolStrip3.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        ToolStrip3.Location = New System.Drawing.Point(7, 10)
        ToolStrip3.Name = "ToolStrip1"
        ToolStrip3.Padding = New System.Windows.Forms.Padding(0)
        ToolStrip3.Size = New System.Drawing.Size(122, 41)
        ToolStrip3.TabIndex = 254
        '
        'tsExport
        '
        Me.tsExport.AutoSize = False
        Me.tsExport.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsExport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsExport.DropDownButtonWidth = 10
        Me.tsExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExportToExcel})
        Me.tsExport.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsExport.Image = WinResourceFile.export_data
        Me.tsExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsExport.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tsExport.Name = "tsExport"
        Me.tsExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tsExport.Size = New System.Drawing.Size(120, 38)
        Me.tsExport.Text = "Export"
        '
        'tsExportToExcel
        '
        Me.tsExportToExcel.BackColor = System.Drawing.Color.Transparent
        Me.tsExportToExcel.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsExportToExcel.Name = "tsExportToExcel"
        Me.tsExportToExcel.Size = New System.Drawing.Size(152, 22)
        Me.tsExportToExcel.Text = "Export to Excel"
        Me.tsExportToExcel.ToolTipText = "Export to Excel"
        '
        'ToolStrip2
        '
        ToolStrip2.BackgroundImage = WinResourceFile.ss_inner_button_active
        ToolStrip2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsImport})
        ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        ToolStrip2.Location = New System.Drawing.Point(1, 3)
        ToolStrip2.Name = "ToolStrip2"
        ToolStrip2.Padding = New System.Windows.Forms.Padding(0)
        ToolStrip2.Size = New System.Drawing.Size(153, 41)
        ToolStrip2.TabIndex = 255
        '
        'tsImport
        '
        Me.tsImport.AutoSize = False
        Me.tsImport.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsImport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsImport.DropDownButtonWidth = 10
        Me.tsImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsImportFromFile})
        Me.tsImport.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsImport.Image = WinResourceFile.export_data
        Me.tsImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsImport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsImport.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tsImport.Name = "tsImport"
        Me.tsImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tsImport.Size = New System.Drawing.Size(120, 38)
        Me.tsImport.Text = "Import From File"
        '
        'tsImportFromFile
        '
        Me.tsImportFromFile.BackColor = System.Drawing.Color.Transparent
        Me.tsImportFromFile.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsImportFromFile.Name = "tsImportFromFile"
        Me.tsImportFromFile.Size = New System.Drawing.Size(175, 22)
        Me.tsImportFromFile.Text = "Import From ASN File"
        Me.tsImportFromFile.ToolTipText = "Import From ASN File"
        '
        'dtpDeliveryDueDate
        '
        Me.dtpDeliveryDueDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpDeliveryDueDate.Checked = False
        Me.dtpDeliveryDueDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDeliveryDueDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDeliveryDueDate.Location = New System.Drawing.Point(560, 57)
        Me.dtpDeliveryDueDate.Name = "dtpDeliveryDueDate"
        Me.dtpDeliveryDueDate.Size = New System.Drawing.Size(211, 21)
        Me.dtpDeliveryDueDate.TabIndex = 10
        '
        'lblOrderDate
        '
        Me.lblOrderDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblOrderDate.AutoSize = True
        Me.lblOrderDate.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblOrderDate.Location = New System.Drawing.Point(444, 36)
        Me.lblOrderDate.Name = "lblOrderDate"
        Me.lblOrderDate.Size = New System.Drawing.Size(65, 13)
        Me.lblOrderDate.TabIndex = 207
        Me.lblOrderDate.Text = "Order Date:"
        '
        'dtpOrderDate
        '
        Me.dtpOrderDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpOrderDate.Checked = False
        Me.dtpOrderDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOrderDate.Location = New System.Drawing.Point(560, 30)
        Me.dtpOrderDate.Name = "dtpOrderDate"
        Me.dtpOrderDate.Size = New System.Drawing.Size(211, 21)
        Me.dtpOrderDate.TabIndex = 9
        '
        'lblDeliveryDueDate
        '
        Me.lblDeliveryDueDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDeliveryDueDate.AutoSize = True
        Me.lblDeliveryDueDate.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblDeliveryDueDate.Location = New System.Drawing.Point(444, 61)
        Me.lblDeliveryDueDate.Name = "lblDeliveryDueDate"
        Me.lblDeliveryDueDate.Size = New System.Drawing.Size(98, 13)
        Me.lblDeliveryDueDate.TabIndex = 208
        Me.lblDeliveryDueDate.Text = "Delivery Due Date:"
        '
        'cmbAddressDelivery
        '
        Me.cmbAddressDelivery.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbAddressDelivery.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAddressDelivery.FormattingEnabled = True
        Me.cmbAddressDelivery.ItemHeight = 13
        Me.cmbAddressDelivery.Location = New System.Drawing.Point(560, 151)
        Me.cmbAddressDelivery.Name = "cmbAddressDelivery"
        Me.cmbAddressDelivery.Size = New System.Drawing.Size(287, 21)
        Me.cmbAddressDelivery.TabIndex = 13
        '
        'cmbAddressInvoice
        '
        Me.cmbAddressInvoice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbAddressInvoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAddressInvoice.FormattingEnabled = True
        Me.cmbAddressInvoice.Location = New System.Drawing.Point(560, 84)
        Me.cmbAddressInvoice.Name = "cmbAddressInvoice"
        Me.cmbAddressInvoice.Size = New System.Drawing.Size(287, 21)
        Me.cmbAddressInvoice.TabIndex = 11
        '
        'lblDeliveryAddress
        '
        Me.lblDeliveryAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDeliveryAddress.AutoSize = True
        Me.lblDeliveryAddress.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblDeliveryAddress.Location = New System.Drawing.Point(444, 182)
        Me.lblDeliveryAddress.Name = "lblDeliveryAddress"
        Me.lblDeliveryAddress.Size = New System.Drawing.Size(92, 13)
        Me.lblDeliveryAddress.TabIndex = 211
        Me.lblDeliveryAddress.Text = "Delivery Address:"
        '
        'lblInvoiceAddtess
        '
        Me.lblInvoiceAddtess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblInvoiceAddtess.AutoSize = True
        Me.lblInvoiceAddtess.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblInvoiceAddtess.Location = New System.Drawing.Point(444, 87)
        Me.lblInvoiceAddtess.Name = "lblInvoiceAddtess"
        Me.lblInvoiceAddtess.Size = New System.Drawing.Size(88, 13)
        Me.lblInvoiceAddtess.TabIndex = 212
        Me.lblInvoiceAddtess.Text = "Invoice Address:"
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.pnlControls)
        Me.pnlMain.Controls.Add(Me.pnlBottom)
        Me.pnlMain.Controls.Add(Me.pnlDetails)
        Me.pnlMain.Controls.Add(Me.pnlHeading)
        Me.pnlMain.Location = New System.Drawing.Point(10, 30)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1052, 709)
        Me.pnlMain.TabIndex = 213
        '
        'pnlControls
        '
        Me.pnlControls.Controls.Add(Me.Panel1)
        Me.pnlControls.Controls.Add(Me.lblTotalGrand)
        Me.pnlControls.Controls.Add(Me.lblDSPTotal)
        Me.pnlControls.Controls.Add(Me.lblTotalAmount)
        Me.pnlControls.Controls.Add(Me.lblTotalTax)
        Me.pnlControls.Controls.Add(Me.lblDSPVAT)
        Me.pnlControls.Controls.Add(Me.lblDSPSubTotal)
        Me.pnlControls.Controls.Add(Me.chkPurchasedProducts)
        Me.pnlControls.Controls.Add(Me.chkProposedProducts)
        Me.pnlControls.Controls.Add(Me.btnClearPOQuantities)
        Me.pnlControls.Controls.Add(Me.txtScanItem)
        Me.pnlControls.Controls.Add(Me.Label26)
        Me.pnlControls.Controls.Add(Me.btnProducts)
        Me.pnlControls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlControls.Location = New System.Drawing.Point(0, 555)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.Size = New System.Drawing.Size(1052, 97)
        Me.pnlControls.TabIndex = 221
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(ToolStrip4)
        Me.Panel1.Controls.Add(Me.ToolStripContainer1)
        Me.Panel1.Location = New System.Drawing.Point(359, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(120, 38)
        Me.Panel1.TabIndex = 254
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(92, 47)
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(92, 47)
        Me.ToolStripContainer1.TabIndex = 253
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'lblTotalGrand
        '
        Me.lblTotalGrand.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalGrand.Font = My.MySettings.Default.LabelTotalFont
        Me.lblTotalGrand.ForeColor = My.MySettings.Default.LabelTotalForeColor
        Me.lblTotalGrand.Location = New System.Drawing.Point(878, 60)
        Me.lblTotalGrand.Name = "lblTotalGrand"
        Me.lblTotalGrand.Size = New System.Drawing.Size(169, 30)
        Me.lblTotalGrand.TabIndex = 250
        Me.lblTotalGrand.Tag = "clear"
        Me.lblTotalGrand.Text = "0.00"
        Me.lblTotalGrand.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDSPTotal
        '
        Me.lblDSPTotal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDSPTotal.AutoSize = True
        Me.lblDSPTotal.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblDSPTotal.Location = New System.Drawing.Point(791, 68)
        Me.lblDSPTotal.Name = "lblDSPTotal"
        Me.lblDSPTotal.Size = New System.Drawing.Size(35, 13)
        Me.lblDSPTotal.TabIndex = 249
        Me.lblDSPTotal.Text = "Total:"
        '
        'lblTotalAmount
        '
        Me.lblTotalAmount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalAmount.Location = New System.Drawing.Point(898, 3)
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.Size = New System.Drawing.Size(149, 30)
        Me.lblTotalAmount.TabIndex = 248
        Me.lblTotalAmount.Tag = "clear"
        Me.lblTotalAmount.Text = "0.00"
        Me.lblTotalAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalTax
        '
        Me.lblTotalTax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalTax.Location = New System.Drawing.Point(898, 29)
        Me.lblTotalTax.Name = "lblTotalTax"
        Me.lblTotalTax.Size = New System.Drawing.Size(149, 30)
        Me.lblTotalTax.TabIndex = 247
        Me.lblTotalTax.Tag = "clear"
        Me.lblTotalTax.Text = "0.00"
        Me.lblTotalTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDSPVAT
        '
        Me.lblDSPVAT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDSPVAT.AutoSize = True
        Me.lblDSPVAT.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblDSPVAT.Location = New System.Drawing.Point(791, 33)
        Me.lblDSPVAT.Name = "lblDSPVAT"
        Me.lblDSPVAT.Size = New System.Drawing.Size(30, 13)
        Me.lblDSPVAT.TabIndex = 245
        Me.lblDSPVAT.Text = "VAT:"
        '
        'lblDSPSubTotal
        '
        Me.lblDSPSubTotal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDSPSubTotal.AutoSize = True
        Me.lblDSPSubTotal.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblDSPSubTotal.Location = New System.Drawing.Point(791, 3)
        Me.lblDSPSubTotal.Name = "lblDSPSubTotal"
        Me.lblDSPSubTotal.Size = New System.Drawing.Size(56, 13)
        Me.lblDSPSubTotal.TabIndex = 246
        Me.lblDSPSubTotal.Text = "Sub Total:"
        '
        'chkPurchasedProducts
        '
        Me.chkPurchasedProducts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPurchasedProducts.AutoSize = True
        Me.chkPurchasedProducts.Location = New System.Drawing.Point(5, 77)
        Me.chkPurchasedProducts.Name = "chkPurchasedProducts"
        Me.chkPurchasedProducts.Size = New System.Drawing.Size(272, 17)
        Me.chkPurchasedProducts.TabIndex = 21
        Me.chkPurchasedProducts.TabStop = False
        Me.chkPurchasedProducts.Text = "Display only positive purchased quantity product(s)"
        Me.chkPurchasedProducts.UseVisualStyleBackColor = True
        '
        'chkProposedProducts
        '
        Me.chkProposedProducts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkProposedProducts.AutoSize = True
        Me.chkProposedProducts.Location = New System.Drawing.Point(5, 56)
        Me.chkProposedProducts.Name = "chkProposedProducts"
        Me.chkProposedProducts.Size = New System.Drawing.Size(267, 17)
        Me.chkProposedProducts.TabIndex = 20
        Me.chkProposedProducts.TabStop = False
        Me.chkProposedProducts.Text = "Display only positive proposed quantity product(s)"
        Me.chkProposedProducts.UseVisualStyleBackColor = True
        '
        'btnClearPOQuantities
        '
        Me.btnClearPOQuantities.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClearPOQuantities.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClearPOQuantities.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClearPOQuantities.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClearPOQuantities.Image = WinResourceFile.ss_sub_clear_po_quantities
        Me.btnClearPOQuantities.Location = New System.Drawing.Point(484, 17)
        Me.btnClearPOQuantities.Name = "btnClearPOQuantities"
        Me.btnClearPOQuantities.Size = New System.Drawing.Size(112, 38)
        Me.btnClearPOQuantities.TabIndex = 19
        Me.btnClearPOQuantities.Text = "Clear Purchase Quantities"
        Me.btnClearPOQuantities.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClearPOQuantities.UseVisualStyleBackColor = True
        '
        'txtScanItem
        '
        Me.txtScanItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtScanItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanItem.Location = New System.Drawing.Point(4, 19)
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Size = New System.Drawing.Size(186, 21)
        Me.txtScanItem.TabIndex = 16
        '
        'Label26
        '
        Me.Label26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(4, 2)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(200, 13)
        Me.Label26.TabIndex = 203
        Me.Label26.Text = "Scan/Enter Product Barcode/Code"
        '
        'btnProducts
        '
        Me.btnProducts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnProducts.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnProducts.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProducts.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProducts.Image = WinResourceFile.ss_sub_select_products
        Me.btnProducts.Location = New System.Drawing.Point(242, 17)
        Me.btnProducts.Name = "btnProducts"
        Me.btnProducts.Size = New System.Drawing.Size(112, 38)
        Me.btnProducts.TabIndex = 17
        Me.btnProducts.Text = " Select Product(s)"
        Me.btnProducts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProducts.UseVisualStyleBackColor = True
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.Panel2)
        Me.pnlBottom.Controls.Add(ToolStrip3)
        Me.pnlBottom.Controls.Add(Me.GroupBox1)
        Me.pnlBottom.Controls.Add(Me.btnSendGeneratePO)
        Me.pnlBottom.Controls.Add(Me.btnGeneratePO)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 652)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1052, 57)
        Me.pnlBottom.TabIndex = 221
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(ToolStrip2)
        Me.Panel2.Location = New System.Drawing.Point(140, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(231, 148)
        Me.Panel2.TabIndex = 256
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1040, 1)
        Me.GroupBox1.TabIndex = 253
        Me.GroupBox1.TabStop = False
        '
        'btnSendGeneratePO
        '
        Me.btnSendGeneratePO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSendGeneratePO.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnSendGeneratePO.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSendGeneratePO.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSendGeneratePO.Image = WinResourceFile.ss_sub_finish_send
        Me.btnSendGeneratePO.Location = New System.Drawing.Point(583, 13)
        Me.btnSendGeneratePO.Name = "btnSendGeneratePO"
        Me.btnSendGeneratePO.Size = New System.Drawing.Size(112, 38)
        Me.btnSendGeneratePO.TabIndex = 22
        Me.btnSendGeneratePO.Text = "Generate PO(s) && Send"
        Me.btnSendGeneratePO.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSendGeneratePO.UseVisualStyleBackColor = True
        '
        'btnGeneratePO
        '
        Me.btnGeneratePO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGeneratePO.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnGeneratePO.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnGeneratePO.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnGeneratePO.Image = WinResourceFile.ss_sub_generate_po
        Me.btnGeneratePO.Location = New System.Drawing.Point(701, 13)
        Me.btnGeneratePO.Name = "btnGeneratePO"
        Me.btnGeneratePO.Size = New System.Drawing.Size(112, 38)
        Me.btnGeneratePO.TabIndex = 23
        Me.btnGeneratePO.Text = "Generate PO(s)"
        Me.btnGeneratePO.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnGeneratePO.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.undo_24x24
        Me.btnCancel.Location = New System.Drawing.Point(818, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 38)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Clear")
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(935, 13)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(112, 38)
        Me.btnClose.TabIndex = 25
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnClose, "Close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlDetails
        '
        Me.pnlDetails.Controls.Add(Me.dgvDetails)
        Me.pnlDetails.Controls.Add(Me.GroupBox3)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.Location = New System.Drawing.Point(0, 355)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Padding = New System.Windows.Forms.Padding(5, 10, 5, 10)
        Me.pnlDetails.Size = New System.Drawing.Size(1052, 354)
        Me.pnlDetails.TabIndex = 221
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.Location = New System.Drawing.Point(4, 18)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(1042, 181)
        Me.dgvDetails.TabIndex = 15
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(5, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1041, 1)
        Me.GroupBox3.TabIndex = 252
        Me.GroupBox3.TabStop = False
        '
        'pnlHeading
        '
        Me.pnlHeading.Controls.Add(Me.GroupBox2)
        Me.pnlHeading.Controls.Add(Me.btnSiteSelect)
        Me.pnlHeading.Controls.Add(Me.Panel3)
        Me.pnlHeading.Controls.Add(Me.txtAddressDelivery)
        Me.pnlHeading.Controls.Add(Me.txtAddressInvoice)
        Me.pnlHeading.Controls.Add(Me.lblOrderDate)
        Me.pnlHeading.Controls.Add(Me.cmbAddressDelivery)
        Me.pnlHeading.Controls.Add(Me.dtpDeliveryDueDate)
        Me.pnlHeading.Controls.Add(Me.cmbAddressInvoice)
        Me.pnlHeading.Controls.Add(Me.dtpOrderDate)
        Me.pnlHeading.Controls.Add(Me.lblDeliveryAddress)
        Me.pnlHeading.Controls.Add(Me.lblDeliveryDueDate)
        Me.pnlHeading.Controls.Add(Me.lblInvoiceAddtess)
        Me.pnlHeading.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlHeading.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeading.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeading.Name = "pnlHeading"
        Me.pnlHeading.Size = New System.Drawing.Size(1052, 355)
        Me.pnlHeading.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(6, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1041, 1)
        Me.GroupBox2.TabIndex = 257
        Me.GroupBox2.TabStop = False
        '
        'btnSiteSelect
        '
        Me.btnSiteSelect.BackgroundImage = CType(resources.GetObject("btnSiteSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSiteSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSiteSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSiteSelect.Image = WinResourceFile.ss_sub_find_16
        Me.btnSiteSelect.Location = New System.Drawing.Point(374, 30)
        Me.btnSiteSelect.Name = "btnSiteSelect"
        Me.btnSiteSelect.Size = New System.Drawing.Size(25, 22)
        Me.btnSiteSelect.TabIndex = 256
        Me.btnSiteSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnSiteSelect, "Select Site(s)")
        Me.btnSiteSelect.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rbForSaleOrders)
        Me.Panel3.Controls.Add(Me.rbForSite)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1045, 24)
        Me.Panel3.TabIndex = 253
        '
        'rbForSaleOrders
        '
        Me.rbForSaleOrders.AutoSize = True
        Me.rbForSaleOrders.Location = New System.Drawing.Point(188, 4)
        Me.rbForSaleOrders.Name = "rbForSaleOrders"
        Me.rbForSaleOrders.Size = New System.Drawing.Size(81, 17)
        Me.rbForSaleOrders.TabIndex = 2
        Me.rbForSaleOrders.TabStop = True
        Me.rbForSaleOrders.Text = "Sale Orders"
        Me.rbForSaleOrders.UseVisualStyleBackColor = True
        '
        'rbForSite
        '
        Me.rbForSite.AutoSize = True
        Me.rbForSite.Location = New System.Drawing.Point(98, 4)
        Me.rbForSite.Name = "rbForSite"
        Me.rbForSite.Size = New System.Drawing.Size(48, 17)
        Me.rbForSite.TabIndex = 1
        Me.rbForSite.TabStop = True
        Me.rbForSite.Text = "Sites"
        Me.rbForSite.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Create PO For:"
        '
        'txtAddressDelivery
        '
        Me.txtAddressDelivery.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAddressDelivery.Location = New System.Drawing.Point(560, 178)
        Me.txtAddressDelivery.Multiline = True
        Me.txtAddressDelivery.Name = "txtAddressDelivery"
        Me.txtAddressDelivery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddressDelivery.Size = New System.Drawing.Size(287, 160)
        Me.txtAddressDelivery.TabIndex = 14
        '
        'txtAddressInvoice
        '
        Me.txtAddressInvoice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAddressInvoice.Location = New System.Drawing.Point(560, 111)
        Me.txtAddressInvoice.Multiline = True
        Me.txtAddressInvoice.Name = "txtAddressInvoice"
        Me.txtAddressInvoice.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddressInvoice.Size = New System.Drawing.Size(287, 160)
        Me.txtAddressInvoice.TabIndex = 12
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlPurchasingForSiteList)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel8)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlGenerateSinglePO)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel5)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlSpecifiedSite)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel6)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel4)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 28)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(367, 323)
        Me.FlowLayoutPanel1.TabIndex = 255
        '
        'pnlPurchasingForSiteList
        '
        Me.pnlPurchasingForSiteList.Controls.Add(Me.lblPurchasingFor)
        Me.pnlPurchasingForSiteList.Controls.Add(Me.cmbIssuingSite)
        Me.pnlPurchasingForSiteList.Location = New System.Drawing.Point(3, 3)
        Me.pnlPurchasingForSiteList.Name = "pnlPurchasingForSiteList"
        Me.pnlPurchasingForSiteList.Size = New System.Drawing.Size(361, 25)
        Me.pnlPurchasingForSiteList.TabIndex = 5
        '
        'lblPurchasingFor
        '
        Me.lblPurchasingFor.AutoSize = True
        Me.lblPurchasingFor.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblPurchasingFor.Location = New System.Drawing.Point(2, 6)
        Me.lblPurchasingFor.Name = "lblPurchasingFor"
        Me.lblPurchasingFor.Size = New System.Drawing.Size(82, 13)
        Me.lblPurchasingFor.TabIndex = 222
        Me.lblPurchasingFor.Text = "Purchasing For:"
        '
        'cmbIssuingSite
        '
        Me.cmbIssuingSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIssuingSite.FormattingEnabled = True
        Me.cmbIssuingSite.Location = New System.Drawing.Point(95, 2)
        Me.cmbIssuingSite.Name = "cmbIssuingSite"
        Me.cmbIssuingSite.Size = New System.Drawing.Size(264, 21)
        Me.cmbIssuingSite.TabIndex = 221
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.txtSelectedSites)
        Me.Panel8.Location = New System.Drawing.Point(3, 34)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(361, 43)
        Me.Panel8.TabIndex = 11
        '
        'txtSelectedSites
        '
        Me.txtSelectedSites.BackColor = System.Drawing.SystemColors.Window
        Me.txtSelectedSites.Enabled = False
        Me.txtSelectedSites.Location = New System.Drawing.Point(95, 5)
        Me.txtSelectedSites.Multiline = True
        Me.txtSelectedSites.Name = "txtSelectedSites"
        Me.txtSelectedSites.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelectedSites.Size = New System.Drawing.Size(264, 35)
        Me.txtSelectedSites.TabIndex = 222
        '
        'pnlGenerateSinglePO
        '
        Me.pnlGenerateSinglePO.Controls.Add(Me.chkGenerateSinglePO)
        Me.pnlGenerateSinglePO.Location = New System.Drawing.Point(3, 83)
        Me.pnlGenerateSinglePO.Name = "pnlGenerateSinglePO"
        Me.pnlGenerateSinglePO.Size = New System.Drawing.Size(361, 25)
        Me.pnlGenerateSinglePO.TabIndex = 12
        '
        'chkGenerateSinglePO
        '
        Me.chkGenerateSinglePO.AutoSize = True
        Me.chkGenerateSinglePO.Location = New System.Drawing.Point(95, 5)
        Me.chkGenerateSinglePO.Name = "chkGenerateSinglePO"
        Me.chkGenerateSinglePO.Size = New System.Drawing.Size(186, 17)
        Me.chkGenerateSinglePO.TabIndex = 254
        Me.chkGenerateSinglePO.Text = "Generate a single PO per supplier"
        Me.chkGenerateSinglePO.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel5.Controls.Add(Me.lblDeliverTo)
        Me.Panel5.Controls.Add(Me.grpbDeliverTo)
        Me.Panel5.Location = New System.Drawing.Point(3, 114)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(358, 98)
        Me.Panel5.TabIndex = 13
        '
        'lblDeliverTo
        '
        Me.lblDeliverTo.AutoSize = True
        Me.lblDeliverTo.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblDeliverTo.Location = New System.Drawing.Point(2, 14)
        Me.lblDeliverTo.Name = "lblDeliverTo"
        Me.lblDeliverTo.Size = New System.Drawing.Size(59, 13)
        Me.lblDeliverTo.TabIndex = 223
        Me.lblDeliverTo.Text = "Deliver To:"
        '
        'grpbDeliverTo
        '
        Me.grpbDeliverTo.AutoSize = True
        Me.grpbDeliverTo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpbDeliverTo.Controls.Add(Me.rbPurchasedSites)
        Me.grpbDeliverTo.Controls.Add(Me.rbDelivCustomerAddress)
        Me.grpbDeliverTo.Controls.Add(Me.rbSpecifiedSite)
        Me.grpbDeliverTo.Location = New System.Drawing.Point(95, 3)
        Me.grpbDeliverTo.Name = "grpbDeliverTo"
        Me.grpbDeliverTo.Padding = New System.Windows.Forms.Padding(0)
        Me.grpbDeliverTo.Size = New System.Drawing.Size(260, 92)
        Me.grpbDeliverTo.TabIndex = 221
        Me.grpbDeliverTo.TabStop = False
        '
        'rbPurchasedSites
        '
        Me.rbPurchasedSites.Location = New System.Drawing.Point(5, 12)
        Me.rbPurchasedSites.Name = "rbPurchasedSites"
        Me.rbPurchasedSites.Size = New System.Drawing.Size(251, 17)
        Me.rbPurchasedSites.TabIndex = 4
        Me.rbPurchasedSites.TabStop = True
        Me.rbPurchasedSites.Text = "Purchased site(s)"
        Me.rbPurchasedSites.UseVisualStyleBackColor = True
        '
        'rbDelivCustomerAddress
        '
        Me.rbDelivCustomerAddress.Location = New System.Drawing.Point(5, 58)
        Me.rbDelivCustomerAddress.Name = "rbDelivCustomerAddress"
        Me.rbDelivCustomerAddress.Size = New System.Drawing.Size(218, 17)
        Me.rbDelivCustomerAddress.TabIndex = 6
        Me.rbDelivCustomerAddress.TabStop = True
        Me.rbDelivCustomerAddress.Text = "Customer Address"
        Me.rbDelivCustomerAddress.UseVisualStyleBackColor = True
        '
        'rbSpecifiedSite
        '
        Me.rbSpecifiedSite.Location = New System.Drawing.Point(5, 35)
        Me.rbSpecifiedSite.Name = "rbSpecifiedSite"
        Me.rbSpecifiedSite.Size = New System.Drawing.Size(252, 17)
        Me.rbSpecifiedSite.TabIndex = 5
        Me.rbSpecifiedSite.TabStop = True
        Me.rbSpecifiedSite.Text = "Specified site"
        Me.rbSpecifiedSite.UseVisualStyleBackColor = True
        '
        'pnlSpecifiedSite
        '
        Me.pnlSpecifiedSite.Controls.Add(Me.cboSpecifiedSite)
        Me.pnlSpecifiedSite.Location = New System.Drawing.Point(3, 218)
        Me.pnlSpecifiedSite.Name = "pnlSpecifiedSite"
        Me.pnlSpecifiedSite.Size = New System.Drawing.Size(361, 26)
        Me.pnlSpecifiedSite.TabIndex = 15
        '
        'cboSpecifiedSite
        '
        Me.cboSpecifiedSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpecifiedSite.FormattingEnabled = True
        Me.cboSpecifiedSite.Location = New System.Drawing.Point(95, 3)
        Me.cboSpecifiedSite.Name = "cboSpecifiedSite"
        Me.cboSpecifiedSite.Size = New System.Drawing.Size(264, 21)
        Me.cboSpecifiedSite.TabIndex = 6
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lblContactPerson)
        Me.Panel6.Controls.Add(Me.txtContactPerson)
        Me.Panel6.Location = New System.Drawing.Point(3, 250)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(361, 26)
        Me.Panel6.TabIndex = 17
        '
        'lblContactPerson
        '
        Me.lblContactPerson.AutoSize = True
        Me.lblContactPerson.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblContactPerson.Location = New System.Drawing.Point(2, 4)
        Me.lblContactPerson.Name = "lblContactPerson"
        Me.lblContactPerson.Size = New System.Drawing.Size(85, 13)
        Me.lblContactPerson.TabIndex = 238
        Me.lblContactPerson.Text = "Contact Person:"
        '
        'txtContactPerson
        '
        Me.txtContactPerson.BackColor = System.Drawing.SystemColors.Window
        Me.txtContactPerson.Location = New System.Drawing.Point(95, 2)
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.Size = New System.Drawing.Size(264, 21)
        Me.txtContactPerson.TabIndex = 7
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.lblNote)
        Me.Panel4.Controls.Add(Me.txtNote)
        Me.Panel4.Location = New System.Drawing.Point(3, 282)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(361, 38)
        Me.Panel4.TabIndex = 18
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblNote.Location = New System.Drawing.Point(2, 12)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(34, 13)
        Me.lblNote.TabIndex = 240
        Me.lblNote.Text = "Note:"
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtNote.BackColor = System.Drawing.SystemColors.Window
        Me.txtNote.Location = New System.Drawing.Point(95, 3)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(264, 31)
        Me.txtNote.TabIndex = 8
        '
        'lnkDisplayMode
        '
        Me.lnkDisplayMode.AutoSize = True
        Me.lnkDisplayMode.Location = New System.Drawing.Point(8, 1)
        Me.lnkDisplayMode.Name = "lnkDisplayMode"
        Me.lnkDisplayMode.Size = New System.Drawing.Size(28, 13)
        Me.lnkDisplayMode.TabIndex = 224
        Me.lnkDisplayMode.TabStop = True
        Me.lnkDisplayMode.Text = "Hide"
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'ContentPanel
        '
        Me.ContentPanel.Size = New System.Drawing.Size(111, 53)
        '
        'pnlSimple
        '
        Me.pnlSimple.BackColor = System.Drawing.Color.Transparent
        Me.pnlSimple.Controls.Add(Me.lnkDisplayMode)
        Me.pnlSimple.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSimple.Location = New System.Drawing.Point(10, 10)
        Me.pnlSimple.Name = "pnlSimple"
        Me.pnlSimple.Size = New System.Drawing.Size(1052, 16)
        Me.pnlSimple.TabIndex = 253
        '
        'frmGlobalPurchaseOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1072, 733)
        Me.Controls.Add(Me.pnlSimple)
        Me.Controls.Add(Me.pnlMain)
        Me.MinimumSize = New System.Drawing.Size(1080, 680)
        Me.Name = "frmGlobalPurchaseOrder"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "generate purchase order"
        ToolStrip4.ResumeLayout(False)
        ToolStrip4.PerformLayout()
        ToolStrip3.ResumeLayout(False)
        ToolStrip3.PerformLayout()
        ToolStrip2.ResumeLayout(False)
        ToolStrip2.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlControls.ResumeLayout(False)
        Me.pnlControls.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlDetails.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeading.ResumeLayout(False)
        Me.pnlHeading.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.pnlPurchasingForSiteList.ResumeLayout(False)
        Me.pnlPurchasingForSiteList.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.pnlGenerateSinglePO.ResumeLayout(False)
        Me.pnlGenerateSinglePO.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.grpbDeliverTo.ResumeLayout(False)
        Me.pnlSpecifiedSite.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.pnlSimple.ResumeLayout(False)
        Me.pnlSimple.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
