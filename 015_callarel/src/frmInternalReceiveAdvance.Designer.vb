Partial Class frmInternalReceiveAdvance
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInternalReceiveAdvance))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlProducts = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.dgvProductDetails = New System.Windows.Forms.DataGridView()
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
        Me.bNotInPO = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.btnReceive = New System.Windows.Forms.Button()
        Me.btnUndoDisregard = New System.Windows.Forms.Button()
        Me.btnDisregard = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlMoreDetails = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pnlTrackable = New System.Windows.Forms.Panel()
        Me.rbtnReturnPool = New System.Windows.Forms.RadioButton()
        Me.rbtnInStock = New System.Windows.Forms.RadioButton()
        Me.rbtnAll = New System.Windows.Forms.RadioButton()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.btnUndoReceive = New System.Windows.Forms.Button()
        Me.btnUndoReject = New System.Windows.Forms.Button()
        Me.btnReject = New System.Windows.Forms.Button()
        Me.dgvTrackableInfo = New System.Windows.Forms.DataGridView()
        Me.pnlNonTrackable = New System.Windows.Forms.Panel()
        Me.lblRejectedQty = New System.Windows.Forms.Label()
        Me.lblReceivedQty = New System.Windows.Forms.Label()
        Me.lblOrderedQty = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNTUndoReject = New System.Windows.Forms.TextBox()
        Me.txtNTReject = New System.Windows.Forms.TextBox()
        Me.txtNTUndoReceive = New System.Windows.Forms.TextBox()
        Me.btnNonTrckbleUndoRecve = New System.Windows.Forms.Button()
        Me.btnNonTrckbleUndoReject = New System.Windows.Forms.Button()
        Me.btnNonTrckbleReject = New System.Windows.Forms.Button()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlFilterContainer = New System.Windows.Forms.Panel()
        Me.pnlFilterSimple = New System.Windows.Forms.Panel()
        Me.lblAdvance = New System.Windows.Forms.LinkLabel()
        Me.txtProductCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnApplyFilter = New System.Windows.Forms.Button()
        Me.btnClearFilter = New System.Windows.Forms.Button()
        Me.pnlFilterAdvance = New System.Windows.Forms.Panel()
        Me.chkOutstandingOnly = New System.Windows.Forms.CheckBox()
        Me.cmbProductCategory = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbDepartment = New System.Windows.Forms.ComboBox()
        Me.pnlProducts.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dgvProductDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlMoreDetails.SuspendLayout()
        Me.pnlTrackable.SuspendLayout()
        CType(Me.dgvTrackableInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNonTrackable.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlFilterContainer.SuspendLayout()
        Me.pnlFilterSimple.SuspendLayout()
        Me.pnlFilterAdvance.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlProducts
        '
        Me.pnlProducts.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlProducts.Controls.Add(Me.Panel3)
        Me.pnlProducts.Controls.Add(Me.Panel4)
        Me.pnlProducts.Controls.Add(Me.Panel2)
        Me.pnlProducts.Controls.Add(Me.Panel1)
        Me.pnlProducts.Controls.Add(Me.GroupBox2)
        Me.pnlProducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProducts.Location = New System.Drawing.Point(10, 60)
        Me.pnlProducts.Name = "pnlProducts"
        Me.pnlProducts.Size = New System.Drawing.Size(814, 274)
        Me.pnlProducts.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel3.Controls.Add(Me.dgvProductDetails)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 11)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(719, 249)
        Me.Panel3.TabIndex = 4
        '
        'dgvProductDetails
        '
        Me.dgvProductDetails.AllowUserToResizeRows = False
        Me.dgvProductDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvProductDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvProductDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductCode, Me.SupplierProductCode, Me.ProductName, Me.ProductCategory, Me.QTYReceived, Me.QtyRejected, Me.QtyDisregarded, Me.ProductPrice, Me.Total, Me.OrderQuantity, Me.QtyOutstanding, Me.TotalReceived, Me.TotalRejected, Me.TotalDisregarded, Me.bNotInPO})
        Me.dgvProductDetails.Location = New System.Drawing.Point(2, -3)
        Me.dgvProductDetails.Name = "dgvProductDetails"
        Me.dgvProductDetails.RowHeadersWidth = 22
        Me.dgvProductDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvProductDetails.Size = New System.Drawing.Size(712, 254)
        Me.dgvProductDetails.StandardTab = True
        Me.dgvProductDetails.TabIndex = 0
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
        'bNotInPO
        '
        Me.bNotInPO.HeaderText = "bNotInPO"
        Me.bNotInPO.Name = "bNotInPO"
        Me.bNotInPO.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel4.Controls.Add(Me.btnAddNew)
        Me.Panel4.Controls.Add(Me.btnReceive)
        Me.Panel4.Controls.Add(Me.btnUndoDisregard)
        Me.Panel4.Controls.Add(Me.btnDisregard)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(719, 11)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(95, 249)
        Me.Panel4.TabIndex = 5
        '
        'btnAddNew
        '
        Me.btnAddNew.BackgroundImage = CType(resources.GetObject("btnAddNew.BackgroundImage"), System.Drawing.Image)
        Me.btnAddNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddNew.Image = WinResourceFile.ss_sub_grn_add
        Me.btnAddNew.Location = New System.Drawing.Point(5, 130)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(90, 38)
        Me.btnAddNew.TabIndex = 0
        Me.btnAddNew.Text = " Add  Product"
        Me.btnAddNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddNew.Visible = False
        '
        'btnReceive
        '
        Me.btnReceive.BackgroundImage = CType(resources.GetObject("btnReceive.BackgroundImage"), System.Drawing.Image)
        Me.btnReceive.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReceive.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReceive.Image = WinResourceFile.ss_sub_receive_product
        Me.btnReceive.Location = New System.Drawing.Point(5, 1)
        Me.btnReceive.Name = "btnReceive"
        Me.btnReceive.Size = New System.Drawing.Size(90, 38)
        Me.btnReceive.TabIndex = 1
        Me.btnReceive.Text = "Receive"
        Me.btnReceive.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReceive.UseVisualStyleBackColor = True
        '
        'btnUndoDisregard
        '
        Me.btnUndoDisregard.BackgroundImage = CType(resources.GetObject("btnUndoDisregard.BackgroundImage"), System.Drawing.Image)
        Me.btnUndoDisregard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndoDisregard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndoDisregard.Image = WinResourceFile.ss_sub_undo_disregard
        Me.btnUndoDisregard.Location = New System.Drawing.Point(5, 87)
        Me.btnUndoDisregard.Name = "btnUndoDisregard"
        Me.btnUndoDisregard.Size = New System.Drawing.Size(90, 38)
        Me.btnUndoDisregard.TabIndex = 3
        Me.btnUndoDisregard.Text = "Undo Disregard"
        Me.btnUndoDisregard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndoDisregard.UseVisualStyleBackColor = True
        Me.btnUndoDisregard.Visible = False
        '
        'btnDisregard
        '
        Me.btnDisregard.BackgroundImage = CType(resources.GetObject("btnDisregard.BackgroundImage"), System.Drawing.Image)
        Me.btnDisregard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDisregard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDisregard.Image = WinResourceFile.ss_sub_disregard
        Me.btnDisregard.Location = New System.Drawing.Point(5, 44)
        Me.btnDisregard.Name = "btnDisregard"
        Me.btnDisregard.Size = New System.Drawing.Size(90, 38)
        Me.btnDisregard.TabIndex = 2
        Me.btnDisregard.Text = "Disregard"
        Me.btnDisregard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDisregard.UseVisualStyleBackColor = True
        Me.btnDisregard.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel2.Controls.Add(Me.GroupBox4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(814, 11)
        Me.Panel2.TabIndex = 306
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox4.Location = New System.Drawing.Point(-13, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(840, 1)
        Me.GroupBox4.TabIndex = 316
        Me.GroupBox4.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 260)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(814, 14)
        Me.Panel1.TabIndex = 305
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(-13, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(840, 1)
        Me.GroupBox1.TabIndex = 315
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(2, 265)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(820, 1)
        Me.GroupBox2.TabIndex = 304
        Me.GroupBox2.TabStop = False
        '
        'pnlMoreDetails
        '
        Me.pnlMoreDetails.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlMoreDetails.Controls.Add(Me.GroupBox3)
        Me.pnlMoreDetails.Controls.Add(Me.pnlTrackable)
        Me.pnlMoreDetails.Controls.Add(Me.pnlNonTrackable)
        Me.pnlMoreDetails.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMoreDetails.Location = New System.Drawing.Point(10, 334)
        Me.pnlMoreDetails.Name = "pnlMoreDetails"
        Me.pnlMoreDetails.Size = New System.Drawing.Size(814, 199)
        Me.pnlMoreDetails.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.Location = New System.Drawing.Point(2, 192)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(840, 1)
        Me.GroupBox3.TabIndex = 314
        Me.GroupBox3.TabStop = False
        '
        'pnlTrackable
        '
        Me.pnlTrackable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTrackable.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlTrackable.Controls.Add(Me.rbtnReturnPool)
        Me.pnlTrackable.Controls.Add(Me.rbtnInStock)
        Me.pnlTrackable.Controls.Add(Me.rbtnAll)
        Me.pnlTrackable.Controls.Add(Me.chkSelectAll)
        Me.pnlTrackable.Controls.Add(Me.btnUndoReceive)
        Me.pnlTrackable.Controls.Add(Me.btnUndoReject)
        Me.pnlTrackable.Controls.Add(Me.btnReject)
        Me.pnlTrackable.Controls.Add(Me.dgvTrackableInfo)
        Me.pnlTrackable.Location = New System.Drawing.Point(0, 0)
        Me.pnlTrackable.Name = "pnlTrackable"
        Me.pnlTrackable.Size = New System.Drawing.Size(834, 199)
        Me.pnlTrackable.TabIndex = 6
        '
        'rbtnReturnPool
        '
        Me.rbtnReturnPool.BackColor = My.MySettings.Default.RadioButtonBackColor
        Me.rbtnReturnPool.Location = New System.Drawing.Point(139, 2)
        Me.rbtnReturnPool.Name = "rbtnReturnPool"
        Me.rbtnReturnPool.Size = New System.Drawing.Size(91, 33)
        Me.rbtnReturnPool.TabIndex = 2
        Me.rbtnReturnPool.TabStop = True
        Me.rbtnReturnPool.Text = "Return Pool"
        Me.rbtnReturnPool.UseVisualStyleBackColor = False
        '
        'rbtnInStock
        '
        Me.rbtnInStock.BackColor = My.MySettings.Default.RadioButtonBackColor
        Me.rbtnInStock.Location = New System.Drawing.Point(59, 2)
        Me.rbtnInStock.Name = "rbtnInStock"
        Me.rbtnInStock.Size = New System.Drawing.Size(75, 33)
        Me.rbtnInStock.TabIndex = 1
        Me.rbtnInStock.TabStop = True
        Me.rbtnInStock.Text = "In Stock"
        Me.rbtnInStock.UseVisualStyleBackColor = False
        '
        'rbtnAll
        '
        Me.rbtnAll.BackColor = My.MySettings.Default.RadioButtonBackColor
        Me.rbtnAll.Checked = True
        Me.rbtnAll.Location = New System.Drawing.Point(4, 2)
        Me.rbtnAll.Name = "rbtnAll"
        Me.rbtnAll.Size = New System.Drawing.Size(75, 33)
        Me.rbtnAll.TabIndex = 0
        Me.rbtnAll.TabStop = True
        Me.rbtnAll.Text = "All"
        Me.rbtnAll.UseVisualStyleBackColor = False
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkSelectAll.Location = New System.Drawing.Point(3, 176)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkSelectAll.TabIndex = 4
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = False
        '
        'btnUndoReceive
        '
        Me.btnUndoReceive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndoReceive.BackgroundImage = CType(resources.GetObject("btnUndoReceive.BackgroundImage"), System.Drawing.Image)
        Me.btnUndoReceive.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndoReceive.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndoReceive.Image = WinResourceFile.ss_sub_undo_receive
        Me.btnUndoReceive.Location = New System.Drawing.Point(724, 48)
        Me.btnUndoReceive.Name = "btnUndoReceive"
        Me.btnUndoReceive.Size = New System.Drawing.Size(90, 38)
        Me.btnUndoReceive.TabIndex = 5
        Me.btnUndoReceive.Text = "Undo Receive"
        Me.btnUndoReceive.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndoReceive.UseVisualStyleBackColor = True
        '
        'btnUndoReject
        '
        Me.btnUndoReject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndoReject.BackgroundImage = CType(resources.GetObject("btnUndoReject.BackgroundImage"), System.Drawing.Image)
        Me.btnUndoReject.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndoReject.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndoReject.Image = WinResourceFile.ss_sub_undo_reject
        Me.btnUndoReject.Location = New System.Drawing.Point(724, 134)
        Me.btnUndoReject.Name = "btnUndoReject"
        Me.btnUndoReject.Size = New System.Drawing.Size(90, 38)
        Me.btnUndoReject.TabIndex = 7
        Me.btnUndoReject.Text = "Undo Reject"
        Me.btnUndoReject.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndoReject.UseVisualStyleBackColor = True
        '
        'btnReject
        '
        Me.btnReject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReject.BackgroundImage = CType(resources.GetObject("btnReject.BackgroundImage"), System.Drawing.Image)
        Me.btnReject.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReject.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReject.Image = WinResourceFile.ss_sub_reject
        Me.btnReject.Location = New System.Drawing.Point(724, 91)
        Me.btnReject.Name = "btnReject"
        Me.btnReject.Size = New System.Drawing.Size(90, 38)
        Me.btnReject.TabIndex = 6
        Me.btnReject.Text = "Reject"
        Me.btnReject.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReject.UseVisualStyleBackColor = True
        '
        'dgvTrackableInfo
        '
        Me.dgvTrackableInfo.AllowUserToResizeRows = False
        Me.dgvTrackableInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTrackableInfo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvTrackableInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTrackableInfo.Location = New System.Drawing.Point(2, 50)
        Me.dgvTrackableInfo.Name = "dgvTrackableInfo"
        Me.dgvTrackableInfo.RowHeadersVisible = False
        Me.dgvTrackableInfo.RowHeadersWidth = 22
        Me.dgvTrackableInfo.Size = New System.Drawing.Size(716, 111)
        Me.dgvTrackableInfo.StandardTab = True
        Me.dgvTrackableInfo.TabIndex = 3
        '
        'pnlNonTrackable
        '
        Me.pnlNonTrackable.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlNonTrackable.Controls.Add(Me.lblRejectedQty)
        Me.pnlNonTrackable.Controls.Add(Me.lblReceivedQty)
        Me.pnlNonTrackable.Controls.Add(Me.lblOrderedQty)
        Me.pnlNonTrackable.Controls.Add(Me.Label8)
        Me.pnlNonTrackable.Controls.Add(Me.Label9)
        Me.pnlNonTrackable.Controls.Add(Me.Label10)
        Me.pnlNonTrackable.Controls.Add(Me.Label5)
        Me.pnlNonTrackable.Controls.Add(Me.Label6)
        Me.pnlNonTrackable.Controls.Add(Me.Label7)
        Me.pnlNonTrackable.Controls.Add(Me.txtNTUndoReject)
        Me.pnlNonTrackable.Controls.Add(Me.txtNTReject)
        Me.pnlNonTrackable.Controls.Add(Me.txtNTUndoReceive)
        Me.pnlNonTrackable.Controls.Add(Me.btnNonTrckbleUndoRecve)
        Me.pnlNonTrackable.Controls.Add(Me.btnNonTrckbleUndoReject)
        Me.pnlNonTrackable.Controls.Add(Me.btnNonTrckbleReject)
        Me.pnlNonTrackable.Location = New System.Drawing.Point(2, 0)
        Me.pnlNonTrackable.Name = "pnlNonTrackable"
        Me.pnlNonTrackable.Size = New System.Drawing.Size(834, 199)
        Me.pnlNonTrackable.TabIndex = 7
        '
        'lblRejectedQty
        '
        Me.lblRejectedQty.BackColor = System.Drawing.Color.Transparent
        Me.lblRejectedQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRejectedQty.Location = New System.Drawing.Point(107, 108)
        Me.lblRejectedQty.Name = "lblRejectedQty"
        Me.lblRejectedQty.Size = New System.Drawing.Size(40, 21)
        Me.lblRejectedQty.TabIndex = 341
        Me.lblRejectedQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblReceivedQty
        '
        Me.lblReceivedQty.BackColor = System.Drawing.Color.Transparent
        Me.lblReceivedQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceivedQty.Location = New System.Drawing.Point(107, 65)
        Me.lblReceivedQty.Name = "lblReceivedQty"
        Me.lblReceivedQty.Size = New System.Drawing.Size(40, 21)
        Me.lblReceivedQty.TabIndex = 340
        Me.lblReceivedQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrderedQty
        '
        Me.lblOrderedQty.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderedQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderedQty.Location = New System.Drawing.Point(107, 23)
        Me.lblOrderedQty.Name = "lblOrderedQty"
        Me.lblOrderedQty.Size = New System.Drawing.Size(40, 21)
        Me.lblOrderedQty.TabIndex = 339
        Me.lblOrderedQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(321, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 13)
        Me.Label8.TabIndex = 338
        Me.Label8.Text = "Quantity to Undo Reject:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(321, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 13)
        Me.Label9.TabIndex = 337
        Me.Label9.Text = "Quantity to Reject:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(321, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(135, 13)
        Me.Label10.TabIndex = 336
        Me.Label10.Text = "Quantity to Undo Receive:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(3, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 13)
        Me.Label5.TabIndex = 334
        Me.Label5.Text = "Rejected Quantity:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(3, 69)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 13)
        Me.Label6.TabIndex = 332
        Me.Label6.Text = "Received Quantity:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(3, 27)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 13)
        Me.Label7.TabIndex = 330
        Me.Label7.Text = "Ordered Quantity:"
        '
        'txtNTUndoReject
        '
        Me.txtNTUndoReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNTUndoReject.Location = New System.Drawing.Point(463, 108)
        Me.txtNTUndoReject.MaxLength = 4
        Me.txtNTUndoReject.Name = "txtNTUndoReject"
        Me.txtNTUndoReject.Size = New System.Drawing.Size(63, 21)
        Me.txtNTUndoReject.TabIndex = 4
        '
        'txtNTReject
        '
        Me.txtNTReject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNTReject.Location = New System.Drawing.Point(463, 65)
        Me.txtNTReject.MaxLength = 4
        Me.txtNTReject.Name = "txtNTReject"
        Me.txtNTReject.Size = New System.Drawing.Size(63, 21)
        Me.txtNTReject.TabIndex = 2
        '
        'txtNTUndoReceive
        '
        Me.txtNTUndoReceive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNTUndoReceive.Location = New System.Drawing.Point(463, 23)
        Me.txtNTUndoReceive.MaxLength = 4
        Me.txtNTUndoReceive.Name = "txtNTUndoReceive"
        Me.txtNTUndoReceive.Size = New System.Drawing.Size(63, 21)
        Me.txtNTUndoReceive.TabIndex = 0
        '
        'btnNonTrckbleUndoRecve
        '
        Me.btnNonTrckbleUndoRecve.BackgroundImage = CType(resources.GetObject("btnNonTrckbleUndoRecve.BackgroundImage"), System.Drawing.Image)
        Me.btnNonTrckbleUndoRecve.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNonTrckbleUndoRecve.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNonTrckbleUndoRecve.Image = WinResourceFile.ss_sub_undo_receive
        Me.btnNonTrckbleUndoRecve.Location = New System.Drawing.Point(532, 14)
        Me.btnNonTrckbleUndoRecve.Name = "btnNonTrckbleUndoRecve"
        Me.btnNonTrckbleUndoRecve.Size = New System.Drawing.Size(90, 38)
        Me.btnNonTrckbleUndoRecve.TabIndex = 1
        Me.btnNonTrckbleUndoRecve.Text = "Undo Receive"
        Me.btnNonTrckbleUndoRecve.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNonTrckbleUndoRecve.UseVisualStyleBackColor = True
        '
        'btnNonTrckbleUndoReject
        '
        Me.btnNonTrckbleUndoReject.BackgroundImage = CType(resources.GetObject("btnNonTrckbleUndoReject.BackgroundImage"), System.Drawing.Image)
        Me.btnNonTrckbleUndoReject.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNonTrckbleUndoReject.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNonTrckbleUndoReject.Image = WinResourceFile.ss_sub_undo_reject
        Me.btnNonTrckbleUndoReject.Location = New System.Drawing.Point(532, 99)
        Me.btnNonTrckbleUndoReject.Name = "btnNonTrckbleUndoReject"
        Me.btnNonTrckbleUndoReject.Size = New System.Drawing.Size(90, 38)
        Me.btnNonTrckbleUndoReject.TabIndex = 5
        Me.btnNonTrckbleUndoReject.Text = "Undo Reject"
        Me.btnNonTrckbleUndoReject.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNonTrckbleUndoReject.UseVisualStyleBackColor = True
        '
        'btnNonTrckbleReject
        '
        Me.btnNonTrckbleReject.BackgroundImage = CType(resources.GetObject("btnNonTrckbleReject.BackgroundImage"), System.Drawing.Image)
        Me.btnNonTrckbleReject.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNonTrckbleReject.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNonTrckbleReject.Image = WinResourceFile.ss_sub_reject
        Me.btnNonTrckbleReject.Location = New System.Drawing.Point(532, 56)
        Me.btnNonTrckbleReject.Name = "btnNonTrckbleReject"
        Me.btnNonTrckbleReject.Size = New System.Drawing.Size(90, 38)
        Me.btnNonTrckbleReject.TabIndex = 3
        Me.btnNonTrckbleReject.Text = "Reject"
        Me.btnNonTrckbleReject.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNonTrckbleReject.UseVisualStyleBackColor = True
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlBottom.Controls.Add(Me.btnOK)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(10, 533)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(814, 43)
        Me.pnlBottom.TabIndex = 8
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(629, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(724, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pnlFilterContainer
        '
        Me.pnlFilterContainer.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFilterContainer.Controls.Add(Me.pnlFilterSimple)
        Me.pnlFilterContainer.Controls.Add(Me.pnlFilterAdvance)
        Me.pnlFilterContainer.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilterContainer.Location = New System.Drawing.Point(10, 10)
        Me.pnlFilterContainer.Name = "pnlFilterContainer"
        Me.pnlFilterContainer.Size = New System.Drawing.Size(814, 50)
        Me.pnlFilterContainer.TabIndex = 0
        '
        'pnlFilterSimple
        '
        Me.pnlFilterSimple.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFilterSimple.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFilterSimple.Controls.Add(Me.lblAdvance)
        Me.pnlFilterSimple.Controls.Add(Me.txtProductCode)
        Me.pnlFilterSimple.Controls.Add(Me.Label1)
        Me.pnlFilterSimple.Controls.Add(Me.btnApplyFilter)
        Me.pnlFilterSimple.Controls.Add(Me.btnClearFilter)
        Me.pnlFilterSimple.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFilterSimple.Location = New System.Drawing.Point(0, 0)
        Me.pnlFilterSimple.Name = "pnlFilterSimple"
        Me.pnlFilterSimple.Size = New System.Drawing.Size(814, 50)
        Me.pnlFilterSimple.TabIndex = 0
        '
        'lblAdvance
        '
        Me.lblAdvance.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdvance.Location = New System.Drawing.Point(662, 27)
        Me.lblAdvance.Name = "lblAdvance"
        Me.lblAdvance.Size = New System.Drawing.Size(149, 17)
        Me.lblAdvance.TabIndex = 7
        Me.lblAdvance.TabStop = True
        Me.lblAdvance.Text = "Advanced >>"
        Me.lblAdvance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtProductCode
        '
        Me.txtProductCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProductCode.Location = New System.Drawing.Point(120, 10)
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(233, 21)
        Me.txtProductCode.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Product Code/Barcode:"
        '
        'btnApplyFilter
        '
        Me.btnApplyFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyFilter.BackgroundImage = CType(resources.GetObject("btnApplyFilter.BackgroundImage"), System.Drawing.Image)
        Me.btnApplyFilter.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnApplyFilter.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnApplyFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyFilter.Image = CType(resources.GetObject("btnApplyFilter.Image"), System.Drawing.Image)
        Me.btnApplyFilter.Location = New System.Drawing.Point(358, 1)
        Me.btnApplyFilter.Name = "btnApplyFilter"
        Me.btnApplyFilter.Size = New System.Drawing.Size(90, 38)
        Me.btnApplyFilter.TabIndex = 1
        Me.btnApplyFilter.Text = "Apply Filter"
        Me.btnApplyFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClearFilter
        '
        Me.btnClearFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearFilter.BackgroundImage = CType(resources.GetObject("btnClearFilter.BackgroundImage"), System.Drawing.Image)
        Me.btnClearFilter.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClearFilter.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClearFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearFilter.Image = CType(resources.GetObject("btnClearFilter.Image"), System.Drawing.Image)
        Me.btnClearFilter.Location = New System.Drawing.Point(453, 1)
        Me.btnClearFilter.Name = "btnClearFilter"
        Me.btnClearFilter.Size = New System.Drawing.Size(90, 38)
        Me.btnClearFilter.TabIndex = 2
        Me.btnClearFilter.Text = "Clear Filter"
        Me.btnClearFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlFilterAdvance
        '
        Me.pnlFilterAdvance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFilterAdvance.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFilterAdvance.Controls.Add(Me.chkOutstandingOnly)
        Me.pnlFilterAdvance.Controls.Add(Me.cmbProductCategory)
        Me.pnlFilterAdvance.Controls.Add(Me.Label3)
        Me.pnlFilterAdvance.Controls.Add(Me.Label4)
        Me.pnlFilterAdvance.Controls.Add(Me.cmbDepartment)
        Me.pnlFilterAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFilterAdvance.Location = New System.Drawing.Point(0, 52)
        Me.pnlFilterAdvance.Name = "pnlFilterAdvance"
        Me.pnlFilterAdvance.Size = New System.Drawing.Size(814, 50)
        Me.pnlFilterAdvance.TabIndex = 2
        '
        'chkOutstandingOnly
        '
        Me.chkOutstandingOnly.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkOutstandingOnly.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.chkOutstandingOnly.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.chkOutstandingOnly.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutstandingOnly.Location = New System.Drawing.Point(530, 27)
        Me.chkOutstandingOnly.Name = "chkOutstandingOnly"
        Me.chkOutstandingOnly.Size = New System.Drawing.Size(193, 22)
        Me.chkOutstandingOnly.TabIndex = 0
        Me.chkOutstandingOnly.Text = "Display outstanding products only"
        Me.chkOutstandingOnly.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkOutstandingOnly.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkOutstandingOnly.UseVisualStyleBackColor = False
        '
        'cmbProductCategory
        '
        Me.cmbProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductCategory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProductCategory.Location = New System.Drawing.Point(120, 1)
        Me.cmbProductCategory.Name = "cmbProductCategory"
        Me.cmbProductCategory.Size = New System.Drawing.Size(233, 21)
        Me.cmbProductCategory.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Product category:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Department:"
        '
        'cmbDepartment
        '
        Me.cmbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepartment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDepartment.Location = New System.Drawing.Point(120, 27)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(233, 21)
        Me.cmbDepartment.TabIndex = 2
        '
        'frmInternalReceiveAdvance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(834, 586)
        Me.Controls.Add(Me.pnlProducts)
        Me.Controls.Add(Me.pnlMoreDetails)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlFilterContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmInternalReceiveAdvance"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "advanced options"
        Me.pnlProducts.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.dgvProductDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlMoreDetails.ResumeLayout(False)
        Me.pnlTrackable.ResumeLayout(False)
        Me.pnlTrackable.PerformLayout()
        CType(Me.dgvTrackableInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNonTrackable.ResumeLayout(False)
        Me.pnlNonTrackable.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlFilterContainer.ResumeLayout(False)
        Me.pnlFilterSimple.ResumeLayout(False)
        Me.pnlFilterSimple.PerformLayout()
        Me.pnlFilterAdvance.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
