<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupplierReturnNoteDetail
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupplierReturnNoteDetail))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.dgvItems = New System.Windows.Forms.DataGridView
        Me.bReturned = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.QuantitySelected = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IProductCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IProductName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TrackableDetails = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IReturnPoolQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IAuthorizationCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SupplierReturnReasonID = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.GRNReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GoodReceivedDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PurchaseOrderReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SaleOrderReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ReturnOrderReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ROReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SupplierInvoiceNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SupplierReturnPolicy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StockAge = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProductPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvProducts = New System.Windows.Forms.DataGridView
        Me.bReturnAll = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ProductCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProductName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Quantity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QtyInReturnPool = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SupplierAuthorisationReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtScanItem = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblSupplier = New System.Windows.Forms.Label
        Me.lblReturnSite = New System.Windows.Forms.Label
        Me.pnlSearchFilter = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.lblTrackableNumber = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbTrackableFormat = New System.Windows.Forms.ComboBox
        Me.tbxProductName = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtTrackableNumber = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.tbxProductCode = New System.Windows.Forms.TextBox
        Me.tbxBarCode = New System.Windows.Forms.TextBox
        Me.cbxSelectedOnly = New System.Windows.Forms.CheckBox
        Me.cbxAllProducts = New System.Windows.Forms.CheckBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.pnlSearchFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(760, 575)
        Me.Panel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel3.Controls.Add(Me.pnlFooter)
        Me.Panel3.Controls.Add(Me.dgvItems)
        Me.Panel3.Controls.Add(Me.dgvProducts)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 219)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(760, 356)
        Me.Panel3.TabIndex = 16
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFooter.Controls.Add(Me.chkSelectAll)
        Me.pnlFooter.Controls.Add(Me.GroupBox4)
        Me.pnlFooter.Controls.Add(Me.btnOK)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 288)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(760, 68)
        Me.pnlFooter.TabIndex = 1
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Location = New System.Drawing.Point(3, 4)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkSelectAll.TabIndex = 264
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox4.Location = New System.Drawing.Point(-7, 21)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(775, 1)
        Me.GroupBox4.TabIndex = 263
        Me.GroupBox4.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(575, 29)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(670, 29)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'dgvItems
        '
        Me.dgvItems.AllowUserToResizeRows = False
        Me.dgvItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.bReturned, Me.QuantitySelected, Me.IProductCode, Me.IProductName, Me.TrackableDetails, Me.IReturnPoolQty, Me.IAuthorizationCode, Me.SupplierReturnReasonID, Me.GRNReference, Me.GoodReceivedDate, Me.PurchaseOrderReference, Me.SaleOrderReference, Me.ReturnOrderReference, Me.ROReference, Me.SupplierInvoiceNumber, Me.SupplierReturnPolicy, Me.StockAge, Me.ProductPrice})
        Me.dgvItems.Location = New System.Drawing.Point(0, 3)
        Me.dgvItems.Name = "dgvItems"
        Me.dgvItems.RowHeadersWidth = 22
        Me.dgvItems.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvItems.Size = New System.Drawing.Size(759, 279)
        Me.dgvItems.TabIndex = 0
        '
        'bReturned
        '
        Me.bReturned.HeaderText = "Return"
        Me.bReturned.Name = "bReturned"
        '
        'QuantitySelected
        '
        Me.QuantitySelected.HeaderText = "Quantity"
        Me.QuantitySelected.Name = "QuantitySelected"
        '
        'IProductCode
        '
        Me.IProductCode.HeaderText = "Product Code"
        Me.IProductCode.Name = "IProductCode"
        '
        'IProductName
        '
        Me.IProductName.HeaderText = "Product Name"
        Me.IProductName.Name = "IProductName"
        '
        'TrackableDetails
        '
        Me.TrackableDetails.HeaderText = "TrackableDetails"
        Me.TrackableDetails.Name = "TrackableDetails"
        '
        'IReturnPoolQty
        '
        Me.IReturnPoolQty.HeaderText = "Return Pool Qty"
        Me.IReturnPoolQty.Name = "IReturnPoolQty"
        '
        'IAuthorizationCode
        '
        Me.IAuthorizationCode.HeaderText = "RA Number"
        Me.IAuthorizationCode.Name = "IAuthorizationCode"
        '
        'SupplierReturnReasonID
        '
        Me.SupplierReturnReasonID.HeaderText = "Return Reason"
        Me.SupplierReturnReasonID.Name = "SupplierReturnReasonID"
        '
        'GRNReference
        '
        Me.GRNReference.HeaderText = "GRNReference"
        Me.GRNReference.Name = "GRNReference"
        '
        'GoodReceivedDate
        '
        Me.GoodReceivedDate.HeaderText = "Good Received Date"
        Me.GoodReceivedDate.Name = "GoodReceivedDate"
        '
        'PurchaseOrderReference
        '
        Me.PurchaseOrderReference.HeaderText = "PurchaseOrderReference"
        Me.PurchaseOrderReference.Name = "PurchaseOrderReference"
        '
        'SaleOrderReference
        '
        Me.SaleOrderReference.HeaderText = "SaleOrderReference"
        Me.SaleOrderReference.Name = "SaleOrderReference"
        '
        'ReturnOrderReference
        '
        Me.ReturnOrderReference.HeaderText = "ReturnOrderReference"
        Me.ReturnOrderReference.Name = "ReturnOrderReference"
        '
        'ROReference
        '
        Me.ROReference.HeaderText = "ROReference"
        Me.ROReference.Name = "ROReference"
        '
        'SupplierInvoiceNumber
        '
        Me.SupplierInvoiceNumber.HeaderText = "Supplier Invoice Number"
        Me.SupplierInvoiceNumber.Name = "SupplierInvoiceNumber"
        '
        'SupplierReturnPolicy
        '
        Me.SupplierReturnPolicy.HeaderText = "Supplier Return Policy"
        Me.SupplierReturnPolicy.Name = "SupplierReturnPolicy"
        '
        'StockAge
        '
        Me.StockAge.HeaderText = "Stock Age"
        Me.StockAge.Name = "StockAge"
        '
        'ProductPrice
        '
        Me.ProductPrice.HeaderText = "Product Price"
        Me.ProductPrice.Name = "ProductPrice"
        '
        'dgvProducts
        '
        Me.dgvProducts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProducts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.bReturnAll, Me.ProductCode, Me.ProductName, Me.Quantity, Me.QtyInReturnPool, Me.SupplierAuthorisationReference})
        Me.dgvProducts.Location = New System.Drawing.Point(15, 101)
        Me.dgvProducts.Name = "dgvProducts"
        Me.dgvProducts.RowHeadersWidth = 22
        Me.dgvProducts.Size = New System.Drawing.Size(725, 74)
        Me.dgvProducts.TabIndex = 17
        Me.dgvProducts.Visible = False
        '
        'bReturnAll
        '
        Me.bReturnAll.HeaderText = "Return All"
        Me.bReturnAll.Name = "bReturnAll"
        Me.bReturnAll.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.bReturnAll.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'ProductCode
        '
        Me.ProductCode.HeaderText = "Product Code"
        Me.ProductCode.Name = "ProductCode"
        Me.ProductCode.Width = 250
        '
        'ProductName
        '
        Me.ProductName.HeaderText = "Product Name"
        Me.ProductName.Name = "ProductName"
        Me.ProductName.Width = 200
        '
        'Quantity
        '
        Me.Quantity.HeaderText = "Selected Qty"
        Me.Quantity.Name = "Quantity"
        '
        'QtyInReturnPool
        '
        Me.QtyInReturnPool.HeaderText = "Return Pool Qty"
        Me.QtyInReturnPool.Name = "QtyInReturnPool"
        Me.QtyInReturnPool.Width = 250
        '
        'SupplierAuthorisationReference
        '
        Me.SupplierAuthorisationReference.HeaderText = "Authorization Code"
        Me.SupplierAuthorisationReference.Name = "SupplierAuthorisationReference"
        Me.SupplierAuthorisationReference.Width = 200
        '
        'Panel2
        '
        Me.Panel2.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.txtScanItem)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lblSupplier)
        Me.Panel2.Controls.Add(Me.lblReturnSite)
        Me.Panel2.Controls.Add(Me.pnlSearchFilter)
        Me.Panel2.Controls.Add(Me.cbxSelectedOnly)
        Me.Panel2.Controls.Add(Me.cbxAllProducts)
        Me.Panel2.Controls.Add(Me.btnSearch)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(760, 219)
        Me.Panel2.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(-7, 207)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(775, 1)
        Me.GroupBox1.TabIndex = 219
        Me.GroupBox1.TabStop = False
        '
        'txtScanItem
        '
        Me.txtScanItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanItem.Location = New System.Drawing.Point(146, 2)
        Me.txtScanItem.MaxLength = 50
        Me.txtScanItem.Name = "txtScanItem"
        Me.txtScanItem.Size = New System.Drawing.Size(180, 21)
        Me.txtScanItem.TabIndex = 0
        '
        'Label26
        '
        Me.Label26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(0, 1)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(136, 13)
        Me.Label26.TabIndex = 216
        Me.Label26.Text = "Scan Product Barcode/" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(0, 45)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(775, 1)
        Me.GroupBox2.TabIndex = 214
        Me.GroupBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(438, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 213
        Me.Label3.Text = "Supplier:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 212
        Me.Label2.Text = "Return Site:"
        '
        'lblSupplier
        '
        Me.lblSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplier.Location = New System.Drawing.Point(546, 49)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(216, 16)
        Me.lblSupplier.TabIndex = 209
        Me.lblSupplier.Text = "Supplier"
        '
        'lblReturnSite
        '
        Me.lblReturnSite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReturnSite.Location = New System.Drawing.Point(90, 49)
        Me.lblReturnSite.Name = "lblReturnSite"
        Me.lblReturnSite.Size = New System.Drawing.Size(184, 16)
        Me.lblReturnSite.TabIndex = 208
        Me.lblReturnSite.Text = "Site "
        '
        'pnlSearchFilter
        '
        Me.pnlSearchFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSearchFilter.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlSearchFilter.Controls.Add(Me.Label4)
        Me.pnlSearchFilter.Controls.Add(Me.cmbLocation)
        Me.pnlSearchFilter.Controls.Add(Me.lblTrackableNumber)
        Me.pnlSearchFilter.Controls.Add(Me.Label1)
        Me.pnlSearchFilter.Controls.Add(Me.cmbTrackableFormat)
        Me.pnlSearchFilter.Controls.Add(Me.tbxProductName)
        Me.pnlSearchFilter.Controls.Add(Me.Label13)
        Me.pnlSearchFilter.Controls.Add(Me.Label15)
        Me.pnlSearchFilter.Controls.Add(Me.txtTrackableNumber)
        Me.pnlSearchFilter.Controls.Add(Me.Label16)
        Me.pnlSearchFilter.Controls.Add(Me.tbxProductCode)
        Me.pnlSearchFilter.Controls.Add(Me.tbxBarCode)
        Me.pnlSearchFilter.Location = New System.Drawing.Point(0, 65)
        Me.pnlSearchFilter.Name = "pnlSearchFilter"
        Me.pnlSearchFilter.Size = New System.Drawing.Size(760, 84)
        Me.pnlSearchFilter.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(0, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Location:"
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.Location = New System.Drawing.Point(90, 8)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(213, 21)
        Me.cmbLocation.TabIndex = 0
        '
        'lblTrackableNumber
        '
        Me.lblTrackableNumber.AutoSize = True
        Me.lblTrackableNumber.Location = New System.Drawing.Point(438, 38)
        Me.lblTrackableNumber.Name = "lblTrackableNumber"
        Me.lblTrackableNumber.Size = New System.Drawing.Size(97, 13)
        Me.lblTrackableNumber.TabIndex = 11
        Me.lblTrackableNumber.Text = "Trackable Number:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(438, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Trackable Format:"
        Me.Label1.Visible = False
        '
        'cmbTrackableFormat
        '
        Me.cmbTrackableFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrackableFormat.Location = New System.Drawing.Point(545, 8)
        Me.cmbTrackableFormat.Name = "cmbTrackableFormat"
        Me.cmbTrackableFormat.Size = New System.Drawing.Size(213, 21)
        Me.cmbTrackableFormat.TabIndex = 3
        Me.cmbTrackableFormat.Visible = False
        '
        'tbxProductName
        '
        Me.tbxProductName.Location = New System.Drawing.Point(90, 34)
        Me.tbxProductName.Name = "tbxProductName"
        Me.tbxProductName.Size = New System.Drawing.Size(213, 21)
        Me.tbxProductName.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(0, 37)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 14)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Product Name:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(0, 62)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "Product Code:"
        '
        'txtTrackableNumber
        '
        Me.txtTrackableNumber.Enabled = False
        Me.txtTrackableNumber.Location = New System.Drawing.Point(545, 34)
        Me.txtTrackableNumber.Name = "txtTrackableNumber"
        Me.txtTrackableNumber.Size = New System.Drawing.Size(213, 21)
        Me.txtTrackableNumber.TabIndex = 4
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(438, 63)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 14)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Barcode:"
        '
        'tbxProductCode
        '
        Me.tbxProductCode.Location = New System.Drawing.Point(90, 60)
        Me.tbxProductCode.Name = "tbxProductCode"
        Me.tbxProductCode.Size = New System.Drawing.Size(213, 21)
        Me.tbxProductCode.TabIndex = 2
        '
        'tbxBarCode
        '
        Me.tbxBarCode.Location = New System.Drawing.Point(545, 60)
        Me.tbxBarCode.Name = "tbxBarCode"
        Me.tbxBarCode.Size = New System.Drawing.Size(213, 21)
        Me.tbxBarCode.TabIndex = 5
        '
        'cbxSelectedOnly
        '
        Me.cbxSelectedOnly.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.cbxSelectedOnly.CheckAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cbxSelectedOnly.Image = CType(resources.GetObject("cbxSelectedOnly.Image"), System.Drawing.Image)
        Me.cbxSelectedOnly.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cbxSelectedOnly.Location = New System.Drawing.Point(233, 151)
        Me.cbxSelectedOnly.Name = "cbxSelectedOnly"
        Me.cbxSelectedOnly.Size = New System.Drawing.Size(142, 52)
        Me.cbxSelectedOnly.TabIndex = 2
        Me.cbxSelectedOnly.Text = "Selected Products Only"
        Me.cbxSelectedOnly.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cbxSelectedOnly.UseVisualStyleBackColor = False
        '
        'cbxAllProducts
        '
        Me.cbxAllProducts.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.cbxAllProducts.CheckAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cbxAllProducts.Image = CType(resources.GetObject("cbxAllProducts.Image"), System.Drawing.Image)
        Me.cbxAllProducts.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cbxAllProducts.Location = New System.Drawing.Point(90, 152)
        Me.cbxAllProducts.Name = "cbxAllProducts"
        Me.cbxAllProducts.Size = New System.Drawing.Size(104, 50)
        Me.cbxAllProducts.TabIndex = 1
        Me.cbxAllProducts.Text = "Remove Filter"
        Me.cbxAllProducts.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cbxAllProducts.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(669, 151)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 3
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(332, 130)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(8, 27)
        Me.Label17.TabIndex = 207
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(12, 157)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(8, 26)
        Me.Label14.TabIndex = 203
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "Column2"
        Me.DataGridViewTextBoxColumn10.HeaderText = "Return"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn10.Width = 50
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "TrackableDetails"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "GRNReference"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Column8"
        Me.DataGridViewTextBoxColumn4.HeaderText = "SO Ref"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "PurchaseOrderReference"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Column1"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Product Code"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 200
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "ReturnOrderReference"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "Column3"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Selected Qty"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 200
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "Column1"
        Me.DataGridViewTextBoxColumn9.HeaderText = "Trackable Item Detail"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 250
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "Column3"
        Me.DataGridViewTextBoxColumn11.HeaderText = "PO Ref"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "Column4"
        Me.DataGridViewTextBoxColumn12.HeaderText = "GRN Ref"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "Product Price"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "Product Code"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 250
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "Product Name"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 200
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "Selected Qty"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "Return Pool Qty"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 250
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "Authorization Code"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Width = 200
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "Product Code"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Width = 250
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "Product Name"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Width = 200
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.HeaderText = "Selected Qty"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.HeaderText = "Return Pool Qty"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Width = 250
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.HeaderText = "Authorization Code"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Width = 200
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "Column8"
        Me.Column1.HeaderText = "SO Ref"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "Column1"
        Me.Column2.HeaderText = "RA Number"
        Me.Column2.Name = "Column2"
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(1, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 217
        Me.Label5.Text = "Trackable No.:"
        '
        'frmSupplierReturnNoteDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 595)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(788, 629)
        Me.Name = "frmSupplierReturnNoteDetail"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "supplier return note detail"
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvProducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlSearchFilter.ResumeLayout(False)
        Me.pnlSearchFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dgvItems As System.Windows.Forms.DataGridView
    Friend WithEvents dgvProducts As System.Windows.Forms.DataGridView
    Friend WithEvents bReturnAll As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Quantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyInReturnPool As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierAuthorisationReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtScanItem As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents lblReturnSite As System.Windows.Forms.Label
    Friend WithEvents pnlSearchFilter As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblTrackableNumber As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTrackableFormat As System.Windows.Forms.ComboBox
    Friend WithEvents tbxProductName As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtTrackableNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbxProductCode As System.Windows.Forms.TextBox
    Friend WithEvents tbxBarCode As System.Windows.Forms.TextBox
    Friend WithEvents cbxSelectedOnly As System.Windows.Forms.CheckBox
    Friend WithEvents cbxAllProducts As System.Windows.Forms.CheckBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents bReturned As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents QuantitySelected As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IProductName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrackableDetails As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IReturnPoolQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IAuthorizationCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierReturnReasonID As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents GRNReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodReceivedDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchaseOrderReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SaleOrderReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReturnOrderReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ROReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierInvoiceNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierReturnPolicy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StockAge As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
