Partial Class frmGRNInternal
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGRNInternal))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.btnEditPrice = New System.Windows.Forms.Button()
        Me.btnDecreaseQty = New System.Windows.Forms.Button()
        Me.btnIncreaseQty = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlProducts = New System.Windows.Forms.Panel()
        Me.pnlShowCost = New System.Windows.Forms.Panel()
        Me.lblReceivedProducts = New System.Windows.Forms.Label()
        Me.lblReceivedValue = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnAdvancedOptions = New System.Windows.Forms.Button()
        Me.txtScanItem = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnReceiveProducts = New System.Windows.Forms.Button()
        Me.chkAllProducts = New System.Windows.Forms.CheckBox()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.bNotInPO = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ProductCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SupplierProductCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductCategory = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QTYReceived = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyRejected = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyDisregarded = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyOutstanding = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalReceived = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalRejected = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalDisregarded = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlAdvance = New System.Windows.Forms.Panel()
        Me.txtDespatchStatus = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtDespatchNoteNo = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblDespatchedDate = New System.Windows.Forms.Label()
        Me.lblDespatchRef = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblExpectedDate = New System.Windows.Forms.Label()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox()
        Me.lblCourierTrackingNos = New System.Windows.Forms.TextBox()
        Me.txtCourier = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.dtpExpectedDate = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDespatchedDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblProductPriceAverageCost = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnStatusFinalise = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlInvoice = New System.Windows.Forms.Panel()
        Me.txtInvoiceNote = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.btnEditCost = New System.Windows.Forms.Button()
        Me.btnPay = New System.Windows.Forms.Button()
        Me.txtPaidAmount = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtTotalAmount = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtDeliveryCharge = New System.Windows.Forms.TextBox()
        Me.dtpInvoiceDate = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtInvoiceRef = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlPONotes = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtGRNNote = New System.Windows.Forms.TextBox()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.lblPONote = New System.Windows.Forms.Label()
        Me.lblGRNStatus = New System.Windows.Forms.Label()
        Me.lblOrderStatus = New System.Windows.Forms.Label()
        Me.lblPO = New System.Windows.Forms.Label()
        Me.lblDespatchedSite = New System.Windows.Forms.Label()
        Me.lblReceivedAt = New System.Windows.Forms.Label()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpReceived = New System.Windows.Forms.DateTimePicker()
        Me.lblOrder = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDeliveryRef = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.tsNew = New System.Windows.Forms.ToolStrip()
        Me.tssbNew = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiWithPO = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWithoutPO = New System.Windows.Forms.ToolStripMenuItem()
        Me.llblExistingGRN = New System.Windows.Forms.LinkLabel()
        Me.btnHistory = New System.Windows.Forms.Button()
        Me.btnNavNext = New System.Windows.Forms.Button()
        Me.btnNavPrevious = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlProducts.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAdvance.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnlInvoice.SuspendLayout()
        Me.pnlPONotes.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.tsNew.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "trans_no_32.gif")
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(306, 240)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(78, 13)
        Me.Label19.TabIndex = 246
        Me.Label19.Text = "Expected Date"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(359, 135)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 13)
        Me.Label25.TabIndex = 245
        Me.Label25.Text = "GRN Status"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(9, 248)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(62, 13)
        Me.Label26.TabIndex = 239
        Me.Label26.Text = "Invoice No."
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(9, 218)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(40, 13)
        Me.Label27.TabIndex = 238
        Me.Label27.Text = "Courier"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(9, 190)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(76, 13)
        Me.Label28.TabIndex = 237
        Me.Label28.Text = "Despatch Ref."
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(359, 60)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(66, 13)
        Me.Label29.TabIndex = 235
        Me.Label29.Text = "Received At"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(9, 138)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(99, 13)
        Me.Label30.TabIndex = 233
        Me.Label30.Text = "Despatch Note No."
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(6, 45)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(680, 7)
        Me.GroupBox1.TabIndex = 230
        Me.GroupBox1.TabStop = False
        '
        'TextBox25
        '
        Me.TextBox25.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox25.Location = New System.Drawing.Point(123, 437)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.ReadOnly = True
        Me.TextBox25.Size = New System.Drawing.Size(48, 20)
        Me.TextBox25.TabIndex = 229
        Me.TextBox25.Text = "£20"
        Me.TextBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.CheckBox1.Location = New System.Drawing.Point(0, 0)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(104, 24)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(9, 416)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(106, 13)
        Me.Label31.TabIndex = 226
        Me.Label31.Text = "Delivery Cost Agreed"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(9, 440)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(69, 13)
        Me.Label32.TabIndex = 228
        Me.Label32.Text = "Delivery Cost"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(359, 356)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(70, 13)
        Me.Label33.TabIndex = 212
        Me.Label33.Text = "Total Amount"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(359, 326)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(52, 13)
        Me.Label34.TabIndex = 211
        Me.Label34.Text = "Total Tax"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(359, 85)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(53, 13)
        Me.Label35.TabIndex = 210
        Me.Label35.Text = "Employee"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(359, 111)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(57, 13)
        Me.Label36.TabIndex = 209
        Me.Label36.Text = "Reference"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(9, 112)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(45, 13)
        Me.Label37.TabIndex = 208
        Me.Label37.Text = "Supplier"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(9, 274)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(30, 13)
        Me.Label38.TabIndex = 202
        Me.Label38.Text = "Note"
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(0, 0)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(100, 20)
        Me.TextBox31.TabIndex = 0
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Term 1", "Term 2"})
        Me.ComboBox1.Location = New System.Drawing.Point(123, 348)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(211, 21)
        Me.ComboBox1.TabIndex = 200
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(9, 351)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(77, 13)
        Me.Label39.TabIndex = 198
        Me.Label39.Text = "Delivery Terms"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(0, 0)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(200, 20)
        Me.DateTimePicker3.TabIndex = 0
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(359, 165)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(78, 13)
        Me.Label40.TabIndex = 195
        Me.Label40.Text = "Expected Date"
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Location = New System.Drawing.Point(0, 0)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(200, 20)
        Me.DateTimePicker4.TabIndex = 0
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(9, 165)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(91, 13)
        Me.Label41.TabIndex = 193
        Me.Label41.Text = "Despatched Date"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(9, 89)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(66, 13)
        Me.Label42.TabIndex = 191
        Me.Label42.Text = "Order Status"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(9, 60)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(81, 13)
        Me.Label43.TabIndex = 189
        Me.Label43.Text = "Purchase Order"
        '
        'btnAddNew
        '
        Me.btnAddNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddNew.BackgroundImage = CType(resources.GetObject("btnAddNew.BackgroundImage"), System.Drawing.Image)
        Me.btnAddNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddNew.Image = WinResourceFile.ss_sub_grn_add
        Me.btnAddNew.Location = New System.Drawing.Point(887, 152)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(42, 34)
        Me.btnAddNew.TabIndex = 5
        Me.btnAddNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAddNew, "Add Product")
        Me.btnAddNew.Visible = False
        '
        'btnEditPrice
        '
        Me.btnEditPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditPrice.BackgroundImage = CType(resources.GetObject("btnEditPrice.BackgroundImage"), System.Drawing.Image)
        Me.btnEditPrice.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEditPrice.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEditPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditPrice.Image = WinResourceFile.ss_sub_price_change
        Me.btnEditPrice.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEditPrice.Location = New System.Drawing.Point(887, 113)
        Me.btnEditPrice.Name = "btnEditPrice"
        Me.btnEditPrice.Size = New System.Drawing.Size(42, 34)
        Me.btnEditPrice.TabIndex = 4
        Me.btnEditPrice.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnEditPrice, "Edit Price")
        '
        'btnDecreaseQty
        '
        Me.btnDecreaseQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDecreaseQty.BackgroundImage = CType(resources.GetObject("btnDecreaseQty.BackgroundImage"), System.Drawing.Image)
        Me.btnDecreaseQty.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDecreaseQty.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDecreaseQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDecreaseQty.Image = WinResourceFile.ss_sub_minus
        Me.btnDecreaseQty.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDecreaseQty.Location = New System.Drawing.Point(887, 74)
        Me.btnDecreaseQty.Name = "btnDecreaseQty"
        Me.btnDecreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnDecreaseQty.TabIndex = 3
        Me.btnDecreaseQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnDecreaseQty, "Decrease Quantity")
        '
        'btnIncreaseQty
        '
        Me.btnIncreaseQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIncreaseQty.BackgroundImage = CType(resources.GetObject("btnIncreaseQty.BackgroundImage"), System.Drawing.Image)
        Me.btnIncreaseQty.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnIncreaseQty.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnIncreaseQty.Image = WinResourceFile.ss_sub_add
        Me.btnIncreaseQty.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnIncreaseQty.Location = New System.Drawing.Point(887, 35)
        Me.btnIncreaseQty.Name = "btnIncreaseQty"
        Me.btnIncreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnIncreaseQty.TabIndex = 2
        Me.btnIncreaseQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnIncreaseQty, "Increase Quantity")
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Product Code"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Supplier Product Code"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Product Category"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Received Quantity"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Rejected Quantity"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Disregarded Quantity"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Product Price"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Ordered Quantity"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Total Outstanding"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "Total Received"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "Total Rejected"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "Total Disregarded"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        '
        'pnlProducts
        '
        Me.pnlProducts.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlProducts.Controls.Add(Me.pnlShowCost)
        Me.pnlProducts.Controls.Add(Me.lblReceivedProducts)
        Me.pnlProducts.Controls.Add(Me.lblReceivedValue)
        Me.pnlProducts.Controls.Add(Me.Label45)
        Me.pnlProducts.Controls.Add(Me.Label12)
        Me.pnlProducts.Controls.Add(Me.btnAdvancedOptions)
        Me.pnlProducts.Controls.Add(Me.txtScanItem)
        Me.pnlProducts.Controls.Add(Me.Label7)
        Me.pnlProducts.Controls.Add(Me.btnReceiveProducts)
        Me.pnlProducts.Controls.Add(Me.btnAddNew)
        Me.pnlProducts.Controls.Add(Me.btnEditPrice)
        Me.pnlProducts.Controls.Add(Me.btnDecreaseQty)
        Me.pnlProducts.Controls.Add(Me.btnIncreaseQty)
        Me.pnlProducts.Controls.Add(Me.chkAllProducts)
        Me.pnlProducts.Controls.Add(Me.dgvDetails)
        Me.pnlProducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProducts.Location = New System.Drawing.Point(10, 514)
        Me.pnlProducts.Name = "pnlProducts"
        Me.pnlProducts.Size = New System.Drawing.Size(929, 122)
        Me.pnlProducts.TabIndex = 5
        '
        'pnlShowCost
        '
        Me.pnlShowCost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlShowCost.Location = New System.Drawing.Point(677, 96)
        Me.pnlShowCost.Name = "pnlShowCost"
        Me.pnlShowCost.Size = New System.Drawing.Size(206, 21)
        Me.pnlShowCost.TabIndex = 303
        '
        'lblReceivedProducts
        '
        Me.lblReceivedProducts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReceivedProducts.AutoSize = True
        Me.lblReceivedProducts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceivedProducts.Location = New System.Drawing.Point(794, 79)
        Me.lblReceivedProducts.MinimumSize = New System.Drawing.Size(90, 13)
        Me.lblReceivedProducts.Name = "lblReceivedProducts"
        Me.lblReceivedProducts.Size = New System.Drawing.Size(90, 13)
        Me.lblReceivedProducts.TabIndex = 302
        Me.lblReceivedProducts.Text = "<None received>"
        Me.lblReceivedProducts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblReceivedValue
        '
        Me.lblReceivedValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReceivedValue.AutoSize = True
        Me.lblReceivedValue.Font = My.MySettings.Default.LabelTotalFont
        Me.lblReceivedValue.ForeColor = My.MySettings.Default.LabelTotalForeColor
        Me.lblReceivedValue.Location = New System.Drawing.Point(797, 97)
        Me.lblReceivedValue.MinimumSize = New System.Drawing.Size(90, 17)
        Me.lblReceivedValue.Name = "lblReceivedValue"
        Me.lblReceivedValue.Size = New System.Drawing.Size(90, 19)
        Me.lblReceivedValue.TabIndex = 301
        Me.lblReceivedValue.Text = "£0.00"
        Me.lblReceivedValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(693, 79)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(101, 13)
        Me.Label45.TabIndex = 300
        Me.Label45.Text = "Received Products:"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(693, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(86, 13)
        Me.Label12.TabIndex = 299
        Me.Label12.Text = "Received Value:"
        '
        'btnAdvancedOptions
        '
        Me.btnAdvancedOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdvancedOptions.BackgroundImage = CType(resources.GetObject("btnAdvancedOptions.BackgroundImage"), System.Drawing.Image)
        Me.btnAdvancedOptions.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAdvancedOptions.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAdvancedOptions.Image = WinResourceFile.ss_sub_advance
        Me.btnAdvancedOptions.Location = New System.Drawing.Point(255, 79)
        Me.btnAdvancedOptions.Name = "btnAdvancedOptions"
        Me.btnAdvancedOptions.Size = New System.Drawing.Size(90, 38)
        Me.btnAdvancedOptions.TabIndex = 7
        Me.btnAdvancedOptions.Text = "Advanced Options"
        Me.btnAdvancedOptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdvancedOptions.UseVisualStyleBackColor = True
        '
        'txtScanItem
        '
        Me.txtScanItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtScanItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanItem.Location = New System.Drawing.Point(2, 96)
        Me.txtScanItem.MaxLength = 50
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Size = New System.Drawing.Size(154, 21)
        Me.txtScanItem.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 78)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 13)
        Me.Label7.TabIndex = 298
        Me.Label7.Text = "Scan Product Barcode"
        '
        'btnReceiveProducts
        '
        Me.btnReceiveProducts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReceiveProducts.BackgroundImage = CType(resources.GetObject("btnReceiveProducts.BackgroundImage"), System.Drawing.Image)
        Me.btnReceiveProducts.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReceiveProducts.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReceiveProducts.Image = WinResourceFile.ss_sub_receive_product
        Me.btnReceiveProducts.Location = New System.Drawing.Point(161, 79)
        Me.btnReceiveProducts.Name = "btnReceiveProducts"
        Me.btnReceiveProducts.Size = New System.Drawing.Size(90, 38)
        Me.btnReceiveProducts.TabIndex = 6
        Me.btnReceiveProducts.Text = "Receive Products"
        Me.btnReceiveProducts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReceiveProducts.UseVisualStyleBackColor = True
        '
        'chkAllProducts
        '
        Me.chkAllProducts.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkAllProducts.Location = New System.Drawing.Point(2, -1)
        Me.chkAllProducts.Name = "chkAllProducts"
        Me.chkAllProducts.Size = New System.Drawing.Size(213, 23)
        Me.chkAllProducts.TabIndex = 0
        Me.chkAllProducts.Text = "Display received products "
        Me.chkAllProducts.UseVisualStyleBackColor = False
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToResizeRows = False
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.bNotInPO, Me.ProductCode, Me.SupplierProductCode, Me.ProductName, Me.ProductCategory, Me.QTYReceived, Me.QtyRejected, Me.QtyDisregarded, Me.ProductPrice, Me.Total, Me.OrderQuantity, Me.QtyOutstanding, Me.TotalReceived, Me.TotalRejected, Me.TotalDisregarded})
        Me.dgvDetails.Location = New System.Drawing.Point(2, 37)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.RowHeadersWidth = 22
        Me.dgvDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDetails.Size = New System.Drawing.Size(879, 26)
        Me.dgvDetails.StandardTab = True
        Me.dgvDetails.TabIndex = 1
        '
        'bNotInPO
        '
        Me.bNotInPO.HeaderText = "bNotInPO"
        Me.bNotInPO.Name = "bNotInPO"
        Me.bNotInPO.Visible = False
        '
        'ProductCode
        '
        Me.ProductCode.HeaderText = "Product Code"
        Me.ProductCode.Name = "ProductCode"
        '
        'SupplierProductCode
        '
        Me.SupplierProductCode.HeaderText = "Supplier Product Code"
        Me.SupplierProductCode.Name = "SupplierProductCode"
        '
        'ProductName
        '
        Me.ProductName.HeaderText = "Description"
        Me.ProductName.Name = "ProductName"
        '
        'ProductCategory
        '
        Me.ProductCategory.HeaderText = "Product Category"
        Me.ProductCategory.Name = "ProductCategory"
        '
        'QTYReceived
        '
        Me.QTYReceived.HeaderText = "Received Quantity"
        Me.QTYReceived.Name = "QTYReceived"
        '
        'QtyRejected
        '
        Me.QtyRejected.HeaderText = "Rejected Quantity"
        Me.QtyRejected.Name = "QtyRejected"
        '
        'QtyDisregarded
        '
        Me.QtyDisregarded.HeaderText = "Disregarded Quantity"
        Me.QtyDisregarded.Name = "QtyDisregarded"
        '
        'ProductPrice
        '
        Me.ProductPrice.HeaderText = "Product Price"
        Me.ProductPrice.Name = "ProductPrice"
        '
        'Total
        '
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        '
        'OrderQuantity
        '
        Me.OrderQuantity.HeaderText = "Ordered Quantity"
        Me.OrderQuantity.Name = "OrderQuantity"
        '
        'QtyOutstanding
        '
        Me.QtyOutstanding.HeaderText = "Total Outstanding"
        Me.QtyOutstanding.Name = "QtyOutstanding"
        '
        'TotalReceived
        '
        Me.TotalReceived.HeaderText = "Total Received"
        Me.TotalReceived.Name = "TotalReceived"
        '
        'TotalRejected
        '
        Me.TotalRejected.HeaderText = "Total Rejected"
        Me.TotalRejected.Name = "TotalRejected"
        '
        'TotalDisregarded
        '
        Me.TotalDisregarded.HeaderText = "Total Disregarded"
        Me.TotalDisregarded.Name = "TotalDisregarded"
        '
        'pnlAdvance
        '
        Me.pnlAdvance.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlAdvance.Controls.Add(Me.txtDespatchStatus)
        Me.pnlAdvance.Controls.Add(Me.Label21)
        Me.pnlAdvance.Controls.Add(Me.txtDespatchNoteNo)
        Me.pnlAdvance.Controls.Add(Me.Label13)
        Me.pnlAdvance.Controls.Add(Me.lblDespatchedDate)
        Me.pnlAdvance.Controls.Add(Me.lblDespatchRef)
        Me.pnlAdvance.Controls.Add(Me.Label6)
        Me.pnlAdvance.Controls.Add(Me.lblExpectedDate)
        Me.pnlAdvance.Controls.Add(Me.lblEmployee)
        Me.pnlAdvance.Controls.Add(Me.Label10)
        Me.pnlAdvance.Controls.Add(Me.txtInvoiceNo)
        Me.pnlAdvance.Controls.Add(Me.lblCourierTrackingNos)
        Me.pnlAdvance.Controls.Add(Me.txtCourier)
        Me.pnlAdvance.Controls.Add(Me.Label17)
        Me.pnlAdvance.Controls.Add(Me.Label15)
        Me.pnlAdvance.Controls.Add(Me.dtpExpectedDate)
        Me.pnlAdvance.Controls.Add(Me.Label3)
        Me.pnlAdvance.Controls.Add(Me.dtpDespatchedDate)
        Me.pnlAdvance.Controls.Add(Me.Label2)
        Me.pnlAdvance.Controls.Add(Me.Label47)
        Me.pnlAdvance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvance.Location = New System.Drawing.Point(10, 412)
        Me.pnlAdvance.Name = "pnlAdvance"
        Me.pnlAdvance.Size = New System.Drawing.Size(929, 102)
        Me.pnlAdvance.TabIndex = 4
        Me.pnlAdvance.Visible = False
        '
        'txtDespatchStatus
        '
        Me.txtDespatchStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDespatchStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDespatchStatus.Location = New System.Drawing.Point(119, 81)
        Me.txtDespatchStatus.Name = "txtDespatchStatus"
        Me.txtDespatchStatus.Size = New System.Drawing.Size(200, 21)
        Me.txtDespatchStatus.TabIndex = 306
        Me.txtDespatchStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(-2, 85)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(89, 13)
        Me.Label21.TabIndex = 305
        Me.Label21.Text = "Despatch Status:"
        '
        'txtDespatchNoteNo
        '
        Me.txtDespatchNoteNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtDespatchNoteNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDespatchNoteNo.Location = New System.Drawing.Point(119, 79)
        Me.txtDespatchNoteNo.MaxLength = 50
        Me.txtDespatchNoteNo.Name = "txtDespatchNoteNo"
        Me.txtDespatchNoteNo.Size = New System.Drawing.Size(211, 20)
        Me.txtDespatchNoteNo.TabIndex = 0
        Me.txtDespatchNoteNo.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(0, 83)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(99, 13)
        Me.Label13.TabIndex = 304
        Me.Label13.Text = "Despatch Note No:"
        Me.Label13.Visible = False
        '
        'lblDespatchedDate
        '
        Me.lblDespatchedDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatchedDate.Location = New System.Drawing.Point(119, 53)
        Me.lblDespatchedDate.Name = "lblDespatchedDate"
        Me.lblDespatchedDate.Size = New System.Drawing.Size(200, 21)
        Me.lblDespatchedDate.TabIndex = 302
        Me.lblDespatchedDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDespatchRef
        '
        Me.lblDespatchRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatchRef.Location = New System.Drawing.Point(119, 27)
        Me.lblDespatchRef.Name = "lblDespatchRef"
        Me.lblDespatchRef.Size = New System.Drawing.Size(200, 21)
        Me.lblDespatchRef.TabIndex = 301
        Me.lblDespatchRef.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 13)
        Me.Label6.TabIndex = 300
        Me.Label6.Text = "Despatch Reference:"
        '
        'lblExpectedDate
        '
        Me.lblExpectedDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpectedDate.Location = New System.Drawing.Point(725, 2)
        Me.lblExpectedDate.Name = "lblExpectedDate"
        Me.lblExpectedDate.Size = New System.Drawing.Size(40, 21)
        Me.lblExpectedDate.TabIndex = 298
        Me.lblExpectedDate.Visible = False
        '
        'lblEmployee
        '
        Me.lblEmployee.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmployee.Location = New System.Drawing.Point(119, 1)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(200, 21)
        Me.lblEmployee.TabIndex = 297
        Me.lblEmployee.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(0, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 13)
        Me.Label10.TabIndex = 296
        Me.Label10.Text = "Employee:"
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtInvoiceNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvoiceNo.Location = New System.Drawing.Point(714, 1)
        Me.txtInvoiceNo.MaxLength = 50
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.Size = New System.Drawing.Size(211, 20)
        Me.txtInvoiceNo.TabIndex = 1
        '
        'lblCourierTrackingNos
        '
        Me.lblCourierTrackingNos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCourierTrackingNos.BackColor = System.Drawing.SystemColors.Window
        Me.lblCourierTrackingNos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCourierTrackingNos.Location = New System.Drawing.Point(716, 51)
        Me.lblCourierTrackingNos.MaxLength = 500
        Me.lblCourierTrackingNos.Name = "lblCourierTrackingNos"
        Me.lblCourierTrackingNos.Size = New System.Drawing.Size(211, 20)
        Me.lblCourierTrackingNos.TabIndex = 3
        '
        'txtCourier
        '
        Me.txtCourier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCourier.BackColor = System.Drawing.SystemColors.Window
        Me.txtCourier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCourier.Location = New System.Drawing.Point(716, 26)
        Me.txtCourier.MaxLength = 100
        Me.txtCourier.Name = "txtCourier"
        Me.txtCourier.Size = New System.Drawing.Size(211, 20)
        Me.txtCourier.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(580, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 13)
        Me.Label17.TabIndex = 291
        Me.Label17.Text = "Invoice No:"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(582, 30)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(43, 13)
        Me.Label15.TabIndex = 290
        Me.Label15.Text = "Courier:"
        '
        'dtpExpectedDate
        '
        Me.dtpExpectedDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpExpectedDate.Checked = False
        Me.dtpExpectedDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpExpectedDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpectedDate.Location = New System.Drawing.Point(715, 0)
        Me.dtpExpectedDate.Name = "dtpExpectedDate"
        Me.dtpExpectedDate.ShowCheckBox = True
        Me.dtpExpectedDate.Size = New System.Drawing.Size(124, 21)
        Me.dtpExpectedDate.TabIndex = 3
        Me.dtpExpectedDate.Visible = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(579, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 13)
        Me.Label3.TabIndex = 286
        Me.Label3.Text = "Expected Date:"
        Me.Label3.Visible = False
        '
        'dtpDespatchedDate
        '
        Me.dtpDespatchedDate.Checked = False
        Me.dtpDespatchedDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDespatchedDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDespatchedDate.Location = New System.Drawing.Point(119, 54)
        Me.dtpDespatchedDate.Name = "dtpDespatchedDate"
        Me.dtpDespatchedDate.ShowCheckBox = True
        Me.dtpDespatchedDate.Size = New System.Drawing.Size(124, 21)
        Me.dtpDespatchedDate.TabIndex = 0
        Me.dtpDespatchedDate.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 13)
        Me.Label2.TabIndex = 284
        Me.Label2.Text = "Despatched Date:"
        '
        'Label47
        '
        Me.Label47.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(582, 55)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(128, 13)
        Me.Label47.TabIndex = 295
        Me.Label47.Text = "Courier Tracking Number:"
        '
        'Panel6
        '
        Me.Panel6.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel6.Controls.Add(Me.lblProductPriceAverageCost)
        Me.Panel6.Controls.Add(Me.btnSave)
        Me.Panel6.Controls.Add(Me.GroupBox3)
        Me.Panel6.Controls.Add(Me.btnCancel)
        Me.Panel6.Controls.Add(Me.btnStatusFinalise)
        Me.Panel6.Controls.Add(Me.btnClose)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(10, 636)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(929, 56)
        Me.Panel6.TabIndex = 6
        '
        'lblProductPriceAverageCost
        '
        Me.lblProductPriceAverageCost.AutoSize = True
        Me.lblProductPriceAverageCost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductPriceAverageCost.Location = New System.Drawing.Point(-1, 29)
        Me.lblProductPriceAverageCost.Name = "lblProductPriceAverageCost"
        Me.lblProductPriceAverageCost.Size = New System.Drawing.Size(332, 13)
        Me.lblProductPriceAverageCost.TabIndex = 238
        Me.lblProductPriceAverageCost.Text = "Product price is the average of the cost of selected items "
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(649, 16)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 237
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(929, 1)
        Me.GroupBox3.TabIndex = 236
        Me.GroupBox3.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.undo_24x24
        Me.btnCancel.Location = New System.Drawing.Point(744, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnStatusFinalise
        '
        Me.btnStatusFinalise.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStatusFinalise.BackgroundImage = CType(resources.GetObject("btnStatusFinalise.BackgroundImage"), System.Drawing.Image)
        Me.btnStatusFinalise.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnStatusFinalise.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnStatusFinalise.Image = WinResourceFile.ss_sub_complete
        Me.btnStatusFinalise.Location = New System.Drawing.Point(554, 16)
        Me.btnStatusFinalise.Name = "btnStatusFinalise"
        Me.btnStatusFinalise.Size = New System.Drawing.Size(90, 38)
        Me.btnStatusFinalise.TabIndex = 0
        Me.btnStatusFinalise.Text = "Complete && Save"
        Me.btnStatusFinalise.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnStatusFinalise.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.exit_24x24
        Me.btnClose.Location = New System.Drawing.Point(839, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlInvoice
        '
        Me.pnlInvoice.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlInvoice.Controls.Add(Me.txtInvoiceNote)
        Me.pnlInvoice.Controls.Add(Me.Label46)
        Me.pnlInvoice.Controls.Add(Me.btnEditCost)
        Me.pnlInvoice.Controls.Add(Me.btnPay)
        Me.pnlInvoice.Controls.Add(Me.txtPaidAmount)
        Me.pnlInvoice.Controls.Add(Me.Label24)
        Me.pnlInvoice.Controls.Add(Me.txtTotalAmount)
        Me.pnlInvoice.Controls.Add(Me.Label23)
        Me.pnlInvoice.Controls.Add(Me.Label16)
        Me.pnlInvoice.Controls.Add(Me.txtDeliveryCharge)
        Me.pnlInvoice.Controls.Add(Me.dtpInvoiceDate)
        Me.pnlInvoice.Controls.Add(Me.Label11)
        Me.pnlInvoice.Controls.Add(Me.txtInvoiceRef)
        Me.pnlInvoice.Controls.Add(Me.Label5)
        Me.pnlInvoice.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInvoice.Location = New System.Drawing.Point(10, 294)
        Me.pnlInvoice.Name = "pnlInvoice"
        Me.pnlInvoice.Size = New System.Drawing.Size(929, 118)
        Me.pnlInvoice.TabIndex = 3
        Me.pnlInvoice.Visible = False
        '
        'txtInvoiceNote
        '
        Me.txtInvoiceNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInvoiceNote.Location = New System.Drawing.Point(117, 84)
        Me.txtInvoiceNote.Multiline = True
        Me.txtInvoiceNote.Name = "txtInvoiceNote"
        Me.txtInvoiceNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInvoiceNote.Size = New System.Drawing.Size(809, 26)
        Me.txtInvoiceNote.TabIndex = 3
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(0, 88)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(34, 13)
        Me.Label46.TabIndex = 241
        Me.Label46.Text = "Note:"
        '
        'btnEditCost
        '
        Me.btnEditCost.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnEditCost.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEditCost.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEditCost.Location = New System.Drawing.Point(201, 270)
        Me.btnEditCost.Name = "btnEditCost"
        Me.btnEditCost.Size = New System.Drawing.Size(74, 38)
        Me.btnEditCost.TabIndex = 240
        Me.btnEditCost.Text = "Edit Cost"
        Me.btnEditCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEditCost.UseVisualStyleBackColor = True
        '
        'btnPay
        '
        Me.btnPay.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPay.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPay.Location = New System.Drawing.Point(281, 270)
        Me.btnPay.Name = "btnPay"
        Me.btnPay.Size = New System.Drawing.Size(58, 38)
        Me.btnPay.TabIndex = 239
        Me.btnPay.Text = "Pay"
        Me.btnPay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPay.UseVisualStyleBackColor = True
        '
        'txtPaidAmount
        '
        Me.txtPaidAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPaidAmount.Location = New System.Drawing.Point(715, 29)
        Me.txtPaidAmount.Name = "txtPaidAmount"
        Me.txtPaidAmount.Size = New System.Drawing.Size(124, 21)
        Me.txtPaidAmount.TabIndex = 5
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(634, 33)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(71, 13)
        Me.Label24.TabIndex = 237
        Me.Label24.Text = "Paid Amount:"
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalAmount.BackColor = System.Drawing.SystemColors.Window
        Me.txtTotalAmount.Enabled = False
        Me.txtTotalAmount.Location = New System.Drawing.Point(715, 3)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.ReadOnly = True
        Me.txtTotalAmount.Size = New System.Drawing.Size(124, 21)
        Me.txtTotalAmount.TabIndex = 4
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(630, 7)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(75, 13)
        Me.Label23.TabIndex = 235
        Me.Label23.Text = "Total Amount:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(0, 62)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 13)
        Me.Label16.TabIndex = 234
        Me.Label16.Text = "Delivery Charge:"
        '
        'txtDeliveryCharge
        '
        Me.txtDeliveryCharge.Location = New System.Drawing.Point(117, 58)
        Me.txtDeliveryCharge.Name = "txtDeliveryCharge"
        Me.txtDeliveryCharge.Size = New System.Drawing.Size(217, 21)
        Me.txtDeliveryCharge.TabIndex = 2
        '
        'dtpInvoiceDate
        '
        Me.dtpInvoiceDate.Checked = False
        Me.dtpInvoiceDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpInvoiceDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInvoiceDate.Location = New System.Drawing.Point(117, 29)
        Me.dtpInvoiceDate.Name = "dtpInvoiceDate"
        Me.dtpInvoiceDate.ShowCheckBox = True
        Me.dtpInvoiceDate.Size = New System.Drawing.Size(124, 21)
        Me.dtpInvoiceDate.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(0, 33)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 13)
        Me.Label11.TabIndex = 231
        Me.Label11.Text = "Invoice Date:"
        '
        'txtInvoiceRef
        '
        Me.txtInvoiceRef.Location = New System.Drawing.Point(117, 3)
        Me.txtInvoiceRef.Name = "txtInvoiceRef"
        Me.txtInvoiceRef.Size = New System.Drawing.Size(217, 21)
        Me.txtInvoiceRef.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(0, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 13)
        Me.Label5.TabIndex = 229
        Me.Label5.Text = "Supplier Invoice Ref:"
        '
        'pnlPONotes
        '
        Me.pnlPONotes.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlPONotes.Controls.Add(Me.Label20)
        Me.pnlPONotes.Controls.Add(Me.txtGRNNote)
        Me.pnlPONotes.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPONotes.Location = New System.Drawing.Point(10, 230)
        Me.pnlPONotes.Name = "pnlPONotes"
        Me.pnlPONotes.Size = New System.Drawing.Size(929, 64)
        Me.pnlPONotes.TabIndex = 2
        Me.pnlPONotes.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(0, 13)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(38, 13)
        Me.Label20.TabIndex = 210
        Me.Label20.Text = "Notes:"
        '
        'txtGRNNote
        '
        Me.txtGRNNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGRNNote.BackColor = System.Drawing.SystemColors.Window
        Me.txtGRNNote.Location = New System.Drawing.Point(48, 10)
        Me.txtGRNNote.MaxLength = 200
        Me.txtGRNNote.Multiline = True
        Me.txtGRNNote.Name = "txtGRNNote"
        Me.txtGRNNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtGRNNote.Size = New System.Drawing.Size(878, 44)
        Me.txtGRNNote.TabIndex = 0
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlMain.Controls.Add(Me.lblPONote)
        Me.pnlMain.Controls.Add(Me.lblGRNStatus)
        Me.pnlMain.Controls.Add(Me.lblOrderStatus)
        Me.pnlMain.Controls.Add(Me.lblPO)
        Me.pnlMain.Controls.Add(Me.lblDespatchedSite)
        Me.pnlMain.Controls.Add(Me.lblReceivedAt)
        Me.pnlMain.Controls.Add(Me.lblReference)
        Me.pnlMain.Controls.Add(Me.Label48)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.dtpReceived)
        Me.pnlMain.Controls.Add(Me.lblOrder)
        Me.pnlMain.Controls.Add(Me.Label44)
        Me.pnlMain.Controls.Add(Me.Label9)
        Me.pnlMain.Controls.Add(Me.txtDeliveryRef)
        Me.pnlMain.Controls.Add(Me.Label4)
        Me.pnlMain.Controls.Add(Me.Label8)
        Me.pnlMain.Controls.Add(Me.Label14)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Location = New System.Drawing.Point(10, 91)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(929, 139)
        Me.pnlMain.TabIndex = 1
        '
        'lblPONote
        '
        Me.lblPONote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPONote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPONote.Location = New System.Drawing.Point(670, 61)
        Me.lblPONote.Name = "lblPONote"
        Me.lblPONote.Size = New System.Drawing.Size(200, 21)
        Me.lblPONote.TabIndex = 294
        Me.lblPONote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGRNStatus
        '
        Me.lblGRNStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGRNStatus.Font = My.MySettings.Default.LabelCompleteFont
        Me.lblGRNStatus.ForeColor = My.MySettings.Default.LabelCompleteForeColor
        Me.lblGRNStatus.Location = New System.Drawing.Point(688, 111)
        Me.lblGRNStatus.Name = "lblGRNStatus"
        Me.lblGRNStatus.Size = New System.Drawing.Size(239, 25)
        Me.lblGRNStatus.TabIndex = 282
        Me.lblGRNStatus.Text = "Incomplete GRN"
        Me.lblGRNStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOrderStatus
        '
        Me.lblOrderStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOrderStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderStatus.Location = New System.Drawing.Point(670, 35)
        Me.lblOrderStatus.Name = "lblOrderStatus"
        Me.lblOrderStatus.Size = New System.Drawing.Size(200, 21)
        Me.lblOrderStatus.TabIndex = 293
        Me.lblOrderStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPO
        '
        Me.lblPO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPO.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPO.Location = New System.Drawing.Point(670, 9)
        Me.lblPO.Name = "lblPO"
        Me.lblPO.Size = New System.Drawing.Size(200, 21)
        Me.lblPO.TabIndex = 292
        Me.lblPO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDespatchedSite
        '
        Me.lblDespatchedSite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatchedSite.Location = New System.Drawing.Point(99, 87)
        Me.lblDespatchedSite.Name = "lblDespatchedSite"
        Me.lblDespatchedSite.Size = New System.Drawing.Size(200, 21)
        Me.lblDespatchedSite.TabIndex = 291
        Me.lblDespatchedSite.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblReceivedAt
        '
        Me.lblReceivedAt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceivedAt.Location = New System.Drawing.Point(99, 61)
        Me.lblReceivedAt.Name = "lblReceivedAt"
        Me.lblReceivedAt.Size = New System.Drawing.Size(200, 21)
        Me.lblReceivedAt.TabIndex = 290
        Me.lblReceivedAt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblReference
        '
        Me.lblReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference.Location = New System.Drawing.Point(99, 9)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(200, 21)
        Me.lblReference.TabIndex = 289
        Me.lblReference.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label48
        '
        Me.Label48.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(549, 65)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(111, 13)
        Me.Label48.TabIndex = 284
        Me.Label48.Text = "Stock Transfer Notes:"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(549, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 191
        Me.Label1.Text = "Order Status:"
        '
        'dtpReceived
        '
        Me.dtpReceived.Checked = False
        Me.dtpReceived.CustomFormat = "dd/MMM/yyyy"
        Me.dtpReceived.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpReceived.Location = New System.Drawing.Point(99, 35)
        Me.dtpReceived.Name = "dtpReceived"
        Me.dtpReceived.Size = New System.Drawing.Size(124, 21)
        Me.dtpReceived.TabIndex = 0
        '
        'lblOrder
        '
        Me.lblOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOrder.AutoSize = True
        Me.lblOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrder.Location = New System.Drawing.Point(549, 13)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(80, 13)
        Me.lblOrder.TabIndex = 189
        Me.lblOrder.Text = "Stock Transfer:"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(0, 39)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(82, 13)
        Me.Label44.TabIndex = 276
        Me.Label44.Text = "Received Date:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(0, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 209
        Me.Label9.Text = "GRN Ref.:"
        '
        'txtDeliveryRef
        '
        Me.txtDeliveryRef.BackColor = System.Drawing.SystemColors.Window
        Me.txtDeliveryRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeliveryRef.Location = New System.Drawing.Point(99, 113)
        Me.txtDeliveryRef.MaxLength = 50
        Me.txtDeliveryRef.Name = "txtDeliveryRef"
        Me.txtDeliveryRef.Size = New System.Drawing.Size(211, 20)
        Me.txtDeliveryRef.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 288
        Me.Label4.Text = "Delivery Ref.:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(0, 91)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 13)
        Me.Label8.TabIndex = 208
        Me.Label8.Text = "Despatched Site:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(0, 65)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(69, 13)
        Me.Label14.TabIndex = 267
        Me.Label14.Text = "Received At:"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlTop.Controls.Add(Me.ToolStripContainer1)
        Me.pnlTop.Controls.Add(Me.llblExistingGRN)
        Me.pnlTop.Controls.Add(Me.btnHistory)
        Me.pnlTop.Controls.Add(Me.btnNavNext)
        Me.pnlTop.Controls.Add(Me.btnNavPrevious)
        Me.pnlTop.Controls.Add(Me.btnNew)
        Me.pnlTop.Controls.Add(Me.GroupBox2)
        Me.pnlTop.Controls.Add(Me.btnOpen)
        Me.pnlTop.Controls.Add(Me.btnPrint)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(10, 10)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(929, 81)
        Me.pnlTop.TabIndex = 0
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.tsNew)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(93, 38)
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(93, 38)
        Me.ToolStripContainer1.TabIndex = 239
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'tsNew
        '
        Me.tsNew.AutoSize = False
        Me.tsNew.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.tsNew.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsNew.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsNew.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssbNew})
        Me.tsNew.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsNew.Location = New System.Drawing.Point(0, 0)
        Me.tsNew.Name = "tsNew"
        Me.tsNew.Padding = New System.Windows.Forms.Padding(0)
        Me.tsNew.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tsNew.Size = New System.Drawing.Size(91, 36)
        Me.tsNew.Stretch = True
        Me.tsNew.TabIndex = 0
        '
        'tssbNew
        '
        Me.tssbNew.AutoSize = False
        Me.tssbNew.BackgroundImage = CType(resources.GetObject("tssbNew.BackgroundImage"), System.Drawing.Image)
        Me.tssbNew.DropDownButtonWidth = 10
        Me.tssbNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiWithPO, Me.tsmiWithoutPO})
        Me.tssbNew.Image = WinResourceFile.ss_sub_new
        Me.tssbNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tssbNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tssbNew.Name = "tssbNew"
        Me.tssbNew.Size = New System.Drawing.Size(90, 38)
        Me.tssbNew.Text = "New"
        '
        'tsmiWithPO
        '
        Me.tsmiWithPO.BackColor = System.Drawing.Color.Transparent
        Me.tsmiWithPO.Name = "tsmiWithPO"
        Me.tsmiWithPO.Size = New System.Drawing.Size(201, 22)
        Me.tsmiWithPO.Text = "With Purchase Order"
        '
        'tsmiWithoutPO
        '
        Me.tsmiWithoutPO.BackColor = System.Drawing.Color.Transparent
        Me.tsmiWithoutPO.Name = "tsmiWithoutPO"
        Me.tsmiWithoutPO.Size = New System.Drawing.Size(201, 22)
        Me.tsmiWithoutPO.Text = "Without Purchase Order"
        '
        'llblExistingGRN
        '
        Me.llblExistingGRN.AutoSize = True
        Me.llblExistingGRN.Location = New System.Drawing.Point(392, 61)
        Me.llblExistingGRN.Name = "llblExistingGRN"
        Me.llblExistingGRN.Size = New System.Drawing.Size(94, 13)
        Me.llblExistingGRN.TabIndex = 7
        Me.llblExistingGRN.TabStop = True
        Me.llblExistingGRN.Text = "Existing GRNs for:"
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHistory.BackgroundImage = CType(resources.GetObject("btnHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnHistory.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnHistory.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnHistory.Image = WinResourceFile.ss_sub_history
        Me.btnHistory.Location = New System.Drawing.Point(744, 0)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(90, 38)
        Me.btnHistory.TabIndex = 2
        Me.btnHistory.Text = "History"
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHistory.UseVisualStyleBackColor = True
        '
        'btnNavNext
        '
        Me.btnNavNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavNext.AutoSize = True
        Me.btnNavNext.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNavNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNavNext.BackgroundImage = CType(resources.GetObject("btnNavNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNavNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavNext.Location = New System.Drawing.Point(896, 51)
        Me.btnNavNext.Name = "btnNavNext"
        Me.btnNavNext.Size = New System.Drawing.Size(33, 23)
        Me.btnNavNext.TabIndex = 6
        Me.btnNavNext.Text = ">>"
        Me.btnNavNext.UseVisualStyleBackColor = False
        '
        'btnNavPrevious
        '
        Me.btnNavPrevious.AutoSize = True
        Me.btnNavPrevious.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNavPrevious.BackColor = System.Drawing.Color.Transparent
        Me.btnNavPrevious.BackgroundImage = CType(resources.GetObject("btnNavPrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnNavPrevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavPrevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavPrevious.Location = New System.Drawing.Point(0, 51)
        Me.btnNavPrevious.Name = "btnNavPrevious"
        Me.btnNavPrevious.Size = New System.Drawing.Size(33, 23)
        Me.btnNavPrevious.TabIndex = 4
        Me.btnNavPrevious.Text = "<<"
        Me.btnNavPrevious.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.add_24x24_
        Me.btnNew.Location = New System.Drawing.Point(0, 0)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNew.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(0, 45)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(929, 1)
        Me.GroupBox2.TabIndex = 238
        Me.GroupBox2.TabStop = False
        '
        'btnOpen
        '
        Me.btnOpen.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnOpen.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOpen.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOpen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpen.Image = WinResourceFile.ss_sub_open
        Me.btnOpen.Location = New System.Drawing.Point(98, 0)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrint.Image = WinResourceFile.ss_sub_preview
        Me.btnPrint.Location = New System.Drawing.Point(839, 0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 38)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.Text = "Preview"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(65, 115)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(0, 0)
        Me.FlowLayoutPanel2.TabIndex = 248
        '
        'frmGRNInternal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(949, 702)
        Me.Controls.Add(Me.pnlProducts)
        Me.Controls.Add(Me.pnlAdvance)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.pnlInvoice)
        Me.Controls.Add(Me.pnlPONotes)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimumSize = New System.Drawing.Size(955, 688)
        Me.Name = "frmGRNInternal"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "goods receive note"
        Me.pnlProducts.ResumeLayout(False)
        Me.pnlProducts.PerformLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAdvance.ResumeLayout(False)
        Me.pnlAdvance.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.pnlInvoice.ResumeLayout(False)
        Me.pnlInvoice.PerformLayout()
        Me.pnlPONotes.ResumeLayout(False)
        Me.pnlPONotes.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.tsNew.ResumeLayout(False)
        Me.tsNew.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
