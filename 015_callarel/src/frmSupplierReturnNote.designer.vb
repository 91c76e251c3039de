Partial Class frmSupplierReturnNote
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupplierReturnNote))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlFooterMain = New System.Windows.Forms.Panel()
        Me.pnlShowCost = New System.Windows.Forms.Panel()
        Me.txtDeliveryCost = New callarel.CurrencyTextBox()
        Me.lblTotalValue = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtGrandTotal = New callarel.CurrencyTextBox()
        Me.btnSelectItems = New System.Windows.Forms.Button()
        Me.txtScanItem = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnDispatch = New System.Windows.Forms.Button()
        Me.btnStatusFinalise = New System.Windows.Forms.Button()
        Me.btnStatusResponded = New System.Windows.Forms.Button()
        Me.btnSendForAuthorised = New System.Windows.Forms.Button()
        Me.btnStatusCancel = New System.Windows.Forms.Button()
        Me.pnlActions = New System.Windows.Forms.Panel()
        Me.btnComplete = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnHistory = New System.Windows.Forms.Button()
        Me.btnNavNext = New System.Windows.Forms.Button()
        Me.btnNavPrevious = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlHeaderMain = New System.Windows.Forms.Panel()
        Me.lblSRNReference = New System.Windows.Forms.Label()
        Me.lblReturnSite = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.dtpAuthorizedDate = New System.Windows.Forms.DateTimePicker()
        Me.txtAuthorizedBy = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbSupplier = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbSendMethod = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSupAuthorisationCode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dtpOrderDate = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.pnlHeaderDetail = New System.Windows.Forms.Panel()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.txtCourierTrackingNos = New System.Windows.Forms.TextBox()
        Me.txtCourier = New System.Windows.Forms.TextBox()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.Quantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SupplierProductCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ITrackableDetails = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IGoodReceivedDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IStockAge = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ISupplierReturnPolicy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InvoiceNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlStatusDisplay = New System.Windows.Forms.Panel()
        Me.chkSupplierApproval = New System.Windows.Forms.CheckBox()
        Me.chkDespatch = New System.Windows.Forms.CheckBox()
        Me.chkReceivedCreditNote = New System.Windows.Forms.CheckBox()
        Me.chkSendToSupplier = New System.Windows.Forms.CheckBox()
        Me.lblSRNStatus = New System.Windows.Forms.Label()
        Me.btnEditPrice = New System.Windows.Forms.Button()
        Me.btnDecreaseQty = New System.Windows.Forms.Button()
        Me.btnIncreaseQty = New System.Windows.Forms.Button()
        Me.pnlFooterCredit = New System.Windows.Forms.Panel()
        Me.txtTotalAmount = New callarel.CurrencyTextBox()
        Me.txtOutstandingAmount = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCreditedAmount = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlCreditDetails = New System.Windows.Forms.Panel()
        Me.dgvProductDetails = New System.Windows.Forms.DataGridView()
        Me.CRQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CRProductCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CRSupplierProductCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CRProductName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TrackableDetails = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GoodReceivedDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StockAge = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SupplierReturnPolicy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CRInvoiceNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CRProductPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CRTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.pnlFooterMain.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlActions.SuspendLayout()
        Me.pnlHeaderMain.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlHeaderDetail.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStatusDisplay.SuspendLayout()
        Me.pnlFooterCredit.SuspendLayout()
        Me.pnlCreditDetails.SuspendLayout()
        CType(Me.dgvProductDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlFooterMain
        '
        Me.pnlFooterMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFooterMain.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFooterMain.Controls.Add(Me.pnlShowCost)
        Me.pnlFooterMain.Controls.Add(Me.txtDeliveryCost)
        Me.pnlFooterMain.Controls.Add(Me.lblTotalValue)
        Me.pnlFooterMain.Controls.Add(Me.Label17)
        Me.pnlFooterMain.Controls.Add(Me.Label15)
        Me.pnlFooterMain.Controls.Add(Me.txtGrandTotal)
        Me.pnlFooterMain.Controls.Add(Me.btnSelectItems)
        Me.pnlFooterMain.Controls.Add(Me.txtScanItem)
        Me.pnlFooterMain.Controls.Add(Me.GroupBox1)
        Me.pnlFooterMain.Controls.Add(Me.Label26)
        Me.pnlFooterMain.Controls.Add(Me.Label12)
        Me.pnlFooterMain.Location = New System.Drawing.Point(10, 442)
        Me.pnlFooterMain.Name = "pnlFooterMain"
        Me.pnlFooterMain.Size = New System.Drawing.Size(915, 55)
        Me.pnlFooterMain.TabIndex = 248
        '
        'pnlShowCost
        '
        Me.pnlShowCost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlShowCost.Location = New System.Drawing.Point(622, 31)
        Me.pnlShowCost.Name = "pnlShowCost"
        Me.pnlShowCost.Size = New System.Drawing.Size(257, 22)
        Me.pnlShowCost.TabIndex = 304
        '
        'txtDeliveryCost
        '
        Me.txtDeliveryCost.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtDeliveryCost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDeliveryCost.Location = New System.Drawing.Point(773, 7)
        Me.txtDeliveryCost.Name = "txtDeliveryCost"
        Me.txtDeliveryCost.Size = New System.Drawing.Size(95, 21)
        Me.txtDeliveryCost.TabIndex = 297
        Me.txtDeliveryCost.Text = "0.0"
        Me.txtDeliveryCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalValue
        '
        Me.lblTotalValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalValue.Font = My.MySettings.Default.LabelTotalFont
        Me.lblTotalValue.ForeColor = My.MySettings.Default.LabelTotalForeColor
        Me.lblTotalValue.Location = New System.Drawing.Point(714, 31)
        Me.lblTotalValue.MinimumSize = New System.Drawing.Size(160, 17)
        Me.lblTotalValue.Name = "lblTotalValue"
        Me.lblTotalValue.Size = New System.Drawing.Size(160, 19)
        Me.lblTotalValue.TabIndex = 296
        Me.lblTotalValue.Text = "£0.00"
        Me.lblTotalValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(638, 7)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 13)
        Me.Label17.TabIndex = 294
        Me.Label17.Text = "Delivery Cost:"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(738, 31)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(0, 13)
        Me.Label15.TabIndex = 293
        '
        'txtGrandTotal
        '
        Me.txtGrandTotal.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtGrandTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGrandTotal.Location = New System.Drawing.Point(752, 26)
        Me.txtGrandTotal.Name = "txtGrandTotal"
        Me.txtGrandTotal.ReadOnly = True
        Me.txtGrandTotal.Size = New System.Drawing.Size(115, 21)
        Me.txtGrandTotal.TabIndex = 260
        Me.txtGrandTotal.Text = "0.0"
        Me.txtGrandTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGrandTotal.Visible = False
        '
        'btnSelectItems
        '
        Me.btnSelectItems.BackgroundImage = CType(resources.GetObject("btnSelectItems.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectItems.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectItems.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectItems.Image = WinResourceFile.ss_sub_select_product
        Me.btnSelectItems.Location = New System.Drawing.Point(215, 17)
        Me.btnSelectItems.Name = "btnSelectItems"
        Me.btnSelectItems.Size = New System.Drawing.Size(109, 36)
        Me.btnSelectItems.TabIndex = 1
        Me.btnSelectItems.Text = "Select Items To Return"
        Me.btnSelectItems.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtScanItem
        '
        Me.txtScanItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanItem.Location = New System.Drawing.Point(2, 21)
        Me.txtScanItem.MaxLength = 50
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Size = New System.Drawing.Size(202, 21)
        Me.txtScanItem.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(459, 117)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(247, 7)
        Me.GroupBox1.TabIndex = 231
        Me.GroupBox1.TabStop = False
        '
        'Label26
        '
        Me.Label26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(1, 3)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(212, 13)
        Me.Label26.TabIndex = 200
        Me.Label26.Text = "Scan Product Barcode/Trackable No."
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(638, 34)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 13)
        Me.Label12.TabIndex = 212
        Me.Label12.Text = "Total Amount:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel2.Controls.Add(Me.btnDispatch)
        Me.Panel2.Controls.Add(Me.btnStatusFinalise)
        Me.Panel2.Controls.Add(Me.btnStatusResponded)
        Me.Panel2.Controls.Add(Me.btnSendForAuthorised)
        Me.Panel2.Controls.Add(Me.btnStatusCancel)
        Me.Panel2.Location = New System.Drawing.Point(0, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(628, 38)
        Me.Panel2.TabIndex = 233
        '
        'btnDispatch
        '
        Me.btnDispatch.BackgroundImage = CType(resources.GetObject("btnDispatch.BackgroundImage"), System.Drawing.Image)
        Me.btnDispatch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDispatch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDispatch.Image = WinResourceFile.ss_sub_despatch
        Me.btnDispatch.Location = New System.Drawing.Point(0, 0)
        Me.btnDispatch.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.btnDispatch.Name = "btnDispatch"
        Me.btnDispatch.Size = New System.Drawing.Size(90, 38)
        Me.btnDispatch.TabIndex = 3
        Me.btnDispatch.Tag = "-1"
        Me.btnDispatch.Text = "Despatch"
        Me.btnDispatch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDispatch.UseVisualStyleBackColor = True
        Me.btnDispatch.Visible = False
        '
        'btnStatusFinalise
        '
        Me.btnStatusFinalise.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnStatusFinalise.BackgroundImage = CType(resources.GetObject("btnStatusFinalise.BackgroundImage"), System.Drawing.Image)
        Me.btnStatusFinalise.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnStatusFinalise.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnStatusFinalise.Image = WinResourceFile.document_lock
        Me.btnStatusFinalise.Location = New System.Drawing.Point(95, 0)
        Me.btnStatusFinalise.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.btnStatusFinalise.Name = "btnStatusFinalise"
        Me.btnStatusFinalise.Size = New System.Drawing.Size(90, 38)
        Me.btnStatusFinalise.TabIndex = 2
        Me.btnStatusFinalise.Tag = "-1"
        Me.btnStatusFinalise.Text = " Finalise Supplier Return"
        Me.btnStatusFinalise.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnStatusFinalise.UseVisualStyleBackColor = True
        Me.btnStatusFinalise.Visible = False
        '
        'btnStatusResponded
        '
        Me.btnStatusResponded.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnStatusResponded.BackgroundImage = CType(resources.GetObject("btnStatusResponded.BackgroundImage"), System.Drawing.Image)
        Me.btnStatusResponded.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnStatusResponded.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnStatusResponded.Image = WinResourceFile.document_out_24x24
        Me.btnStatusResponded.Location = New System.Drawing.Point(190, 0)
        Me.btnStatusResponded.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.btnStatusResponded.Name = "btnStatusResponded"
        Me.btnStatusResponded.Size = New System.Drawing.Size(134, 38)
        Me.btnStatusResponded.TabIndex = 1
        Me.btnStatusResponded.Tag = "9"
        Me.btnStatusResponded.Text = "Supplier Response Received"
        Me.btnStatusResponded.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnStatusResponded.UseVisualStyleBackColor = True
        Me.btnStatusResponded.Visible = False
        '
        'btnSendForAuthorised
        '
        Me.btnSendForAuthorised.BackgroundImage = CType(resources.GetObject("btnSendForAuthorised.BackgroundImage"), System.Drawing.Image)
        Me.btnSendForAuthorised.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSendForAuthorised.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSendForAuthorised.Image = WinResourceFile.document_into_24x24
        Me.btnSendForAuthorised.Location = New System.Drawing.Point(329, 0)
        Me.btnSendForAuthorised.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.btnSendForAuthorised.Name = "btnSendForAuthorised"
        Me.btnSendForAuthorised.Size = New System.Drawing.Size(134, 38)
        Me.btnSendForAuthorised.TabIndex = 0
        Me.btnSendForAuthorised.Tag = "8"
        Me.btnSendForAuthorised.Text = "Send For Supplier Authorisation"
        Me.btnSendForAuthorised.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSendForAuthorised.UseVisualStyleBackColor = True
        '
        'btnStatusCancel
        '
        Me.btnStatusCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnStatusCancel.BackgroundImage = CType(resources.GetObject("btnStatusCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnStatusCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnStatusCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnStatusCancel.Image = WinResourceFile.document_stop1
        Me.btnStatusCancel.Location = New System.Drawing.Point(468, 0)
        Me.btnStatusCancel.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.btnStatusCancel.Name = "btnStatusCancel"
        Me.btnStatusCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnStatusCancel.TabIndex = 6
        Me.btnStatusCancel.Tag = "6"
        Me.btnStatusCancel.Text = "Cancel Order"
        Me.btnStatusCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStatusCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnStatusCancel.UseVisualStyleBackColor = True
        '
        'pnlActions
        '
        Me.pnlActions.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlActions.Controls.Add(Me.btnComplete)
        Me.pnlActions.Controls.Add(Me.GroupBox3)
        Me.pnlActions.Controls.Add(Me.Panel2)
        Me.pnlActions.Controls.Add(Me.btnUndo)
        Me.pnlActions.Controls.Add(Me.btnClose)
        Me.pnlActions.Controls.Add(Me.btnSave)
        Me.pnlActions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlActions.Location = New System.Drawing.Point(10, 497)
        Me.pnlActions.Name = "pnlActions"
        Me.pnlActions.Size = New System.Drawing.Size(915, 52)
        Me.pnlActions.TabIndex = 247
        '
        'btnComplete
        '
        Me.btnComplete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComplete.BackgroundImage = CType(resources.GetObject("btnComplete.BackgroundImage"), System.Drawing.Image)
        Me.btnComplete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnComplete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnComplete.Image = WinResourceFile.ss_sub_complete
        Me.btnComplete.Location = New System.Drawing.Point(634, 13)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(90, 38)
        Me.btnComplete.TabIndex = 0
        Me.btnComplete.Tag = "3"
        Me.btnComplete.Text = "Complete "
        Me.btnComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnComplete.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.Location = New System.Drawing.Point(0, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(920, 1)
        Me.GroupBox3.TabIndex = 234
        Me.GroupBox3.TabStop = False
        '
        'btnUndo
        '
        Me.btnUndo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndo.BackgroundImage = CType(resources.GetObject("btnUndo.BackgroundImage"), System.Drawing.Image)
        Me.btnUndo.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndo.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndo.Image = WinResourceFile.undo_24x24
        Me.btnUndo.Location = New System.Drawing.Point(729, 13)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(90, 38)
        Me.btnUndo.TabIndex = 1
        Me.btnUndo.Text = "Cancel"
        Me.btnUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(824, 13)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.disk_blue1
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(831, 13)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 38)
        Me.btnSave.TabIndex = 191
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHistory.BackgroundImage = CType(resources.GetObject("btnHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnHistory.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnHistory.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnHistory.Image = WinResourceFile.ss_sub_history
        Me.btnHistory.Location = New System.Drawing.Point(729, 1)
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
        Me.btnNavNext.Location = New System.Drawing.Point(881, 51)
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
        Me.btnNavPrevious.TabIndex = 5
        Me.btnNavPrevious.Text = "<<"
        Me.btnNavPrevious.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(0, 1)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOpen
        '
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOpen.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOpen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpen.Image = WinResourceFile.ss_sub_open
        Me.btnOpen.Location = New System.Drawing.Point(95, 1)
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
        Me.btnPrint.Location = New System.Drawing.Point(824, 1)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 38)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.Text = "Preview"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(0, 45)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(920, 1)
        Me.GroupBox2.TabIndex = 230
        Me.GroupBox2.TabStop = False
        '
        'pnlHeaderMain
        '
        Me.pnlHeaderMain.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlHeaderMain.Controls.Add(Me.lblSRNReference)
        Me.pnlHeaderMain.Controls.Add(Me.lblReturnSite)
        Me.pnlHeaderMain.Controls.Add(Me.Label14)
        Me.pnlHeaderMain.Controls.Add(Me.dtpAuthorizedDate)
        Me.pnlHeaderMain.Controls.Add(Me.txtAuthorizedBy)
        Me.pnlHeaderMain.Controls.Add(Me.Label7)
        Me.pnlHeaderMain.Controls.Add(Me.cmbSupplier)
        Me.pnlHeaderMain.Controls.Add(Me.Label1)
        Me.pnlHeaderMain.Controls.Add(Me.cmbSendMethod)
        Me.pnlHeaderMain.Controls.Add(Me.Label5)
        Me.pnlHeaderMain.Controls.Add(Me.txtSupAuthorisationCode)
        Me.pnlHeaderMain.Controls.Add(Me.Label6)
        Me.pnlHeaderMain.Controls.Add(Me.Label10)
        Me.pnlHeaderMain.Controls.Add(Me.Label2)
        Me.pnlHeaderMain.Controls.Add(Me.Label9)
        Me.pnlHeaderMain.Controls.Add(Me.dtpOrderDate)
        Me.pnlHeaderMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderMain.Location = New System.Drawing.Point(10, 88)
        Me.pnlHeaderMain.Name = "pnlHeaderMain"
        Me.pnlHeaderMain.Size = New System.Drawing.Size(915, 131)
        Me.pnlHeaderMain.TabIndex = 245
        '
        'lblSRNReference
        '
        Me.lblSRNReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSRNReference.Location = New System.Drawing.Point(638, 5)
        Me.lblSRNReference.Name = "lblSRNReference"
        Me.lblSRNReference.Size = New System.Drawing.Size(168, 21)
        Me.lblSRNReference.TabIndex = 292
        Me.lblSRNReference.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblReturnSite
        '
        Me.lblReturnSite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReturnSite.Location = New System.Drawing.Point(150, 29)
        Me.lblReturnSite.Name = "lblReturnSite"
        Me.lblReturnSite.Size = New System.Drawing.Size(211, 21)
        Me.lblReturnSite.TabIndex = 291
        Me.lblReturnSite.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(0, 108)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(86, 13)
        Me.Label14.TabIndex = 244
        Me.Label14.Text = "Authorised Date:"
        '
        'dtpAuthorizedDate
        '
        Me.dtpAuthorizedDate.Checked = False
        Me.dtpAuthorizedDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpAuthorizedDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAuthorizedDate.Location = New System.Drawing.Point(150, 104)
        Me.dtpAuthorizedDate.Name = "dtpAuthorizedDate"
        Me.dtpAuthorizedDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpAuthorizedDate.TabIndex = 3
        '
        'txtAuthorizedBy
        '
        Me.txtAuthorizedBy.BackColor = System.Drawing.SystemColors.Window
        Me.txtAuthorizedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuthorizedBy.Location = New System.Drawing.Point(150, 79)
        Me.txtAuthorizedBy.MaxLength = 50
        Me.txtAuthorizedBy.Name = "txtAuthorizedBy"
        Me.txtAuthorizedBy.Size = New System.Drawing.Size(211, 20)
        Me.txtAuthorizedBy.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(0, 83)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 13)
        Me.Label7.TabIndex = 242
        Me.Label7.Text = "Authorised By:"
        '
        'cmbSupplier
        '
        Me.cmbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupplier.FormattingEnabled = True
        Me.cmbSupplier.Location = New System.Drawing.Point(150, 2)
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbSupplier.Size = New System.Drawing.Size(211, 21)
        Me.cmbSupplier.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 203
        Me.Label1.Text = "Supplier:"
        '
        'cmbSendMethod
        '
        Me.cmbSendMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSendMethod.FormattingEnabled = True
        Me.cmbSendMethod.Location = New System.Drawing.Point(635, 56)
        Me.cmbSendMethod.Name = "cmbSendMethod"
        Me.cmbSendMethod.Size = New System.Drawing.Size(171, 21)
        Me.cmbSendMethod.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(543, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 210
        Me.Label5.Text = "Send Method:"
        '
        'txtSupAuthorisationCode
        '
        Me.txtSupAuthorisationCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtSupAuthorisationCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupAuthorisationCode.Location = New System.Drawing.Point(150, 54)
        Me.txtSupAuthorisationCode.MaxLength = 50
        Me.txtSupAuthorisationCode.Name = "txtSupAuthorisationCode"
        Me.txtSupAuthorisationCode.Size = New System.Drawing.Size(211, 20)
        Me.txtSupAuthorisationCode.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 13)
        Me.Label6.TabIndex = 201
        Me.Label6.Text = "Returning Site:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(0, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(140, 13)
        Me.Label10.TabIndex = 236
        Me.Label10.Text = "Supplier Authorisation Code:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(543, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 205
        Me.Label2.Text = "Order Date:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(543, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 13)
        Me.Label9.TabIndex = 235
        Me.Label9.Text = "SRN Reference:"
        '
        'dtpOrderDate
        '
        Me.dtpOrderDate.Checked = False
        Me.dtpOrderDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOrderDate.Location = New System.Drawing.Point(635, 30)
        Me.dtpOrderDate.Name = "dtpOrderDate"
        Me.dtpOrderDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpOrderDate.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(0, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.TabIndex = 234
        Me.Label8.Text = "Employee:"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlTop.Controls.Add(Me.lblStatus)
        Me.pnlTop.Controls.Add(Me.btnNavNext)
        Me.pnlTop.Controls.Add(Me.btnNavPrevious)
        Me.pnlTop.Controls.Add(Me.btnNew)
        Me.pnlTop.Controls.Add(Me.btnOpen)
        Me.pnlTop.Controls.Add(Me.btnPrint)
        Me.pnlTop.Controls.Add(Me.GroupBox2)
        Me.pnlTop.Controls.Add(Me.btnHistory)
        Me.pnlTop.Controls.Add(Me.btnExport)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(10, 10)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(915, 78)
        Me.pnlTop.TabIndex = 244
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(347, 9)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(231, 25)
        Me.lblStatus.TabIndex = 284
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnExport.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExport.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.Location = New System.Drawing.Point(634, 1)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(90, 38)
        Me.btnExport.TabIndex = 3
        Me.btnExport.Text = "Export"
        Me.btnExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'pnlHeaderDetail
        '
        Me.pnlHeaderDetail.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlHeaderDetail.Controls.Add(Me.lblEmployee)
        Me.pnlHeaderDetail.Controls.Add(Me.txtCourierTrackingNos)
        Me.pnlHeaderDetail.Controls.Add(Me.txtCourier)
        Me.pnlHeaderDetail.Controls.Add(Me.txtNote)
        Me.pnlHeaderDetail.Controls.Add(Me.Label3)
        Me.pnlHeaderDetail.Controls.Add(Me.Label16)
        Me.pnlHeaderDetail.Controls.Add(Me.Label23)
        Me.pnlHeaderDetail.Controls.Add(Me.Label8)
        Me.pnlHeaderDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderDetail.Location = New System.Drawing.Point(10, 219)
        Me.pnlHeaderDetail.Name = "pnlHeaderDetail"
        Me.pnlHeaderDetail.Size = New System.Drawing.Size(915, 91)
        Me.pnlHeaderDetail.TabIndex = 266
        Me.pnlHeaderDetail.Visible = False
        '
        'lblEmployee
        '
        Me.lblEmployee.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmployee.Location = New System.Drawing.Point(142, 9)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(211, 21)
        Me.lblEmployee.TabIndex = 290
        Me.lblEmployee.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCourierTrackingNos
        '
        Me.txtCourierTrackingNos.BackColor = System.Drawing.SystemColors.Window
        Me.txtCourierTrackingNos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCourierTrackingNos.Location = New System.Drawing.Point(142, 59)
        Me.txtCourierTrackingNos.MaxLength = 50
        Me.txtCourierTrackingNos.Name = "txtCourierTrackingNos"
        Me.txtCourierTrackingNos.Size = New System.Drawing.Size(211, 20)
        Me.txtCourierTrackingNos.TabIndex = 1
        '
        'txtCourier
        '
        Me.txtCourier.BackColor = System.Drawing.SystemColors.Window
        Me.txtCourier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCourier.Location = New System.Drawing.Point(142, 34)
        Me.txtCourier.MaxLength = 50
        Me.txtCourier.Name = "txtCourier"
        Me.txtCourier.Size = New System.Drawing.Size(211, 20)
        Me.txtCourier.TabIndex = 0
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(584, 6)
        Me.txtNote.MaxLength = 250
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(330, 73)
        Me.txtNote.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 243
        Me.Label3.Text = "Courier:"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(543, 13)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 13)
        Me.Label16.TabIndex = 223
        Me.Label16.Text = "Note:"
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(0, 63)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(132, 13)
        Me.Label23.TabIndex = 226
        Me.Label23.Text = "Courier Tracking Number:"
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlDetails.Controls.Add(Me.dgvDetails)
        Me.pnlDetails.Controls.Add(Me.pnlStatusDisplay)
        Me.pnlDetails.Controls.Add(Me.lblSRNStatus)
        Me.pnlDetails.Controls.Add(Me.btnEditPrice)
        Me.pnlDetails.Controls.Add(Me.btnDecreaseQty)
        Me.pnlDetails.Controls.Add(Me.btnIncreaseQty)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.Location = New System.Drawing.Point(10, 310)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(915, 187)
        Me.pnlDetails.TabIndex = 267
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToResizeRows = False
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Quantity, Me.ProductCode, Me.SupplierProductCode, Me.Description, Me.ITrackableDetails, Me.IGoodReceivedDate, Me.IStockAge, Me.ISupplierReturnPolicy, Me.InvoiceNo, Me.ProductPrice, Me.Total})
        Me.dgvDetails.Location = New System.Drawing.Point(2, 46)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.RowHeadersWidth = 22
        Me.dgvDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDetails.Size = New System.Drawing.Size(866, 73)
        Me.dgvDetails.TabIndex = 0
        '
        'Quantity
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N0"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Quantity.DefaultCellStyle = DataGridViewCellStyle5
        Me.Quantity.HeaderText = "Quantity"
        Me.Quantity.Name = "Quantity"
        Me.Quantity.Width = 50
        '
        'ProductCode
        '
        Me.ProductCode.HeaderText = "Product Code"
        Me.ProductCode.Name = "ProductCode"
        Me.ProductCode.Width = 130
        '
        'SupplierProductCode
        '
        Me.SupplierProductCode.HeaderText = "Supplier Product Code"
        Me.SupplierProductCode.Name = "SupplierProductCode"
        Me.SupplierProductCode.Width = 130
        '
        'Description
        '
        Me.Description.HeaderText = "Description"
        Me.Description.Name = "Description"
        Me.Description.Width = 250
        '
        'ITrackableDetails
        '
        Me.ITrackableDetails.HeaderText = "Trackable Details"
        Me.ITrackableDetails.Name = "ITrackableDetails"
        '
        'IGoodReceivedDate
        '
        Me.IGoodReceivedDate.HeaderText = "Good Received Date"
        Me.IGoodReceivedDate.Name = "IGoodReceivedDate"
        '
        'IStockAge
        '
        Me.IStockAge.HeaderText = "Stock Age"
        Me.IStockAge.Name = "IStockAge"
        '
        'ISupplierReturnPolicy
        '
        Me.ISupplierReturnPolicy.HeaderText = "Supplier Return Policy"
        Me.ISupplierReturnPolicy.Name = "ISupplierReturnPolicy"
        '
        'InvoiceNo
        '
        Me.InvoiceNo.HeaderText = "Invoice No"
        Me.InvoiceNo.Name = "InvoiceNo"
        '
        'ProductPrice
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ProductPrice.DefaultCellStyle = DataGridViewCellStyle6
        Me.ProductPrice.HeaderText = "Product Price"
        Me.ProductPrice.Name = "ProductPrice"
        Me.ProductPrice.Width = 80
        '
        'Total
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Total.DefaultCellStyle = DataGridViewCellStyle7
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        Me.Total.Width = 80
        '
        'pnlStatusDisplay
        '
        Me.pnlStatusDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStatusDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlStatusDisplay.Controls.Add(Me.chkSupplierApproval)
        Me.pnlStatusDisplay.Controls.Add(Me.chkDespatch)
        Me.pnlStatusDisplay.Controls.Add(Me.chkReceivedCreditNote)
        Me.pnlStatusDisplay.Controls.Add(Me.chkSendToSupplier)
        Me.pnlStatusDisplay.Location = New System.Drawing.Point(0, 22)
        Me.pnlStatusDisplay.Name = "pnlStatusDisplay"
        Me.pnlStatusDisplay.Size = New System.Drawing.Size(914, 21)
        Me.pnlStatusDisplay.TabIndex = 300
        '
        'chkSupplierApproval
        '
        Me.chkSupplierApproval.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSupplierApproval.AutoSize = True
        Me.chkSupplierApproval.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkSupplierApproval.Enabled = False
        Me.chkSupplierApproval.Location = New System.Drawing.Point(580, 2)
        Me.chkSupplierApproval.Name = "chkSupplierApproval"
        Me.chkSupplierApproval.Size = New System.Drawing.Size(114, 17)
        Me.chkSupplierApproval.TabIndex = 300
        Me.chkSupplierApproval.Text = "Supplier Approved"
        Me.chkSupplierApproval.UseVisualStyleBackColor = False
        '
        'chkDespatch
        '
        Me.chkDespatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDespatch.AutoSize = True
        Me.chkDespatch.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkDespatch.Enabled = False
        Me.chkDespatch.Location = New System.Drawing.Point(698, 2)
        Me.chkDespatch.Name = "chkDespatch"
        Me.chkDespatch.Size = New System.Drawing.Size(83, 17)
        Me.chkDespatch.TabIndex = 299
        Me.chkDespatch.Text = "Despatched"
        Me.chkDespatch.UseVisualStyleBackColor = False
        '
        'chkReceivedCreditNote
        '
        Me.chkReceivedCreditNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkReceivedCreditNote.AutoSize = True
        Me.chkReceivedCreditNote.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkReceivedCreditNote.Enabled = False
        Me.chkReceivedCreditNote.Location = New System.Drawing.Point(789, 2)
        Me.chkReceivedCreditNote.Name = "chkReceivedCreditNote"
        Me.chkReceivedCreditNote.Size = New System.Drawing.Size(128, 17)
        Me.chkReceivedCreditNote.TabIndex = 298
        Me.chkReceivedCreditNote.Text = "Received Credit Note"
        Me.chkReceivedCreditNote.UseVisualStyleBackColor = False
        '
        'chkSendToSupplier
        '
        Me.chkSendToSupplier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSendToSupplier.AutoSize = True
        Me.chkSendToSupplier.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkSendToSupplier.Enabled = False
        Me.chkSendToSupplier.Location = New System.Drawing.Point(475, 2)
        Me.chkSendToSupplier.Name = "chkSendToSupplier"
        Me.chkSendToSupplier.Size = New System.Drawing.Size(104, 17)
        Me.chkSendToSupplier.TabIndex = 297
        Me.chkSendToSupplier.Text = "Sent To Supplier"
        Me.chkSendToSupplier.UseVisualStyleBackColor = False
        '
        'lblSRNStatus
        '
        Me.lblSRNStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSRNStatus.Font = My.MySettings.Default.LabelCompleteFont
        Me.lblSRNStatus.ForeColor = My.MySettings.Default.LabelCompleteForeColor
        Me.lblSRNStatus.Location = New System.Drawing.Point(545, -3)
        Me.lblSRNStatus.Name = "lblSRNStatus"
        Me.lblSRNStatus.Size = New System.Drawing.Size(370, 25)
        Me.lblSRNStatus.TabIndex = 299
        Me.lblSRNStatus.Text = "Incomplete Return Note"
        Me.lblSRNStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.btnEditPrice.Location = New System.Drawing.Point(872, 124)
        Me.btnEditPrice.Name = "btnEditPrice"
        Me.btnEditPrice.Size = New System.Drawing.Size(42, 34)
        Me.btnEditPrice.TabIndex = 3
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
        Me.btnDecreaseQty.Location = New System.Drawing.Point(872, 85)
        Me.btnDecreaseQty.Name = "btnDecreaseQty"
        Me.btnDecreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnDecreaseQty.TabIndex = 2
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
        Me.btnIncreaseQty.Location = New System.Drawing.Point(872, 46)
        Me.btnIncreaseQty.Name = "btnIncreaseQty"
        Me.btnIncreaseQty.Size = New System.Drawing.Size(42, 34)
        Me.btnIncreaseQty.TabIndex = 1
        Me.btnIncreaseQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnIncreaseQty, "Increase Quantity")
        '
        'pnlFooterCredit
        '
        Me.pnlFooterCredit.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFooterCredit.Controls.Add(Me.txtTotalAmount)
        Me.pnlFooterCredit.Controls.Add(Me.txtOutstandingAmount)
        Me.pnlFooterCredit.Controls.Add(Me.Label13)
        Me.pnlFooterCredit.Controls.Add(Me.txtCreditedAmount)
        Me.pnlFooterCredit.Controls.Add(Me.Label11)
        Me.pnlFooterCredit.Controls.Add(Me.Label4)
        Me.pnlFooterCredit.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooterCredit.Location = New System.Drawing.Point(10, 452)
        Me.pnlFooterCredit.Name = "pnlFooterCredit"
        Me.pnlFooterCredit.Size = New System.Drawing.Size(915, 45)
        Me.pnlFooterCredit.TabIndex = 269
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotalAmount.Location = New System.Drawing.Point(797, 3)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.ReadOnly = True
        Me.txtTotalAmount.Size = New System.Drawing.Size(115, 21)
        Me.txtTotalAmount.TabIndex = 225
        Me.txtTotalAmount.Text = "0.0"
        Me.txtTotalAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOutstandingAmount
        '
        Me.txtOutstandingAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOutstandingAmount.BackColor = System.Drawing.SystemColors.Control
        Me.txtOutstandingAmount.Enabled = False
        Me.txtOutstandingAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutstandingAmount.Location = New System.Drawing.Point(797, 50)
        Me.txtOutstandingAmount.Name = "txtOutstandingAmount"
        Me.txtOutstandingAmount.ReadOnly = True
        Me.txtOutstandingAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutstandingAmount.Size = New System.Drawing.Size(115, 20)
        Me.txtOutstandingAmount.TabIndex = 0
        Me.txtOutstandingAmount.Text = "£2,250.00"
        Me.txtOutstandingAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(681, 56)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(106, 13)
        Me.Label13.TabIndex = 223
        Me.Label13.Text = "Outstanding Amount:"
        '
        'txtCreditedAmount
        '
        Me.txtCreditedAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCreditedAmount.BackColor = System.Drawing.SystemColors.Control
        Me.txtCreditedAmount.Enabled = False
        Me.txtCreditedAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditedAmount.Location = New System.Drawing.Point(797, 27)
        Me.txtCreditedAmount.Name = "txtCreditedAmount"
        Me.txtCreditedAmount.ReadOnly = True
        Me.txtCreditedAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCreditedAmount.Size = New System.Drawing.Size(115, 20)
        Me.txtCreditedAmount.TabIndex = 222
        Me.txtCreditedAmount.Text = "£0.00"
        Me.txtCreditedAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(724, 33)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 13)
        Me.Label11.TabIndex = 221
        Me.Label11.Text = "Credited Amount"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(724, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 219
        Me.Label4.Text = "Total Amount:"
        '
        'pnlCreditDetails
        '
        Me.pnlCreditDetails.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlCreditDetails.Controls.Add(Me.dgvProductDetails)
        Me.pnlCreditDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCreditDetails.Location = New System.Drawing.Point(10, 10)
        Me.pnlCreditDetails.Name = "pnlCreditDetails"
        Me.pnlCreditDetails.Size = New System.Drawing.Size(915, 539)
        Me.pnlCreditDetails.TabIndex = 268
        '
        'dgvProductDetails
        '
        Me.dgvProductDetails.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.dgvProductDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CRQuantity, Me.CRProductCode, Me.CRSupplierProductCode, Me.CRProductName, Me.TrackableDetails, Me.GoodReceivedDate, Me.StockAge, Me.SupplierReturnPolicy, Me.CRInvoiceNo, Me.CRProductPrice, Me.CRTotal})
        Me.dgvProductDetails.Location = New System.Drawing.Point(0, 208)
        Me.dgvProductDetails.Name = "dgvProductDetails"
        Me.dgvProductDetails.RowHeadersWidth = 22
        Me.dgvProductDetails.Size = New System.Drawing.Size(787, 132)
        Me.dgvProductDetails.TabIndex = 0
        '
        'CRQuantity
        '
        Me.CRQuantity.HeaderText = "Quantity"
        Me.CRQuantity.Name = "CRQuantity"
        '
        'CRProductCode
        '
        Me.CRProductCode.HeaderText = "Product Code"
        Me.CRProductCode.Name = "CRProductCode"
        '
        'CRSupplierProductCode
        '
        Me.CRSupplierProductCode.HeaderText = "Supplier Product Code"
        Me.CRSupplierProductCode.Name = "CRSupplierProductCode"
        '
        'CRProductName
        '
        Me.CRProductName.HeaderText = "Discription"
        Me.CRProductName.Name = "CRProductName"
        '
        'TrackableDetails
        '
        Me.TrackableDetails.HeaderText = "Trackable Details"
        Me.TrackableDetails.Name = "TrackableDetails"
        '
        'GoodReceivedDate
        '
        Me.GoodReceivedDate.HeaderText = "Good Received Date"
        Me.GoodReceivedDate.Name = "GoodReceivedDate"
        '
        'StockAge
        '
        Me.StockAge.HeaderText = "Stock Age"
        Me.StockAge.Name = "StockAge"
        '
        'SupplierReturnPolicy
        '
        Me.SupplierReturnPolicy.HeaderText = "Supplier Return Policy"
        Me.SupplierReturnPolicy.Name = "SupplierReturnPolicy"
        '
        'CRInvoiceNo
        '
        Me.CRInvoiceNo.HeaderText = "Invoice No"
        Me.CRInvoiceNo.Name = "CRInvoiceNo"
        '
        'CRProductPrice
        '
        Me.CRProductPrice.HeaderText = "Product Price"
        Me.CRProductPrice.Name = "CRProductPrice"
        '
        'CRTotal
        '
        Me.CRTotal.HeaderText = "Total"
        Me.CRTotal.Name = "CRTotal"
        '
        'frmSupplierReturnNote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(935, 559)
        Me.Controls.Add(Me.pnlFooterMain)
        Me.Controls.Add(Me.pnlFooterCredit)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.pnlHeaderDetail)
        Me.Controls.Add(Me.pnlActions)
        Me.Controls.Add(Me.pnlHeaderMain)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlCreditDetails)
        Me.MinimumSize = New System.Drawing.Size(943, 593)
        Me.Name = "frmSupplierReturnNote"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "supplier return note"
        Me.pnlFooterMain.ResumeLayout(False)
        Me.pnlFooterMain.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.pnlActions.ResumeLayout(False)
        Me.pnlHeaderMain.ResumeLayout(False)
        Me.pnlHeaderMain.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlHeaderDetail.ResumeLayout(False)
        Me.pnlHeaderDetail.PerformLayout()
        Me.pnlDetails.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStatusDisplay.ResumeLayout(False)
        Me.pnlStatusDisplay.PerformLayout()
        Me.pnlFooterCredit.ResumeLayout(False)
        Me.pnlFooterCredit.PerformLayout()
        Me.pnlCreditDetails.ResumeLayout(False)
        CType(Me.dgvProductDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
