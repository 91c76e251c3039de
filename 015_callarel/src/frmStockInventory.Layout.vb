' Builds the stock inventory screen in code: filters on top, actions at the bottom, and a product
' grid whose nineteen value columns line up by position and width with the header-less totals grid
' below it.
Option Compare Text

''' <summary>
''' The stock inventory screen's layout (its designer is not in the commit): site, location,
''' department and category choices above the per-product stock grid (dgvDetails), whose
''' quantity columns the one-row totals grid below (dgvSummary) mirrors column for column.
''' </summary>
Partial Public Class frmStockInventory

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        pnlSelection = New Panel With {.Name = "pnlSelection", .Dock = DockStyle.Top, .Height = 62, .BackColor = Color.Transparent}
        Label4 = New Label With {.Name = "Label4", .Text = "Site:", .Location = New Point(0, 8), .AutoSize = True}
        cmbSite = New ComboBox With {.Name = "cmbSite", .Location = New Point(70, 4), .Width = 170, .DropDownStyle = ComboBoxStyle.DropDownList}
        Label1 = New Label With {.Name = "Label1", .Text = "Location:", .Location = New Point(250, 8), .AutoSize = True}
        cmbLocation = New ComboBox With {.Name = "cmbLocation", .Location = New Point(310, 4), .Width = 150, .DropDownStyle = ComboBoxStyle.DropDownList}
        Label13 = New Label With {.Name = "Label13", .Text = "Product:", .Location = New Point(470, 8), .AutoSize = True}
        txtProduct = New TextBox With {.Name = "txtProduct", .Location = New Point(530, 4), .Width = 200}
        lblProdDepartment = New Label With {.Name = "lblProdDepartment", .Text = "Department:", .Location = New Point(0, 36), .AutoSize = True}
        cboProdDepartment = New ComboBox With {.Name = "cboProdDepartment", .Location = New Point(70, 32), .Width = 170, .DropDownStyle = ComboBoxStyle.DropDownList}
        lblProductCategory = New Label With {.Name = "lblProductCategory", .Text = "Category:", .Location = New Point(250, 36), .AutoSize = True}
        cboProductCategory = New ComboBox With {.Name = "cboProductCategory", .Location = New Point(310, 32), .Width = 150, .DropDownStyle = ComboBoxStyle.DropDownList}
        chkActive = New CheckBox With {.Name = "chkActive", .Text = "Active", .Location = New Point(470, 34), .AutoSize = True, .Checked = True}
        chkShowStockHandProduct = New CheckBox With {.Name = "chkShowStockHandProduct", .Text = "Only products in stock", .Location = New Point(540, 34), .AutoSize = True}
        btnSearch = New Button With {.Name = "btnSearch", .Text = "Search", .Location = New Point(740, 2), .Size = New Size(90, 38)}
        pnlSelection.Controls.AddRange(New Control() {Label4, cmbSite, Label1, cmbLocation, Label13, txtProduct, lblProdDepartment, cboProdDepartment, lblProductCategory, cboProductCategory, chkActive, chkShowStockHandProduct, btnSearch})

        pnlAction = New Panel With {.Name = "pnlAction", .Dock = DockStyle.Bottom, .Height = 53, .BackColor = Color.Transparent}
        GroupBox1 = New GroupBox With {.Name = "GroupBox1", .Location = New Point(2, 6), .Size = New Size(1250, 1), .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
        btnCopytoClipBoard = New Button With {.Name = "btnCopytoClipBoard", .Text = "Copy to Clipboard", .Location = New Point(2, 14), .Size = New Size(130, 38)}
        btnClose = New Button With {.Name = "btnClose", .Text = " Close", .Location = New Point(1160, 14), .Size = New Size(90, 38), .Anchor = AnchorStyles.Top Or AnchorStyles.Right, .Image = WinResourceFile.ss_sub_close, .TextImageRelation = TextImageRelation.ImageBeforeText}
        pnlAction.Controls.AddRange(New Control() {GroupBox1, btnCopytoClipBoard, btnClose})

        Image = New DataGridViewImageColumn With {.Name = "Image", .HeaderText = "", .Width = 15, .MinimumWidth = 15}
        DataGridViewImageColumn1 = New DataGridViewTextBoxColumn With {.Name = "DataGridViewImageColumn1", .HeaderText = "", .Width = 15, .MinimumWidth = 15}
        Description = New DataGridViewTextBoxColumn With {.Name = "Description", .HeaderText = "Product", .Width = 245}
        SumDescription = New DataGridViewTextBoxColumn With {.Name = "SumDescription", .HeaderText = "", .Width = 245}
        Dim details() As DataGridViewTextBoxColumn = Columns("AverageCost|Average Cost", "PurchasePrice|Purchase Price", "QtyInStock|In Stock", "AvailableQty|Available", "RentedQty|Rented", "QtyOnOrder|On Order", "QtyReserved|Reserved", "QtyBackOrdered|Back Ordered", "QtyReturnPool|Return Pool", "QtyInTransit|In Transit", "QtyInTransitToReturnPool|In Transit to Return Pool", "QtyLostPool|Lost", "WriteOffQty|Written Off", "QtyAtRepairCenter|At Repair Centre", "QtyOnLoan|On Loan", "QtyRepairPool|Repair Pool", "TemporaryReservedQty|Temporarily Reserved", "ReservedByStockTransferQty|Reserved by Stock Transfers", "ReservedByLaywayQty|Reserved by Layaway")
        AverageCost = details(0) : PurchasePrice = details(1) : QtyInStock = details(2) : AvailableQty = details(3) : RentedQty = details(4)
        QtyOnOrder = details(5) : QtyReserved = details(6) : QtyBackOrdered = details(7) : QtyReturnPool = details(8) : QtyInTransit = details(9)
        QtyInTransitToReturnPool = details(10) : QtyLostPool = details(11) : WriteOffQty = details(12) : QtyAtRepairCenter = details(13) : QtyOnLoan = details(14)
        QtyRepairPool = details(15) : TemporaryReservedQty = details(16) : ReservedByStockTransferQty = details(17) : ReservedByLaywayQty = details(18)
        Dim sums() As DataGridViewTextBoxColumn = Columns("AerageCost|", "PurchasPrice|", "SumQtyInStock|", "SumAvailableQty|", "QtyRented|", "SumQtyOnOrder|", "SumQtyReserved|", "SumQtyBackOrdered|", "SumQtyReturnPool|", "SumQtyInTransit|", "SumQtyInTransitToReturnPool|", "SumQtyLostPool|", "SumQtyWriteOff|", "SumQtyAtRepairCenter|", "SumQtyOnLoan|", "SumQtyRepairPool|", "SumTemporaryReservedQty|", "SumReservedByStockTransfers|", "SumQtyReservedByLayaway|")
        AerageCost = sums(0) : PurchasPrice = sums(1) : SumQtyInStock = sums(2) : SumAvailableQty = sums(3) : QtyRented = sums(4)
        SumQtyOnOrder = sums(5) : SumQtyReserved = sums(6) : SumQtyBackOrdered = sums(7) : SumQtyReturnPool = sums(8) : SumQtyInTransit = sums(9)
        SumQtyInTransitToReturnPool = sums(10) : SumQtyLostPool = sums(11) : SumQtyWriteOff = sums(12) : SumQtyAtRepairCenter = sums(13) : SumQtyOnLoan = sums(14)
        SumQtyRepairPool = sums(15) : SumTemporaryReservedQty = sums(16) : SumReservedByStockTransfers = sums(17) : SumQtyReservedByLayaway = sums(18)

        pnlDetails = New Panel With {.Name = "pnlDetails", .Dock = DockStyle.Fill}
        dgvDetails = New DataGridView With {.Name = "dgvDetails", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False, .RowHeadersVisible = False, .ColumnHeadersHeight = 50, .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing}
        dgvDetails.RowTemplate.ReadOnly = True
        dgvDetails.Columns.Add(Image)
        dgvDetails.Columns.Add(Description)
        dgvDetails.Columns.AddRange(details)
        pnlDetails.Controls.Add(dgvDetails)

        pnlSummary = New Panel With {.Name = "pnlSummary", .Dock = DockStyle.Bottom, .Height = 28}
        dgvSummary = New DataGridView With {.Name = "dgvSummary", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False, .AllowUserToResizeColumns = False, .RowHeadersVisible = False, .ColumnHeadersVisible = False}
        dgvSummary.RowTemplate.ReadOnly = True
        dgvSummary.Columns.Add(DataGridViewImageColumn1)
        dgvSummary.Columns.Add(SumDescription)
        dgvSummary.Columns.AddRange(sums)
        pnlSummary.Controls.Add(dgvSummary)

        Me.SuspendLayout()
        Me.Controls.Add(pnlDetails)
        Me.Controls.Add(pnlSummary)
        Me.Controls.Add(pnlAction)
        Me.Controls.Add(pnlSelection)
        Me.Name = "frmStockInventory"
        Me.Text = "Stock Inventory"
        Me.Padding = New Padding(10)
        Me.ClientSize = New Size(1270, 600)
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>Read-only quantity columns, "Name|Header" each.</summary>
    Private Shared Function Columns(ByVal ParamArray names() As String) As DataGridViewTextBoxColumn()
        Dim cols(names.Length - 1) As DataGridViewTextBoxColumn
        For i As Integer = 0 To names.Length - 1
            ' Each entry must hold a bar; without one, parts(1) does not exist and the call
            ' throws.
            Dim parts() As String = names(i).Split("|"c)
            cols(i) = New DataGridViewTextBoxColumn With {.Name = parts(0), .HeaderText = parts(1), .Width = 62, .ReadOnly = True, .SortMode = DataGridViewColumnSortMode.NotSortable}
        Next
        Return cols
    End Function

End Class
