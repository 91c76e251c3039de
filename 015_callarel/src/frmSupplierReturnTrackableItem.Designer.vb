<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupplierReturnTrackableItem
    Inherits callarel.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupplierReturnTrackableItem))
        Me.DataSet1 = New System.Data.DataSet
        Me.tblRetunNoteDetails = New System.Data.DataTable
        Me.DataColumn1 = New System.Data.DataColumn
        Me.DataColumn2 = New System.Data.DataColumn
        Me.DataColumn3 = New System.Data.DataColumn
        Me.DataColumn4 = New System.Data.DataColumn
        Me.DataColumn5 = New System.Data.DataColumn
        Me.DataColumn6 = New System.Data.DataColumn
        Me.DataColumn7 = New System.Data.DataColumn
        Me.DataColumn8 = New System.Data.DataColumn
        Me.tblReturnNoteItem = New System.Data.DataTable
        Me.DataColumn9 = New System.Data.DataColumn
        Me.DataColumn10 = New System.Data.DataColumn
        Me.DataColumn11 = New System.Data.DataColumn
        Me.DataColumn12 = New System.Data.DataColumn
        Me.tblHistory = New System.Data.DataTable
        Me.DataColumn13 = New System.Data.DataColumn
        Me.DataColumn14 = New System.Data.DataColumn
        Me.DataColumn15 = New System.Data.DataColumn
        Me.DataColumn16 = New System.Data.DataColumn
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblProductName = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dgvItems = New System.Windows.Forms.DataGridView
        Me.bReturned = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.QuantitySelected = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IProductCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IProductName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TrackableDetails = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IReturnPoolQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IAuthorizationCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GRNReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GoodReceivedDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PurchaseOrderReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SaleOrderReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ReturnOrderReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ROReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ISupplierAuthorisationReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SupplierInvoiceNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SupplierReturnPolicy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StockAge = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProductPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblRetunNoteDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblReturnNoteItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.tblRetunNoteDetails, Me.tblReturnNoteItem, Me.tblHistory})
        '
        'tblRetunNoteDetails
        '
        Me.tblRetunNoteDetails.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn6, Me.DataColumn7, Me.DataColumn8})
        Me.tblRetunNoteDetails.TableName = "tblRetunNoteDetails"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = "Column1"
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "Column2"
        '
        'DataColumn3
        '
        Me.DataColumn3.ColumnName = "Column3"
        Me.DataColumn3.DataType = GetType(Decimal)
        '
        'DataColumn4
        '
        Me.DataColumn4.ColumnName = "Column4"
        Me.DataColumn4.DataType = GetType(Decimal)
        '
        'DataColumn5
        '
        Me.DataColumn5.ColumnName = "Column5"
        Me.DataColumn5.DataType = GetType(Decimal)
        '
        'DataColumn6
        '
        Me.DataColumn6.ColumnName = "Column6"
        '
        'DataColumn7
        '
        Me.DataColumn7.ColumnName = "Column7"
        Me.DataColumn7.DataType = GetType(Decimal)
        '
        'DataColumn8
        '
        Me.DataColumn8.ColumnName = "Column8"
        Me.DataColumn8.DataType = GetType(Decimal)
        '
        'tblReturnNoteItem
        '
        Me.tblReturnNoteItem.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn9, Me.DataColumn10, Me.DataColumn11, Me.DataColumn12})
        Me.tblReturnNoteItem.TableName = "tblReturnNoteItem"
        '
        'DataColumn9
        '
        Me.DataColumn9.ColumnName = "Column1"
        '
        'DataColumn10
        '
        Me.DataColumn10.ColumnName = "Column2"
        '
        'DataColumn11
        '
        Me.DataColumn11.ColumnName = "Column3"
        '
        'DataColumn12
        '
        Me.DataColumn12.ColumnName = "Column4"
        '
        'tblHistory
        '
        Me.tblHistory.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn13, Me.DataColumn14, Me.DataColumn15, Me.DataColumn16})
        Me.tblHistory.TableName = "tblHistory"
        '
        'DataColumn13
        '
        Me.DataColumn13.ColumnName = "Column1"
        '
        'DataColumn14
        '
        Me.DataColumn14.ColumnName = "Column2"
        '
        'DataColumn15
        '
        Me.DataColumn15.ColumnName = "Column3"
        '
        'DataColumn16
        '
        Me.DataColumn16.ColumnName = "Column4"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFooter.Controls.Add(Me.GroupBox1)
        Me.pnlFooter.Controls.Add(Me.btnOK)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(10, 270)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(755, 52)
        Me.pnlFooter.TabIndex = 19
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(-10, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(775, 1)
        Me.GroupBox1.TabIndex = 249
        Me.GroupBox1.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = CType(WinResourceFile.ss_sub_ok, System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(569, 14)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = CType(WinResourceFile.exit_24x24, System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(664, 14)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.lblProductName)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(755, 29)
        Me.Panel1.TabIndex = 20
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName.Location = New System.Drawing.Point(58, 9)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(86, 13)
        Me.lblProductName.TabIndex = 5
        Me.lblProductName.Text = "Product Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Product:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel2.Controls.Add(Me.dgvItems)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(10, 39)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(755, 231)
        Me.Panel2.TabIndex = 21
        '
        'dgvItems
        '
        Me.dgvItems.AllowUserToResizeRows = False
        Me.dgvItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.bReturned, Me.QuantitySelected, Me.IProductCode, Me.IProductName, Me.TrackableDetails, Me.IReturnPoolQty, Me.IAuthorizationCode, Me.GRNReference, Me.GoodReceivedDate, Me.PurchaseOrderReference, Me.SaleOrderReference, Me.ReturnOrderReference, Me.ROReference, Me.ISupplierAuthorisationReference, Me.SupplierInvoiceNumber, Me.SupplierReturnPolicy, Me.StockAge, Me.ProductPrice})
        Me.dgvItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvItems.Location = New System.Drawing.Point(0, 0)
        Me.dgvItems.Name = "dgvItems"
        Me.dgvItems.RowHeadersWidth = 22
        Me.dgvItems.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvItems.Size = New System.Drawing.Size(755, 231)
        Me.dgvItems.TabIndex = 4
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
        Me.IAuthorizationCode.HeaderText = "Authorization Code"
        Me.IAuthorizationCode.Name = "IAuthorizationCode"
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
        'ISupplierAuthorisationReference
        '
        Me.ISupplierAuthorisationReference.HeaderText = "RA Number"
        Me.ISupplierAuthorisationReference.Name = "ISupplierAuthorisationReference"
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
        'frmSupplierReturnTrackableItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(775, 332)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlFooter)
        Me.MinimumSize = New System.Drawing.Size(783, 366)
        Me.Name = "frmSupplierReturnTrackableItem"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "trackable items"
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblRetunNoteDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblReturnNoteItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataSet1 As System.Data.DataSet
    Friend WithEvents tblRetunNoteDetails As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Friend WithEvents DataColumn4 As System.Data.DataColumn
    Friend WithEvents DataColumn5 As System.Data.DataColumn
    Friend WithEvents DataColumn6 As System.Data.DataColumn
    Friend WithEvents DataColumn7 As System.Data.DataColumn
    Friend WithEvents DataColumn8 As System.Data.DataColumn
    Friend WithEvents tblReturnNoteItem As System.Data.DataTable
    Friend WithEvents DataColumn9 As System.Data.DataColumn
    Friend WithEvents DataColumn10 As System.Data.DataColumn
    Friend WithEvents DataColumn11 As System.Data.DataColumn
    Friend WithEvents DataColumn12 As System.Data.DataColumn
    Friend WithEvents tblHistory As System.Data.DataTable
    Friend WithEvents DataColumn13 As System.Data.DataColumn
    Friend WithEvents DataColumn14 As System.Data.DataColumn
    Friend WithEvents DataColumn15 As System.Data.DataColumn
    Friend WithEvents DataColumn16 As System.Data.DataColumn
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgvItems As System.Windows.Forms.DataGridView
    Friend WithEvents bReturned As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents QuantitySelected As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IProductName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrackableDetails As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IReturnPoolQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IAuthorizationCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GRNReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodReceivedDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchaseOrderReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SaleOrderReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReturnOrderReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ROReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ISupplierAuthorisationReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierInvoiceNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierReturnPolicy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StockAge As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
