Partial Class frmInvoice
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvoice))
        Me.pnlDetail = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.dgvDetail = New System.Windows.Forms.DataGridView()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Price = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Qty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Discount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnAddFreeTextProduct = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.btnSaleOrderSerch = New System.Windows.Forms.Button()
        Me.btnDealerSearch = New System.Windows.Forms.Button()
        Me.btnCustomerSearch = New System.Windows.Forms.Button()
        Me.btnCurrencyEdit = New System.Windows.Forms.Button()
        Me.btnEmployeeSearchForFreeText = New System.Windows.Forms.Button()
        Me.btnSaveDate = New System.Windows.Forms.Button()
        Me.btnEditDate = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnCancelInvoice = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnPrtOrSend = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grCurrency = New System.Windows.Forms.GroupBox()
        Me.rdoCurrecyCustomer = New System.Windows.Forms.RadioButton()
        Me.rdoCurrecyBase = New System.Windows.Forms.RadioButton()
        Me.lblCurrencyMsg = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblReversCharge = New System.Windows.Forms.Label()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblGross = New System.Windows.Forms.Label()
        Me.lblVat = New System.Windows.Forms.Label()
        Me.lblNetVal = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnHistory = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.lnkLblShowHide = New System.Windows.Forms.LinkLabel()
        Me.pnlHeading = New System.Windows.Forms.Panel()
        Me.tsSaleOrder = New System.Windows.Forms.ToolStrip()
        Me.tsSplitbtnExport = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiSaveToLocalPC = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblImported = New System.Windows.Forms.Label()
        Me.btnNavigateNext = New System.Windows.Forms.Button()
        Me.btnNavigatePrevious = New System.Windows.Forms.Button()
        Me.btnShowHide2 = New System.Windows.Forms.Button()
        Me.btnShowHide = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.pnlMainHeader1 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lnkDispatchRef = New System.Windows.Forms.TextBox()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lnkSaleOrderRef = New System.Windows.Forms.TextBox()
        Me.lblCustOrDealer = New System.Windows.Forms.Label()
        Me.txtEmployee = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtChannel = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblInvRef = New System.Windows.Forms.TextBox()
        Me.txtDealerAccNo = New System.Windows.Forms.TextBox()
        Me.lblInvRef2 = New System.Windows.Forms.Label()
        Me.txtCustOrDealer = New System.Windows.Forms.LinkLabel()
        Me.lblChannel = New System.Windows.Forms.Label()
        Me.lblSaleOrderRef = New System.Windows.Forms.Label()
        Me.lblDispatchRef = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.lblCustPurRefTitle = New System.Windows.Forms.Label()
        Me.lnkFullFilmentRef = New System.Windows.Forms.TextBox()
        Me.lblCompleteStatus = New System.Windows.Forms.Label()
        Me.lblFulfilREf = New System.Windows.Forms.Label()
        Me.lblCustPurRef = New System.Windows.Forms.TextBox()
        Me.pnlMainHeader2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDeliveryAddress = New System.Windows.Forms.TextBox()
        Me.cmbInvoiceAddressList = New System.Windows.Forms.ComboBox()
        Me.txtInvoiceAddress = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pnlDetail.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grCurrency.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlHeading.SuspendLayout()
        Me.tsSaleOrder.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.pnlMainHeader1.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.pnlMainHeader2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDetail
        '
        Me.pnlDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetail.Controls.Add(Me.Panel7)
        Me.pnlDetail.Controls.Add(Me.Panel6)
        Me.pnlDetail.Location = New System.Drawing.Point(10, 250)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(885, 182)
        Me.pnlDetail.TabIndex = 78
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.dgvDetail)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(836, 182)
        Me.Panel7.TabIndex = 48
        '
        'dgvDetail
        '
        Me.dgvDetail.AllowUserToAddRows = False
        Me.dgvDetail.AllowUserToDeleteRows = False
        Me.dgvDetail.AllowUserToResizeColumns = False
        Me.dgvDetail.AllowUserToResizeRows = False
        Me.dgvDetail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Description, Me.Price, Me.Qty, Me.Discount, Me.Vat, Me.Total, Me.ProductCode})
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetail.MultiSelect = False
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.RowHeadersVisible = False
        Me.dgvDetail.RowHeadersWidth = 22
        Me.dgvDetail.Size = New System.Drawing.Size(836, 182)
        Me.dgvDetail.TabIndex = 2
        '
        'Description
        '
        Me.Description.HeaderText = "Description"
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        Me.Description.Width = 200
        '
        'Price
        '
        Me.Price.HeaderText = "Price"
        Me.Price.Name = "Price"
        Me.Price.ReadOnly = True
        '
        'Qty
        '
        Me.Qty.HeaderText = "Qty"
        Me.Qty.Name = "Qty"
        Me.Qty.ReadOnly = True
        '
        'Discount
        '
        Me.Discount.HeaderText = "Discount"
        Me.Discount.Name = "Discount"
        Me.Discount.ReadOnly = True
        '
        'Vat
        '
        Me.Vat.HeaderText = "VAT"
        Me.Vat.Name = "Vat"
        Me.Vat.ReadOnly = True
        '
        'Total
        '
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        '
        'ProductCode
        '
        Me.ProductCode.HeaderText = "ProductCode"
        Me.ProductCode.Name = "ProductCode"
        Me.ProductCode.ReadOnly = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.btnAddFreeTextProduct)
        Me.Panel6.Controls.Add(Me.btnDelete)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(836, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(49, 182)
        Me.Panel6.TabIndex = 47
        '
        'btnAddFreeTextProduct
        '
        Me.btnAddFreeTextProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddFreeTextProduct.BackgroundImage = CType(resources.GetObject("btnAddFreeTextProduct.BackgroundImage"), System.Drawing.Image)
        Me.btnAddFreeTextProduct.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddFreeTextProduct.Image = WinResourceFile.ss_sub_grn_add
        Me.btnAddFreeTextProduct.Location = New System.Drawing.Point(6, 1)
        Me.btnAddFreeTextProduct.Name = "btnAddFreeTextProduct"
        Me.btnAddFreeTextProduct.Size = New System.Drawing.Size(42, 34)
        Me.btnAddFreeTextProduct.TabIndex = 47
        Me.btnAddFreeTextProduct.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnAddFreeTextProduct, "add new freetext item")
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Image = WinResourceFile.ss_sub_remove_product
        Me.btnDelete.Location = New System.Drawing.Point(6, 44)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(42, 34)
        Me.btnDelete.TabIndex = 46
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnDelete, "remove freetext item")
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Location = New System.Drawing.Point(13, 515)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(878, 4)
        Me.GroupBox1.TabIndex = 232
        Me.GroupBox1.TabStop = False
        '
        'btnSaleOrderSerch
        '
        Me.btnSaleOrderSerch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaleOrderSerch.BackgroundImage = CType(resources.GetObject("btnSaleOrderSerch.BackgroundImage"), System.Drawing.Image)
        Me.btnSaleOrderSerch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSaleOrderSerch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSaleOrderSerch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSaleOrderSerch.Image = CType(resources.GetObject("btnSaleOrderSerch.Image"), System.Drawing.Image)
        Me.btnSaleOrderSerch.Location = New System.Drawing.Point(787, 55)
        Me.btnSaleOrderSerch.Name = "btnSaleOrderSerch"
        Me.btnSaleOrderSerch.Size = New System.Drawing.Size(25, 22)
        Me.btnSaleOrderSerch.TabIndex = 333
        Me.btnSaleOrderSerch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnSaleOrderSerch, "sale search")
        '
        'btnDealerSearch
        '
        Me.btnDealerSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDealerSearch.BackgroundImage = CType(resources.GetObject("btnDealerSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnDealerSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDealerSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDealerSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnDealerSearch.Image = WinResourceFile.ss_sub_search_dealer_16
        Me.btnDealerSearch.Location = New System.Drawing.Point(346, 29)
        Me.btnDealerSearch.Name = "btnDealerSearch"
        Me.btnDealerSearch.Size = New System.Drawing.Size(25, 22)
        Me.btnDealerSearch.TabIndex = 347
        Me.btnDealerSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnDealerSearch, "Dealer search")
        '
        'btnCustomerSearch
        '
        Me.btnCustomerSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCustomerSearch.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnCustomerSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCustomerSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCustomerSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCustomerSearch.Image = WinResourceFile.ss_sub_search_customer_16
        Me.btnCustomerSearch.Location = New System.Drawing.Point(315, 29)
        Me.btnCustomerSearch.Name = "btnCustomerSearch"
        Me.btnCustomerSearch.Size = New System.Drawing.Size(25, 22)
        Me.btnCustomerSearch.TabIndex = 0
        Me.btnCustomerSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnCustomerSearch, "Customer search")
        '
        'btnCurrencyEdit
        '
        Me.btnCurrencyEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCurrencyEdit.BackgroundImage = CType(resources.GetObject("btnCurrencyEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnCurrencyEdit.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCurrencyEdit.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCurrencyEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCurrencyEdit.Image = WinResourceFile.ss_sub_edit
        Me.btnCurrencyEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCurrencyEdit.Location = New System.Drawing.Point(329, 14)
        Me.btnCurrencyEdit.Name = "btnCurrencyEdit"
        Me.btnCurrencyEdit.Size = New System.Drawing.Size(42, 37)
        Me.btnCurrencyEdit.TabIndex = 7
        Me.btnCurrencyEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btnCurrencyEdit, "Edit financial details.")
        '
        'btnEmployeeSearchForFreeText
        '
        Me.btnEmployeeSearchForFreeText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEmployeeSearchForFreeText.BackgroundImage = CType(resources.GetObject("btnEmployeeSearchForFreeText.BackgroundImage"), System.Drawing.Image)
        Me.btnEmployeeSearchForFreeText.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEmployeeSearchForFreeText.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEmployeeSearchForFreeText.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnEmployeeSearchForFreeText.Image = CType(resources.GetObject("btnEmployeeSearchForFreeText.Image"), System.Drawing.Image)
        Me.btnEmployeeSearchForFreeText.Location = New System.Drawing.Point(787, 30)
        Me.btnEmployeeSearchForFreeText.Name = "btnEmployeeSearchForFreeText"
        Me.btnEmployeeSearchForFreeText.Size = New System.Drawing.Size(25, 22)
        Me.btnEmployeeSearchForFreeText.TabIndex = 359
        Me.btnEmployeeSearchForFreeText.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnEmployeeSearchForFreeText, "Change employee")
        '
        'btnSaveDate
        '
        Me.btnSaveDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveDate.BackgroundImage = CType(resources.GetObject("btnSaveDate.BackgroundImage"), System.Drawing.Image)
        Me.btnSaveDate.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSaveDate.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSaveDate.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSaveDate.Image = WinResourceFile.save
        Me.btnSaveDate.Location = New System.Drawing.Point(346, 78)
        Me.btnSaveDate.Name = "btnSaveDate"
        Me.btnSaveDate.Size = New System.Drawing.Size(25, 22)
        Me.btnSaveDate.TabIndex = 361
        Me.btnSaveDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnSaveDate, "Save Invoice Date")
        Me.btnSaveDate.Visible = False
        '
        'btnEditDate
        '
        Me.btnEditDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditDate.BackgroundImage = CType(resources.GetObject("btnEditDate.BackgroundImage"), System.Drawing.Image)
        Me.btnEditDate.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEditDate.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEditDate.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnEditDate.Image = WinResourceFile.update
        Me.btnEditDate.Location = New System.Drawing.Point(315, 78)
        Me.btnEditDate.Name = "btnEditDate"
        Me.btnEditDate.Size = New System.Drawing.Size(25, 22)
        Me.btnEditDate.TabIndex = 362
        Me.btnEditDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnEditDate, "Edit Invoice Date")
        Me.btnEditDate.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btnCancelInvoice)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnPrtOrSend)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 528)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(885, 55)
        Me.Panel2.TabIndex = 233
        '
        'btnCancelInvoice
        '
        Me.btnCancelInvoice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelInvoice.BackgroundImage = CType(resources.GetObject("btnCancelInvoice.BackgroundImage"), System.Drawing.Image)
        Me.btnCancelInvoice.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancelInvoice.Enabled = False
        Me.btnCancelInvoice.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancelInvoice.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancelInvoice.Image = WinResourceFile.ss_sub_cancel
        Me.btnCancelInvoice.Location = New System.Drawing.Point(599, 17)
        Me.btnCancelInvoice.Name = "btnCancelInvoice"
        Me.btnCancelInvoice.Size = New System.Drawing.Size(90, 38)
        Me.btnCancelInvoice.TabIndex = 256
        Me.btnCancelInvoice.Text = "Cancel Invoice"
        Me.btnCancelInvoice.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox2)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(885, 10)
        Me.Panel9.TabIndex = 255
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(885, 1)
        Me.GroupBox2.TabIndex = 233
        Me.GroupBox2.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnClose.Location = New System.Drawing.Point(795, 17)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 254
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPrtOrSend
        '
        Me.btnPrtOrSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrtOrSend.BackgroundImage = CType(resources.GetObject("btnPrtOrSend.BackgroundImage"), System.Drawing.Image)
        Me.btnPrtOrSend.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrtOrSend.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrtOrSend.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnPrtOrSend.Image = WinResourceFile.ss_sub_print
        Me.btnPrtOrSend.Location = New System.Drawing.Point(500, 17)
        Me.btnPrtOrSend.Name = "btnPrtOrSend"
        Me.btnPrtOrSend.Size = New System.Drawing.Size(90, 38)
        Me.btnPrtOrSend.TabIndex = 253
        Me.btnPrtOrSend.Text = " Print / Save"
        Me.btnPrtOrSend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancel.Image = WinResourceFile.undo_24x24
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(697, 17)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 252
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 200
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Price"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Discount"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "VAT"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "ProductCode"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.grCurrency)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 432)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(885, 96)
        Me.Panel1.TabIndex = 79
        '
        'grCurrency
        '
        Me.grCurrency.Controls.Add(Me.rdoCurrecyCustomer)
        Me.grCurrency.Controls.Add(Me.rdoCurrecyBase)
        Me.grCurrency.Controls.Add(Me.btnCurrencyEdit)
        Me.grCurrency.Controls.Add(Me.lblCurrencyMsg)
        Me.grCurrency.Location = New System.Drawing.Point(0, 6)
        Me.grCurrency.Name = "grCurrency"
        Me.grCurrency.Size = New System.Drawing.Size(377, 57)
        Me.grCurrency.TabIndex = 293
        Me.grCurrency.TabStop = False
        Me.grCurrency.Text = "Currency"
        Me.grCurrency.Visible = False
        '
        'rdoCurrecyCustomer
        '
        Me.rdoCurrecyCustomer.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click
        Me.rdoCurrecyCustomer.Checked = True
        Me.rdoCurrecyCustomer.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoCurrecyCustomer.Location = New System.Drawing.Point(69, 16)
        Me.rdoCurrecyCustomer.Name = "rdoCurrecyCustomer"
        Me.rdoCurrecyCustomer.Size = New System.Drawing.Size(56, 37)
        Me.rdoCurrecyCustomer.TabIndex = 9
        Me.rdoCurrecyCustomer.TabStop = True
        Me.rdoCurrecyCustomer.Text = "(£) GBP"
        Me.rdoCurrecyCustomer.UseVisualStyleBackColor = True
        '
        'rdoCurrecyBase
        '
        Me.rdoCurrecyBase.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click
        Me.rdoCurrecyBase.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCurrecyBase.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoCurrecyBase.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoCurrecyBase.Location = New System.Drawing.Point(8, 16)
        Me.rdoCurrecyBase.Name = "rdoCurrecyBase"
        Me.rdoCurrecyBase.Size = New System.Drawing.Size(56, 37)
        Me.rdoCurrecyBase.TabIndex = 8
        Me.rdoCurrecyBase.Text = "(£) GBP"
        Me.rdoCurrecyBase.UseVisualStyleBackColor = True
        '
        'lblCurrencyMsg
        '
        Me.lblCurrencyMsg.Location = New System.Drawing.Point(142, 18)
        Me.lblCurrencyMsg.Name = "lblCurrencyMsg"
        Me.lblCurrencyMsg.Size = New System.Drawing.Size(183, 29)
        Me.lblCurrencyMsg.TabIndex = 6
        Me.lblCurrencyMsg.Text = "Excange rate: 1 EUR = 0.7537 GBP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Effective Date: 22/jul/2009)"
        Me.lblCurrencyMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblReversCharge)
        Me.Panel4.Controls.Add(Me.lblDiscount)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.lblGross)
        Me.Panel4.Controls.Add(Me.lblVat)
        Me.Panel4.Controls.Add(Me.lblNetVal)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(599, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(286, 96)
        Me.Panel4.TabIndex = 292
        '
        'lblReversCharge
        '
        Me.lblReversCharge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReversCharge.AutoSize = True
        Me.lblReversCharge.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblReversCharge.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReversCharge.ForeColor = System.Drawing.Color.Red
        Me.lblReversCharge.Location = New System.Drawing.Point(19, 66)
        Me.lblReversCharge.Name = "lblReversCharge"
        Me.lblReversCharge.Size = New System.Drawing.Size(181, 13)
        Me.lblReversCharge.TabIndex = 300
        Me.lblReversCharge.Text = "( Reverse charge VAT rule applied. )"
        Me.lblReversCharge.Visible = False
        '
        'lblDiscount
        '
        Me.lblDiscount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiscount.Location = New System.Drawing.Point(91, 27)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(189, 21)
        Me.lblDiscount.TabIndex = 299
        Me.lblDiscount.Text = "0.00"
        Me.lblDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(19, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 298
        Me.Label5.Text = "Discount:"
        '
        'lblGross
        '
        Me.lblGross.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGross.Location = New System.Drawing.Point(91, 75)
        Me.lblGross.Name = "lblGross"
        Me.lblGross.Size = New System.Drawing.Size(189, 21)
        Me.lblGross.TabIndex = 297
        Me.lblGross.Text = "0.00"
        Me.lblGross.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVat
        '
        Me.lblVat.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVat.Location = New System.Drawing.Point(91, 49)
        Me.lblVat.Name = "lblVat"
        Me.lblVat.Size = New System.Drawing.Size(189, 21)
        Me.lblVat.TabIndex = 296
        Me.lblVat.Text = "0.00"
        Me.lblVat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetVal
        '
        Me.lblNetVal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetVal.Location = New System.Drawing.Point(91, 5)
        Me.lblNetVal.Name = "lblNetVal"
        Me.lblNetVal.Size = New System.Drawing.Size(189, 21)
        Me.lblNetVal.TabIndex = 295
        Me.lblNetVal.Text = "0.00"
        Me.lblNetVal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(19, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(28, 13)
        Me.Label9.TabIndex = 294
        Me.Label9.Text = "Net:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(19, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 293
        Me.Label3.Text = "VAT:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label12.Location = New System.Drawing.Point(19, 79)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 289
        Me.Label12.Text = "Total:"
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(0, 0)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 70
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHistory.BackgroundImage = CType(resources.GetObject("btnHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnHistory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHistory.Image = WinResourceFile.ss_sub_history
        Me.btnHistory.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHistory.Location = New System.Drawing.Point(601, 0)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(90, 38)
        Me.btnHistory.TabIndex = 77
        Me.btnHistory.Text = "History"
        Me.btnHistory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHistory.UseVisualStyleBackColor = True
        Me.btnHistory.Visible = False
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.BackgroundImage = CType(resources.GetObject("btnPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnPreview.Enabled = False
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = WinResourceFile.ss_sub_preview
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnPreview.Location = New System.Drawing.Point(795, 0)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 38)
        Me.btnPreview.TabIndex = 78
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'lnkLblShowHide
        '
        Me.lnkLblShowHide.AutoSize = True
        Me.lnkLblShowHide.BackColor = System.Drawing.Color.Transparent
        Me.lnkLblShowHide.Location = New System.Drawing.Point(0, 77)
        Me.lnkLblShowHide.Name = "lnkLblShowHide"
        Me.lnkLblShowHide.Size = New System.Drawing.Size(55, 13)
        Me.lnkLblShowHide.TabIndex = 76
        Me.lnkLblShowHide.TabStop = True
        Me.lnkLblShowHide.Text = "Advanced"
        Me.lnkLblShowHide.Visible = False
        '
        'pnlHeading
        '
        Me.pnlHeading.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeading.Controls.Add(Me.tsSaleOrder)
        Me.pnlHeading.Controls.Add(Me.lblImported)
        Me.pnlHeading.Controls.Add(Me.btnNavigateNext)
        Me.pnlHeading.Controls.Add(Me.btnNavigatePrevious)
        Me.pnlHeading.Controls.Add(Me.btnShowHide2)
        Me.pnlHeading.Controls.Add(Me.btnShowHide)
        Me.pnlHeading.Controls.Add(Me.Panel8)
        Me.pnlHeading.Controls.Add(Me.lnkLblShowHide)
        Me.pnlHeading.Controls.Add(Me.btnPreview)
        Me.pnlHeading.Controls.Add(Me.btnHistory)
        Me.pnlHeading.Controls.Add(Me.btnNew)
        Me.pnlHeading.Controls.Add(Me.btnOpen)
        Me.pnlHeading.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeading.Location = New System.Drawing.Point(10, 10)
        Me.pnlHeading.Name = "pnlHeading"
        Me.pnlHeading.Size = New System.Drawing.Size(885, 108)
        Me.pnlHeading.TabIndex = 1
        '
        'tsSaleOrder
        '
        Me.tsSaleOrder.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSaleOrder.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSaleOrder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSplitbtnExport})
        Me.tsSaleOrder.Location = New System.Drawing.Point(695, 0)
        Me.tsSaleOrder.Margin = New System.Windows.Forms.Padding(3)
        Me.tsSaleOrder.Name = "tsSaleOrder"
        Me.tsSaleOrder.Size = New System.Drawing.Size(93, 41)
        Me.tsSaleOrder.TabIndex = 262
        Me.tsSaleOrder.Text = "ToolStrip2"
        '
        'tsSplitbtnExport
        '
        Me.tsSplitbtnExport.AutoSize = False
        Me.tsSplitbtnExport.AutoToolTip = False
        Me.tsSplitbtnExport.BackgroundImage = CType(resources.GetObject("tsSplitbtnExport.BackgroundImage"), System.Drawing.Image)
        Me.tsSplitbtnExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSaveToLocalPC})
        Me.tsSplitbtnExport.Image = WinResourceFile.ss_sub_save_folder
        Me.tsSplitbtnExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsSplitbtnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSplitbtnExport.Name = "tsSplitbtnExport"
        Me.tsSplitbtnExport.Size = New System.Drawing.Size(90, 38)
        Me.tsSplitbtnExport.Text = "Export"
        '
        'tsmiSaveToLocalPC
        '
        Me.tsmiSaveToLocalPC.Name = "tsmiSaveToLocalPC"
        Me.tsmiSaveToLocalPC.Size = New System.Drawing.Size(154, 22)
        Me.tsmiSaveToLocalPC.Text = "Save to Computer"
        '
        'lblImported
        '
        Me.lblImported.AutoSize = True
        Me.lblImported.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImported.ForeColor = System.Drawing.Color.Red
        Me.lblImported.Location = New System.Drawing.Point(123, 82)
        Me.lblImported.Name = "lblImported"
        Me.lblImported.Size = New System.Drawing.Size(0, 13)
        Me.lblImported.TabIndex = 261
        '
        'btnNavigateNext
        '
        Me.btnNavigateNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigateNext.BackgroundImage = CType(resources.GetObject("btnNavigateNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigateNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigateNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigateNext.Image = WinResourceFile.ss_sub_next
        Me.btnNavigateNext.Location = New System.Drawing.Point(44, 42)
        Me.btnNavigateNext.Name = "btnNavigateNext"
        Me.btnNavigateNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigateNext.Size = New System.Drawing.Size(38, 28)
        Me.btnNavigateNext.TabIndex = 260
        Me.btnNavigateNext.UseVisualStyleBackColor = True
        '
        'btnNavigatePrevious
        '
        Me.btnNavigatePrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNavigatePrevious.BackgroundImage = CType(resources.GetObject("btnNavigatePrevious.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigatePrevious.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigatePrevious.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigatePrevious.Image = WinResourceFile.ss_sub_previous
        Me.btnNavigatePrevious.Location = New System.Drawing.Point(0, 42)
        Me.btnNavigatePrevious.Name = "btnNavigatePrevious"
        Me.btnNavigatePrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNavigatePrevious.Size = New System.Drawing.Size(38, 28)
        Me.btnNavigatePrevious.TabIndex = 259
        Me.btnNavigatePrevious.UseVisualStyleBackColor = True
        '
        'btnShowHide2
        '
        Me.btnShowHide2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowHide2.BackgroundImage = CType(resources.GetObject("btnShowHide2.BackgroundImage"), System.Drawing.Image)
        Me.btnShowHide2.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnShowHide2.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnShowHide2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShowHide2.Location = New System.Drawing.Point(795, 77)
        Me.btnShowHide2.Name = "btnShowHide2"
        Me.btnShowHide2.Size = New System.Drawing.Size(90, 22)
        Me.btnShowHide2.TabIndex = 258
        Me.btnShowHide2.Text = "More>>"
        '
        'btnShowHide
        '
        Me.btnShowHide.BackgroundImage = CType(resources.GetObject("btnShowHide.BackgroundImage"), System.Drawing.Image)
        Me.btnShowHide.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnShowHide.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnShowHide.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShowHide.Location = New System.Drawing.Point(0, 77)
        Me.btnShowHide.Name = "btnShowHide"
        Me.btnShowHide.Size = New System.Drawing.Size(90, 22)
        Me.btnShowHide.TabIndex = 257
        Me.btnShowHide.Text = "<<More"
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.Controls.Add(Me.GroupBox3)
        Me.Panel8.Location = New System.Drawing.Point(0, 73)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1127, 1)
        Me.Panel8.TabIndex = 256
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1127, 1)
        Me.GroupBox3.TabIndex = 233
        Me.GroupBox3.TabStop = False
        '
        'btnOpen
        '
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOpen.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOpen.Image = WinResourceFile.ss_sub_open
        Me.btnOpen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpen.Location = New System.Drawing.Point(96, 0)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 69
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Location = New System.Drawing.Point(10, 115)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(885, 291)
        Me.Panel3.TabIndex = 234
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.pnlMainHeader1)
        Me.Panel5.Controls.Add(Me.pnlMainHeader2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(10, 118)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(885, 133)
        Me.Panel5.TabIndex = 79
        '
        'pnlMainHeader1
        '
        Me.pnlMainHeader1.BackColor = System.Drawing.Color.Transparent
        Me.pnlMainHeader1.Controls.Add(Me.Panel11)
        Me.pnlMainHeader1.Controls.Add(Me.Panel10)
        Me.pnlMainHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMainHeader1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlMainHeader1.Location = New System.Drawing.Point(0, 0)
        Me.pnlMainHeader1.Name = "pnlMainHeader1"
        Me.pnlMainHeader1.Size = New System.Drawing.Size(885, 132)
        Me.pnlMainHeader1.TabIndex = 237
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.btnEditDate)
        Me.Panel11.Controls.Add(Me.btnSaveDate)
        Me.Panel11.Controls.Add(Me.btnEmployeeSearchForFreeText)
        Me.Panel11.Controls.Add(Me.Label1)
        Me.Panel11.Controls.Add(Me.Label2)
        Me.Panel11.Controls.Add(Me.lnkDispatchRef)
        Me.Panel11.Controls.Add(Me.dtpDate)
        Me.Panel11.Controls.Add(Me.lnkSaleOrderRef)
        Me.Panel11.Controls.Add(Me.lblCustOrDealer)
        Me.Panel11.Controls.Add(Me.txtEmployee)
        Me.Panel11.Controls.Add(Me.Label10)
        Me.Panel11.Controls.Add(Me.txtChannel)
        Me.Panel11.Controls.Add(Me.Label16)
        Me.Panel11.Controls.Add(Me.lblInvRef)
        Me.Panel11.Controls.Add(Me.btnCustomerSearch)
        Me.Panel11.Controls.Add(Me.txtDealerAccNo)
        Me.Panel11.Controls.Add(Me.lblInvRef2)
        Me.Panel11.Controls.Add(Me.txtCustOrDealer)
        Me.Panel11.Controls.Add(Me.lblChannel)
        Me.Panel11.Controls.Add(Me.btnDealerSearch)
        Me.Panel11.Controls.Add(Me.lblSaleOrderRef)
        Me.Panel11.Controls.Add(Me.btnSaleOrderSerch)
        Me.Panel11.Controls.Add(Me.lblDispatchRef)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(885, 104)
        Me.Panel11.TabIndex = 361
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(0, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 320
        Me.Label1.Text = "Invoice Ref:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(0, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 304
        Me.Label2.Text = "Date:"
        '
        'lnkDispatchRef
        '
        Me.lnkDispatchRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkDispatchRef.Location = New System.Drawing.Point(601, 80)
        Me.lnkDispatchRef.Name = "lnkDispatchRef"
        Me.lnkDispatchRef.ReadOnly = True
        Me.lnkDispatchRef.Size = New System.Drawing.Size(183, 21)
        Me.lnkDispatchRef.TabIndex = 358
        Me.lnkDispatchRef.Visible = False
        '
        'dtpDate
        '
        Me.dtpDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDate.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(126, 79)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.ShowCheckBox = True
        Me.dtpDate.Size = New System.Drawing.Size(183, 21)
        Me.dtpDate.TabIndex = 1
        '
        'lnkSaleOrderRef
        '
        Me.lnkSaleOrderRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkSaleOrderRef.Location = New System.Drawing.Point(601, 55)
        Me.lnkSaleOrderRef.Name = "lnkSaleOrderRef"
        Me.lnkSaleOrderRef.ReadOnly = True
        Me.lnkSaleOrderRef.Size = New System.Drawing.Size(183, 21)
        Me.lnkSaleOrderRef.TabIndex = 357
        '
        'lblCustOrDealer
        '
        Me.lblCustOrDealer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCustOrDealer.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblCustOrDealer.Location = New System.Drawing.Point(0, 35)
        Me.lblCustOrDealer.Name = "lblCustOrDealer"
        Me.lblCustOrDealer.Size = New System.Drawing.Size(124, 21)
        Me.lblCustOrDealer.TabIndex = 306
        Me.lblCustOrDealer.Text = "Customer/Dealer Name:"
        '
        'txtEmployee
        '
        Me.txtEmployee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtEmployee.Location = New System.Drawing.Point(601, 31)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(183, 21)
        Me.txtEmployee.TabIndex = 356
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(491, 34)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 13)
        Me.Label10.TabIndex = 307
        Me.Label10.Text = "Employee:"
        '
        'txtChannel
        '
        Me.txtChannel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtChannel.Location = New System.Drawing.Point(601, 7)
        Me.txtChannel.Name = "txtChannel"
        Me.txtChannel.Size = New System.Drawing.Size(183, 21)
        Me.txtChannel.TabIndex = 355
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label16.Location = New System.Drawing.Point(0, 61)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(66, 13)
        Me.Label16.TabIndex = 311
        Me.Label16.Text = "Account No:"
        '
        'lblInvRef
        '
        Me.lblInvRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblInvRef.Location = New System.Drawing.Point(126, 7)
        Me.lblInvRef.Name = "lblInvRef"
        Me.lblInvRef.ReadOnly = True
        Me.lblInvRef.Size = New System.Drawing.Size(183, 21)
        Me.lblInvRef.TabIndex = 353
        '
        'txtDealerAccNo
        '
        Me.txtDealerAccNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDealerAccNo.Location = New System.Drawing.Point(126, 55)
        Me.txtDealerAccNo.Name = "txtDealerAccNo"
        Me.txtDealerAccNo.ReadOnly = True
        Me.txtDealerAccNo.Size = New System.Drawing.Size(183, 21)
        Me.txtDealerAccNo.TabIndex = 349
        '
        'lblInvRef2
        '
        Me.lblInvRef2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInvRef2.Location = New System.Drawing.Point(412, -7)
        Me.lblInvRef2.Name = "lblInvRef2"
        Me.lblInvRef2.Size = New System.Drawing.Size(10, 13)
        Me.lblInvRef2.TabIndex = 321
        Me.lblInvRef2.Text = " "
        Me.lblInvRef2.Visible = False
        '
        'txtCustOrDealer
        '
        Me.txtCustOrDealer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCustOrDealer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustOrDealer.Location = New System.Drawing.Point(126, 31)
        Me.txtCustOrDealer.Name = "txtCustOrDealer"
        Me.txtCustOrDealer.Size = New System.Drawing.Size(183, 21)
        Me.txtCustOrDealer.TabIndex = 348
        Me.txtCustOrDealer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblChannel
        '
        Me.lblChannel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblChannel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblChannel.Location = New System.Drawing.Point(491, 9)
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Size = New System.Drawing.Size(50, 21)
        Me.lblChannel.TabIndex = 324
        Me.lblChannel.Text = "Channel:"
        '
        'lblSaleOrderRef
        '
        Me.lblSaleOrderRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSaleOrderRef.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblSaleOrderRef.Location = New System.Drawing.Point(491, 60)
        Me.lblSaleOrderRef.Name = "lblSaleOrderRef"
        Me.lblSaleOrderRef.Size = New System.Drawing.Size(82, 21)
        Me.lblSaleOrderRef.TabIndex = 326
        Me.lblSaleOrderRef.Text = "Sale Order Ref:"
        '
        'lblDispatchRef
        '
        Me.lblDispatchRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDispatchRef.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDispatchRef.Location = New System.Drawing.Point(491, 83)
        Me.lblDispatchRef.Name = "lblDispatchRef"
        Me.lblDispatchRef.Size = New System.Drawing.Size(79, 21)
        Me.lblDispatchRef.TabIndex = 328
        Me.lblDispatchRef.Text = "Despatch Ref: "
        Me.lblDispatchRef.Visible = False
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.lblCustPurRefTitle)
        Me.Panel10.Controls.Add(Me.lnkFullFilmentRef)
        Me.Panel10.Controls.Add(Me.lblCompleteStatus)
        Me.Panel10.Controls.Add(Me.lblFulfilREf)
        Me.Panel10.Controls.Add(Me.lblCustPurRef)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel10.Location = New System.Drawing.Point(0, 104)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(885, 28)
        Me.Panel10.TabIndex = 360
        '
        'lblCustPurRefTitle
        '
        Me.lblCustPurRefTitle.AutoSize = True
        Me.lblCustPurRefTitle.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblCustPurRefTitle.Location = New System.Drawing.Point(0, 3)
        Me.lblCustPurRefTitle.Name = "lblCustPurRefTitle"
        Me.lblCustPurRefTitle.Size = New System.Drawing.Size(124, 13)
        Me.lblCustPurRefTitle.TabIndex = 322
        Me.lblCustPurRefTitle.Text = "Customer Purchase Ref:"
        Me.lblCustPurRefTitle.Visible = False
        '
        'lnkFullFilmentRef
        '
        Me.lnkFullFilmentRef.Location = New System.Drawing.Point(601, 0)
        Me.lnkFullFilmentRef.Name = "lnkFullFilmentRef"
        Me.lnkFullFilmentRef.ReadOnly = True
        Me.lnkFullFilmentRef.Size = New System.Drawing.Size(183, 21)
        Me.lnkFullFilmentRef.TabIndex = 359
        Me.lnkFullFilmentRef.Visible = False
        '
        'lblCompleteStatus
        '
        Me.lblCompleteStatus.BackColor = My.MySettings.Default.LabelBackColor
        Me.lblCompleteStatus.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblCompleteStatus.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompleteStatus.ForeColor = System.Drawing.Color.Red
        Me.lblCompleteStatus.Location = New System.Drawing.Point(793, 0)
        Me.lblCompleteStatus.Name = "lblCompleteStatus"
        Me.lblCompleteStatus.Size = New System.Drawing.Size(92, 28)
        Me.lblCompleteStatus.TabIndex = 318
        Me.lblCompleteStatus.Text = "Incomplete"
        Me.lblCompleteStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCompleteStatus.Visible = False
        '
        'lblFulfilREf
        '
        Me.lblFulfilREf.AutoSize = True
        Me.lblFulfilREf.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblFulfilREf.Location = New System.Drawing.Point(491, 3)
        Me.lblFulfilREf.Name = "lblFulfilREf"
        Me.lblFulfilREf.Size = New System.Drawing.Size(108, 13)
        Me.lblFulfilREf.TabIndex = 331
        Me.lblFulfilREf.Text = "Fulfilment Order Ref:"
        Me.lblFulfilREf.Visible = False
        '
        'lblCustPurRef
        '
        Me.lblCustPurRef.Location = New System.Drawing.Point(126, 0)
        Me.lblCustPurRef.Name = "lblCustPurRef"
        Me.lblCustPurRef.ReadOnly = True
        Me.lblCustPurRef.Size = New System.Drawing.Size(183, 21)
        Me.lblCustPurRef.TabIndex = 354
        Me.lblCustPurRef.Visible = False
        '
        'pnlMainHeader2
        '
        Me.pnlMainHeader2.BackColor = System.Drawing.Color.Transparent
        Me.pnlMainHeader2.Controls.Add(Me.Label4)
        Me.pnlMainHeader2.Controls.Add(Me.txtDeliveryAddress)
        Me.pnlMainHeader2.Controls.Add(Me.cmbInvoiceAddressList)
        Me.pnlMainHeader2.Controls.Add(Me.txtInvoiceAddress)
        Me.pnlMainHeader2.Controls.Add(Me.txtDescription)
        Me.pnlMainHeader2.Controls.Add(Me.Label13)
        Me.pnlMainHeader2.Controls.Add(Me.Label15)
        Me.pnlMainHeader2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMainHeader2.Location = New System.Drawing.Point(0, 0)
        Me.pnlMainHeader2.Name = "pnlMainHeader2"
        Me.pnlMainHeader2.Size = New System.Drawing.Size(885, 133)
        Me.pnlMainHeader2.TabIndex = 236
        Me.pnlMainHeader2.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(12, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 13)
        Me.Label4.TabIndex = 294
        Me.Label4.Text = "Delivery Address:"
        Me.Label4.Visible = False
        '
        'txtDeliveryAddress
        '
        Me.txtDeliveryAddress.Location = New System.Drawing.Point(106, 70)
        Me.txtDeliveryAddress.Multiline = True
        Me.txtDeliveryAddress.Name = "txtDeliveryAddress"
        Me.txtDeliveryAddress.ReadOnly = True
        Me.txtDeliveryAddress.Size = New System.Drawing.Size(340, 54)
        Me.txtDeliveryAddress.TabIndex = 293
        Me.txtDeliveryAddress.Visible = False
        '
        'cmbInvoiceAddressList
        '
        Me.cmbInvoiceAddressList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInvoiceAddressList.FormattingEnabled = True
        Me.cmbInvoiceAddressList.Location = New System.Drawing.Point(106, 7)
        Me.cmbInvoiceAddressList.Name = "cmbInvoiceAddressList"
        Me.cmbInvoiceAddressList.Size = New System.Drawing.Size(340, 21)
        Me.cmbInvoiceAddressList.TabIndex = 291
        '
        'txtInvoiceAddress
        '
        Me.txtInvoiceAddress.Location = New System.Drawing.Point(106, 7)
        Me.txtInvoiceAddress.Multiline = True
        Me.txtInvoiceAddress.Name = "txtInvoiceAddress"
        Me.txtInvoiceAddress.ReadOnly = True
        Me.txtInvoiceAddress.Size = New System.Drawing.Size(340, 54)
        Me.txtInvoiceAddress.TabIndex = 292
        Me.txtInvoiceAddress.Visible = False
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtDescription.Location = New System.Drawing.Point(495, 7)
        Me.txtDescription.MaxLength = 300
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(340, 117)
        Me.txtDescription.TabIndex = 289
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(455, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 13)
        Me.Label13.TabIndex = 290
        Me.Label13.Text = "Note:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label15.Location = New System.Drawing.Point(12, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 13)
        Me.Label15.TabIndex = 288
        Me.Label15.Text = "Invoice Address:"
        '
        'frmInvoice
        '
        Me.ClientSize = New System.Drawing.Size(905, 593)
        Me.Controls.Add(Me.pnlDetail)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnlHeading)
        Me.MinimumSize = New System.Drawing.Size(913, 597)
        Me.Name = "frmInvoice"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "invoice"
        Me.pnlDetail.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.grCurrency.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.pnlHeading.ResumeLayout(False)
        Me.pnlHeading.PerformLayout()
        Me.tsSaleOrder.ResumeLayout(False)
        Me.tsSaleOrder.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.pnlMainHeader1.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.pnlMainHeader2.ResumeLayout(False)
        Me.pnlMainHeader2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
