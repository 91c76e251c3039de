' Shows a breakdown of stock quantities for one site and either one product or all products, using
' a detail grid and a one-row totals grid. On load, one web-service call fills dsSearch. One empty
' grid row is then added for each top-level result row, and the dgvDetails RowsAdded handler fills
' each of them from the shared dtView table. After that, ExpandAllNodes inserts each product's
' sale-order rows under its product row. Rows are told apart by their cell Tags: the image column
' holds EXPAND, COLLAPS or BLANK, and each quantity cell holds an InventoryCategory key whose
' SaleOrderID is 0 on product rows. The flags mbRemoveing, mbRefreshing, mbAutoExpanding and
' mbDirect, plus the row-index fields, decide what RowsAdded does, so they must be set before rows
' are added or inserted. Option Compare Text makes the Tag string tests case-insensitive.
Option Compare Text
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports Calritro.View.Common

Public Class frmStockInventoryDetail

    Dim mbUseDealerPriceasCost As Boolean
    ''' <summary>
    ''' While True, the RowsAdded handler returns at once; Search sets it only around clearing the
    ''' detail grid.
    ''' </summary>
    Dim mbRemoveing As Boolean = False
    ''' <summary>
    ''' True only inside Search while the top-level rows are being added; in the grouped view it
    ''' makes RowsAdded fill the new row as a bold product row, not as an expanded child row.
    ''' </summary>
    Dim mbRefreshing As Boolean = False
    ''' <summary>
    ''' Set by Search: True when a single ProductID was given, so rows are flat sale-order rows with
    ''' the image column hidden; False for the grouped all-products view.
    ''' </summary>
    Dim mbDirect As Boolean
    ''' <summary>
    ''' True while ExpandAllNodes inserts and fills child rows itself, so RowsAdded skips them; it
    ''' is cleared on both the normal path and in its Catch.
    ''' </summary>
    Dim mbAutoExpanding As Boolean
    ''' <summary>
    ''' First and last grid indexes of the child rows being inserted under a clicked product; the
    ''' click handler grows miToRowIndex one insert at a time, and RowsAdded refills the whole range
    ''' on each insert.
    ''' </summary>
    Dim miFromRowIndex As Integer = 0
    Dim miToRowIndex As Integer = 0
    ''' <summary>
    ''' Index of the product row whose icon was last clicked, or -1 after Search; while it is 0 or
    ''' more, RowsAdded reloads dtView with that product's detail rows.
    ''' </summary>
    Dim miClickedRow As Integer = -1
 
    ''' <summary>
    ''' Result of the single web-service call made by Search; tblStockInventorySearch supplies the
    ''' top-level rows and tblStockInventorySearchForProduct supplies the per-product rows read by
    ''' TableToView.
    ''' </summary>
    Dim dsSearch As DataSet
    ''' <summary>
    ''' Table that RowsAdded reads from: the top-level search table during Search, and a per-product
    ''' copy from TableToView after an expand click, so it must be assigned before rows are added.
    ''' </summary>
    Dim dtView As DataTable
    Dim miProductID As Integer
    Dim miSiteID As Integer
    ''' <summary>
    ''' Passed unchanged to the search service.
    ''' </summary>
    Dim miColumnType As Integer

    ''' <summary>
    ''' Each icon falls back to an empty 16x16 bitmap when the resource is Nothing, so the image
    ''' cells always receive a Bitmap.
    ''' </summary>
    Dim PLUS As Bitmap = If(WinResourceFile.ss_sub_plus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_plus_16))
    Dim MINUS As Bitmap = If(WinResourceFile.ss_sub_minus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_minus_16))
    Dim BLANK As Bitmap = If(WinResourceFile.blank Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.blank))
    ''' <summary>
    ''' FontNormal is applied to detail columns; FontBold to product rows and to the summary grid.
    ''' </summary>
    Dim FontNormal As Font = New Font("Tahoma", 7)
    Dim FontBold As Font = New Font("Tahoma", 7, FontStyle.Bold)

    ''' <summary>
    ''' Running totals for the summary row; only top-level rows (flat rows and product rows) add to
    ''' them, never child rows inserted on expand, so a quantity is not counted twice.
    ''' </summary>
    Dim iTotQtyOrdered As Integer = 0
    Dim iTotQtyAllocated As Integer = 0
    Dim iTotQtyBackOrdered As Integer = 0
    Dim iTotQtyDespatched As Integer = 0
    Dim iTotQtyCancelled As Integer = 0
    Dim iTotQtyUnallocated As Integer = 0

    ''' <summary>
    ''' Key kept in the Tag of every quantity cell: the row's ProductID, its SaleOrderID (0 on
    ''' product-level rows, which ExpandAllNodes relies on to find parents) and a StockInventoryType
    ''' member chosen per column.
    ''' </summary>
    Structure InventoryCategory
        Dim ProductID As Integer
        Dim SaleOrderID As Integer
        Dim ColumnType As mCommon.StockInventoryType
    End Structure

    ''' <summary>
    ''' Only stores the arguments; the grids are filled later by the Load handler. A ProductID of 0
    ''' selects the grouped all-products view, and a SiteID of 0 is shown as All Sites.
    ''' </summary>
    Sub New(ByVal ColumnType As Integer, ByVal SiteID As Integer, ByVal ProductID As Integer)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        miColumnType = ColumnType
        miSiteID = SiteID
        miProductID = ProductID

    End Sub

    Private Sub frmSale_Pipeline_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Order matters: IniSettings attaches the RowsAdded handler and creates the summary
            ' row that Search writes its totals into.
            IniSettings()
            Search()
            ' Example: SiteID 0 and ProductID 0 give the label "All Sites - All Products".
            lblDescription.Text = GetSiteName() + " - " + GetProductName()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills a row just added to dgvDetails from dtView; IniSettings wires it up with AddHandler.
    ''' Only e.RowIndex is used, which fits the callers here, since each adds or inserts one row at
    ''' a time. The flags pick the branch: direct mode fills a flat sale-order row, the grouped view
    ''' during Search fills a bold product row, and the grouped view afterwards refills the range of
    ''' child rows inserted by an expand click.
    ''' </summary>
    Private Sub dgvDetails_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs)
        Dim nTotal As Decimal
        Dim InventoryKey As InventoryCategory
        Try
            nTotal = 0.0

            ' Rows changed while clearing or auto-expanding are handled by the caller, so nothing
            ' is filled here.
            If mbRemoveing = True Then Exit Sub
            If mbAutoExpanding = True Then Exit Sub

            If mbDirect = True Then
                Dim DetailCounter As Integer = 0

                With dgvDetails.Rows(e.RowIndex)
                    Dim QtyOrdered As New DataGridViewTextBoxCell
                    ' After an expand click, dtView is switched to the clicked product's detail
                    ' rows, using the ProductID held in the Tag of that row's index-1 cell.
                    If miClickedRow >= 0 Then
                        QtyOrdered = dgvDetails.Rows(miClickedRow).Cells(1)
                        dtView = TableToView(CInt(QtyOrdered.Tag.ToString))
                    End If


                    ' Flat rows have no children, so their icon cell is BLANK and the click
                    ' handler ignores them.
                    Dim CellTemp1 As DataGridViewImageCell = dgvDetails.Rows(e.RowIndex).Cells(0)
                    CellTemp1.Value = BLANK
                    CellTemp1.Tag = "BLANK"

                    ' Column 1 - Sale order description
                    .Cells("Description").Value = dtView.Rows(e.RowIndex)("Name")
                    ' Here the description Tag holds the SaleOrderID. Grid row N is filled from
                    ' dtView row N, which holds because Search adds one grid row per data row, in
                    ' order.
                    .Cells("Description").Tag = dtView.Rows(e.RowIndex)("SaleOrderID")

                    ' Column 2 - Qty ordered
                    .Cells("QtyOrdered").Value = dtView.Rows(e.RowIndex)("QtyOrdered")

                    Dim InventoryKeyOrdered As InventoryCategory
                    InventoryKeyOrdered.ProductID = CInt(dtView.Rows(e.RowIndex)("ProductID"))
                    InventoryKeyOrdered.SaleOrderID = CInt(dtView.Rows(e.RowIndex)("SaleOrderID"))
                    ' Each quantity column gets its own key. The column-to-type pairing set here
                    ' (QtyOrdered with QtyInStock, QtyAllocated with QtyOnOrder, and so on) is
                    ' repeated identically in the other branches, in ExpandAllNodes and in the
                    ' summary row, so any change must be made in all of them.
                    InventoryKeyOrdered.ColumnType = mCommon.StockInventoryType.QtyInStock

                    .Cells("QtyOrdered").Tag = InventoryKeyOrdered
                    ' Adds this row's quantity to the grand total that Search later writes into
                    ' the summary row.
                    iTotQtyOrdered = iTotQtyOrdered + dtView.Rows(e.RowIndex)("QtyOrdered")
                    nTotal = nTotal + dtView.Rows(e.RowIndex)("QtyOrdered")

                    ' Column 3 - Qty allocated
                    .Cells("QtyAllocated").Value = dtView.Rows(e.RowIndex)("QtyAllocated")

                    Dim InventoryKeyAllocated As InventoryCategory
                    InventoryKeyAllocated.ProductID = CInt(dtView.Rows(e.RowIndex)("ProductID"))
                    InventoryKeyAllocated.SaleOrderID = CInt(dtView.Rows(e.RowIndex)("SaleOrderID"))
                    InventoryKeyAllocated.ColumnType = mCommon.StockInventoryType.QtyOnOrder

                    .Cells("QtyAllocated").Tag = InventoryKeyAllocated
                    iTotQtyAllocated = iTotQtyAllocated + dtView.Rows(e.RowIndex)("QtyAllocated")
                    nTotal = nTotal + dtView.Rows(e.RowIndex)("QtyAllocated")

                    ' Column 4 - Qty Back ordered
                    .Cells("QtyBackOrdered").Value = dtView.Rows(e.RowIndex)("QtyBackOrdered")

                    Dim InventoryKeyBackOrder As InventoryCategory
                    InventoryKeyBackOrder.ProductID = CInt(dtView.Rows(e.RowIndex)("ProductID"))
                    InventoryKeyBackOrder.SaleOrderID = CInt(dtView.Rows(e.RowIndex)("SaleOrderID"))
                    InventoryKeyBackOrder.ColumnType = mCommon.StockInventoryType.QtyInTransit

                    .Cells("QtyBackOrdered").Tag = InventoryKeyBackOrder
                    iTotQtyBackOrdered = iTotQtyBackOrdered + dtView.Rows(e.RowIndex)("QtyBackOrdered")
                    nTotal = nTotal + dtView.Rows(e.RowIndex)("QtyBackOrdered")

                    ' Column 5 - Qty Despatched
                    .Cells("QtyDespatched").Value = dtView.Rows(e.RowIndex)("QtyDespatched")

                    Dim InventoryKeyDespatched As InventoryCategory
                    InventoryKeyDespatched.ProductID = CInt(dtView.Rows(e.RowIndex)("ProductID"))
                    InventoryKeyDespatched.SaleOrderID = CInt(dtView.Rows(e.RowIndex)("SaleOrderID"))
                    InventoryKeyDespatched.ColumnType = mCommon.StockInventoryType.QtyReturnPool

                    .Cells("QtyDespatched").Tag = InventoryKeyDespatched
                    iTotQtyDespatched = iTotQtyDespatched + dtView.Rows(e.RowIndex)("QtyDespatched")
                    nTotal = nTotal + dtView.Rows(e.RowIndex)("QtyDespatched")

                    'Column 6 - Qty Cancelled
                    .Cells("QtyCancelled").Value = dtView.Rows(e.RowIndex)("QtyCancelled")

                    Dim InventoryKeyCancelled As InventoryCategory
                    InventoryKeyCancelled.ProductID = CInt(dtView.Rows(e.RowIndex)("ProductID"))
                    InventoryKeyCancelled.SaleOrderID = CInt(dtView.Rows(e.RowIndex)("SaleOrderID"))
                    InventoryKeyCancelled.ColumnType = mCommon.StockInventoryType.QtyInTransitToReturnPool

                    .Cells("QtyCancelled").Tag = InventoryKeyCancelled
                    iTotQtyCancelled = iTotQtyCancelled + dtView.Rows(e.RowIndex)("QtyCancelled")
                    nTotal = nTotal + dtView.Rows(e.RowIndex)("QtyCancelled")

                    'Column 7 - Qty Unallocated
                    .Cells("QtyUnallocated").Value = dtView.Rows(e.RowIndex)("QtyUnallocated")

                    Dim InventoryKeyUnallocated As InventoryCategory
                    InventoryKeyUnallocated.ProductID = CInt(dtView.Rows(e.RowIndex)("ProductID"))
                    InventoryKeyUnallocated.SaleOrderID = CInt(dtView.Rows(e.RowIndex)("SaleOrderID"))
                    InventoryKeyUnallocated.ColumnType = mCommon.StockInventoryType.QtyAtRepairCenter

                    .Cells("QtyUnallocated").Tag = InventoryKeyUnallocated
                    iTotQtyUnallocated = iTotQtyUnallocated + dtView.Rows(e.RowIndex)("QtyUnallocated")
                    nTotal = nTotal + dtView.Rows(e.RowIndex)("QtyUnallocated")

                End With
            Else
                Dim DetailCounter As Integer = 0

                With dgvDetails.Rows(e.RowIndex)
                    Dim QtyOrdered As New DataGridViewTextBoxCell
                    If miClickedRow >= 0 Then
                        QtyOrdered = dgvDetails.Rows(miClickedRow).Cells(1)
                        ' Reloads dtView with the clicked product's sale-order rows, via the
                        ' ProductID kept in the Tag of the clicked row's index-1 cell.
                        dtView = TableToView(CInt(QtyOrdered.Tag.ToString))
                    End If

                    Dim CellTemp1 As DataGridViewImageCell = dgvDetails.Rows(e.RowIndex).Cells(0)

                    ' mbRefreshing False means the row came from an expand click, so the whole
                    ' inserted range is refilled from dtView row 0 upward.
                    If mbRefreshing = False Then
                        DetailCounter = 0
                        ' Example: clicking product row 3 with two detail rows sets miFromRowIndex
                        ' to 4. The first insert (at 4) fills row 4 from dtView row 0; the second
                        ' insert (at 5) refills rows 4 and 5 from rows 0 and 1. Child rows add
                        ' nothing to the totals.
                        For i As Integer = miFromRowIndex To miToRowIndex
                            nTotal = 0.0
                            With dgvDetails.Rows(i)
                                CellTemp1 = dgvDetails.Rows(i).Cells(0)

                                .Cells("Description").Value = dtView.Rows(DetailCounter)("Name")
                                .Cells("QtyOrdered").Value = dtView.Rows(DetailCounter)("QtyOrdered")
                                Dim InventoryKeyOrdered As InventoryCategory
                                InventoryKeyOrdered.ProductID = CInt(dtView.Rows(DetailCounter)("ProductID"))
                                InventoryKeyOrdered.SaleOrderID = CInt(dtView.Rows(DetailCounter)("SaleOrderID"))
                                InventoryKeyOrdered.ColumnType = mCommon.StockInventoryType.QtyInStock

                                .Cells("QtyOrdered").Tag = InventoryKeyOrdered

                                nTotal = nTotal + dtView.Rows(DetailCounter)("QtyOrdered")

                                .Cells("QtyAllocated").Value = dtView.Rows(DetailCounter)("QtyAllocated")

                                Dim InventoryKeyAllocated As InventoryCategory
                                InventoryKeyAllocated.ProductID = CInt(dtView.Rows(DetailCounter)("ProductID"))
                                InventoryKeyAllocated.SaleOrderID = CInt(dtView.Rows(DetailCounter)("SaleOrderID"))
                                InventoryKeyAllocated.ColumnType = mCommon.StockInventoryType.QtyOnOrder

                                .Cells("QtyAllocated").Tag = InventoryKeyAllocated

                                nTotal = nTotal + dtView.Rows(DetailCounter)("QtyAllocated")

                                .Cells("QtyBackOrdered").Value = dtView.Rows(DetailCounter)("QtyBackOrdered")

                                Dim InventoryKeyBackOrder As InventoryCategory
                                InventoryKeyBackOrder.ProductID = CInt(dtView.Rows(DetailCounter)("ProductID"))
                                InventoryKeyBackOrder.SaleOrderID = CInt(dtView.Rows(DetailCounter)("SaleOrderID"))
                                InventoryKeyBackOrder.ColumnType = mCommon.StockInventoryType.QtyInTransit

                                .Cells("QtyBackOrdered").Tag = InventoryKeyBackOrder

                                nTotal = nTotal + dtView.Rows(DetailCounter)("QtyBackOrdered")

                                .Cells("QtyDespatched").Value = dtView.Rows(DetailCounter)("QtyDespatched")

                                Dim InventoryKeyDespatched As InventoryCategory
                                InventoryKeyDespatched.ProductID = CInt(dtView.Rows(DetailCounter)("ProductID"))
                                InventoryKeyDespatched.SaleOrderID = CInt(dtView.Rows(DetailCounter)("SaleOrderID"))
                                InventoryKeyDespatched.ColumnType = mCommon.StockInventoryType.QtyReturnPool

                                .Cells("QtyDespatched").Tag = InventoryKeyDespatched
                                nTotal = nTotal + dtView.Rows(DetailCounter)("QtyDespatched")

                                .Cells("QtyCancelled").Value = dtView.Rows(DetailCounter)("QtyCancelled")

                                Dim InventoryKeyCancelled As InventoryCategory
                                InventoryKeyCancelled.ProductID = CInt(dtView.Rows(DetailCounter)("ProductID"))
                                InventoryKeyCancelled.SaleOrderID = CInt(dtView.Rows(DetailCounter)("SaleOrderID"))
                                InventoryKeyCancelled.ColumnType = mCommon.StockInventoryType.QtyInTransitToReturnPool

                                .Cells("QtyCancelled").Tag = InventoryKeyCancelled
                                nTotal = nTotal + dtView.Rows(DetailCounter)("QtyCancelled")

                                .Cells("QtyUnallocated").Value = dtView.Rows(DetailCounter)("QtyUnallocated")

                                Dim InventoryKeyUnallocated As InventoryCategory
                                InventoryKeyUnallocated.ProductID = CInt(dtView.Rows(DetailCounter)("ProductID"))
                                InventoryKeyUnallocated.SaleOrderID = CInt(dtView.Rows(DetailCounter)("SaleOrderID"))
                                InventoryKeyUnallocated.ColumnType = mCommon.StockInventoryType.QtyAtRepairCenter

                                .Cells("QtyUnallocated").Tag = InventoryKeyUnallocated
                                nTotal = nTotal + dtView.Rows(DetailCounter)("QtyUnallocated")

                                DetailCounter = DetailCounter + 1

                            End With
                            ' CellTemp1 now points at row i's icon cell, so each child row is
                            ' marked BLANK and cannot itself be expanded.
                            CellTemp1.Value = BLANK
                            CellTemp1.Tag = "BLANK"
                        Next
                    Else
                        ' Product rows start with a PLUS icon; ExpandAllNodes later switches them
                        ' to MINUS once their children are inserted.
                        CellTemp1.Value = PLUS
                        CellTemp1.Tag = "EXPAND"

                        ' Column 1 - Sale order description
                        .Cells("Description").Value = dtView.Rows(e.RowIndex)("ProductName")
                        ' On a product row the description Tag holds the ProductID, which the
                        ' click handler and RowsAdded pass to TableToView.
                        .Cells("Description").Tag = dtView.Rows(e.RowIndex)("ProductID")
                        .Cells("Description").Style.Font = FontBold

                        ' Column 2 - Qty ordered
                        .Cells("QtyOrdered").Value = dtView.Rows(e.RowIndex)("QtyOrdered")
                        .Cells("QtyOrdered").Style.Font = FontBold

                        Dim InventoryKeyOrdered As InventoryCategory
                        InventoryKeyOrdered.ProductID = CInt(dtView.Rows(e.RowIndex)("ProductID"))
                        ' SaleOrderID 0 marks this as a product-level row, which ExpandAllNodes
                        ' searches for.
                        InventoryKeyOrdered.SaleOrderID = 0
                        InventoryKeyOrdered.ColumnType = mCommon.StockInventoryType.QtyInStock

                        .Cells("QtyOrdered").Tag = InventoryKeyOrdered
                        iTotQtyOrdered = iTotQtyOrdered + dtView.Rows(e.RowIndex)("QtyOrdered")
                        nTotal = nTotal + dtView.Rows(e.RowIndex)("QtyOrdered")

                        ' Column 3 - Qty allocated
                        .Cells("QtyAllocated").Value = dtView.Rows(e.RowIndex)("QtyAllocated")
                        .Cells("QtyAllocated").Style.Font = FontBold

                        Dim InventoryKeyAllocated As InventoryCategory
                        InventoryKeyAllocated.ProductID = CInt(dtView.Rows(e.RowIndex)("ProductID"))
                        InventoryKeyAllocated.SaleOrderID = 0
                        InventoryKeyAllocated.ColumnType = mCommon.StockInventoryType.QtyOnOrder

                        .Cells("QtyAllocated").Tag = InventoryKeyAllocated
                        iTotQtyAllocated = iTotQtyAllocated + dtView.Rows(e.RowIndex)("QtyAllocated")
                        nTotal = nTotal + dtView.Rows(e.RowIndex)("QtyAllocated")

                        ' Column 4 - Qty Back ordered
                        .Cells("QtyBackOrdered").Value = dtView.Rows(e.RowIndex)("QtyBackOrdered")
                        .Cells("QtyBackOrdered").Style.Font = FontBold

                        Dim InventoryKeyBackOrder As InventoryCategory
                        InventoryKeyBackOrder.ProductID = CInt(dtView.Rows(e.RowIndex)("ProductID"))
                        InventoryKeyBackOrder.SaleOrderID = 0
                        InventoryKeyBackOrder.ColumnType = mCommon.StockInventoryType.QtyInTransit

                        .Cells("QtyBackOrdered").Tag = InventoryKeyBackOrder
                        iTotQtyBackOrdered = iTotQtyBackOrdered + dtView.Rows(e.RowIndex)("QtyBackOrdered")
                        nTotal = nTotal + dtView.Rows(e.RowIndex)("QtyBackOrdered")

                        ' Column 5 - Qty Despatched
                        .Cells("QtyDespatched").Value = dtView.Rows(e.RowIndex)("QtyDespatched")
                        .Cells("QtyDespatched").Style.Font = FontBold

                        Dim InventoryKeyDespatched As InventoryCategory
                        InventoryKeyDespatched.ProductID = CInt(dtView.Rows(e.RowIndex)("ProductID"))
                        InventoryKeyDespatched.SaleOrderID = 0
                        InventoryKeyDespatched.ColumnType = mCommon.StockInventoryType.QtyReturnPool

                        .Cells("QtyDespatched").Tag = InventoryKeyDespatched
                        iTotQtyDespatched = iTotQtyDespatched + dtView.Rows(e.RowIndex)("QtyDespatched")
                        nTotal = nTotal + dtView.Rows(e.RowIndex)("QtyDespatched")

                        'Column 6 - Qty Cancelled
                        .Cells("QtyCancelled").Value = dtView.Rows(e.RowIndex)("QtyCancelled")
                        .Cells("QtyCancelled").Style.Font = FontBold

                        Dim InventoryKeyCancelled As InventoryCategory
                        InventoryKeyCancelled.ProductID = CInt(dtView.Rows(e.RowIndex)("ProductID"))
                        InventoryKeyCancelled.SaleOrderID = 0
                        InventoryKeyCancelled.ColumnType = mCommon.StockInventoryType.QtyInTransitToReturnPool

                        .Cells("QtyCancelled").Tag = InventoryKeyCancelled
                        iTotQtyCancelled = iTotQtyCancelled + dtView.Rows(e.RowIndex)("QtyCancelled")
                        nTotal = nTotal + dtView.Rows(e.RowIndex)("QtyCancelled")

                        'Column 7 - Qty Unallocated
                        .Cells("QtyUnallocated").Value = dtView.Rows(e.RowIndex)("QtyUnallocated")
                        .Cells("QtyUnallocated").Style.Font = FontBold

                        Dim InventoryKeyUnallocated As InventoryCategory
                        InventoryKeyUnallocated.ProductID = CInt(dtView.Rows(e.RowIndex)("ProductID"))
                        InventoryKeyUnallocated.SaleOrderID = 0
                        InventoryKeyUnallocated.ColumnType = mCommon.StockInventoryType.QtyAtRepairCenter

                        .Cells("QtyUnallocated").Tag = InventoryKeyUnallocated
                        iTotQtyUnallocated = iTotQtyUnallocated + dtView.Rows(e.RowIndex)("QtyUnallocated")
                        nTotal = nTotal + dtView.Rows(e.RowIndex)("QtyUnallocated")
                    End If
                End With
            End If
        Catch ex As Exception
            ' Any failure is reported in a message box, and the row may be left partly filled.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Toggles a product row's children when its icon cell in column 0 is clicked; it runs for both
    ''' the click and the double-click event. Expanding inserts one empty row per detail row of the
    ''' product and lets RowsAdded fill them; collapsing removes the same number of rows directly
    ''' below the product row.
    ''' </summary>
    Private Sub dgvDetails_CellContentClick1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellClick, dgvDetails.CellDoubleClick
        Try
            ' Clicks on the column header arrive with RowIndex -1.
            If e.RowIndex = -1 Then Exit Sub

            If e.ColumnIndex = 0 Then
                Dim i As Integer = 0
                Dim j As Integer
                Dim QtyProductID As DataGridViewTextBoxCell = dgvDetails.Rows(e.RowIndex).Cells(1)
                Dim Cell As DataGridViewImageCell = dgvDetails.Rows(e.RowIndex).Cells(0)
                ' Only rows tagged EXPAND or COLLAPS react; BLANK child rows and untagged icon
                ' cells are ignored.
                If Not Cell.Tag Is Nothing AndAlso Cell.Tag <> "BLANK" Then
                    ' Recorded before inserting, so RowsAdded can reload the same product's rows.
                    miClickedRow = e.RowIndex
                    If Not QtyProductID.Tag Is Nothing Then
                        dtView = TableToView(CInt(QtyProductID.Tag))
                        ' i is the number of detail rows for the product; it stays 0 when
                        ' TableToView returns Nothing, and then nothing changes.
                        If Not dtView Is Nothing Then i = dtView.Rows.Count
                        If i > 0 Then
                            If Cell.Tag = "EXPAND" Then
                                Cell.Value = MINUS
                                Cell.Tag = "COLLAPS"
                                ' miToRowIndex starts at the product row and is advanced before
                                ' each insert, so RowsAdded always sees a range from
                                ' miFromRowIndex to the row just inserted.
                                miFromRowIndex = e.RowIndex + 1
                                miToRowIndex = e.RowIndex
                                For j = 0 To i - 1
                                    miToRowIndex = miToRowIndex + 1
                                    dgvDetails.Rows.Insert(miToRowIndex, New DataGridViewRow)
                                Next
                            Else
                                ' Rows move up after each RemoveAt, so removing i times at the
                                ' same index drops the i rows under the product row. This relies
                                ' on TableToView giving the same count as when the rows were
                                ' inserted, which holds while dsSearch is unchanged.
                                miToRowIndex = e.RowIndex + 1
                                For j = 0 To i - 1
                                    dgvDetails.Rows.RemoveAt(miToRowIndex)
                                Next
                                Cell.Value = PLUS
                                Cell.Tag = "EXPAND"
                            End If
                        End If
                    End If

                End If
            Else

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One-time grid setup, called from Load before Search; it also adds the summary grid's single
    ''' row that Search writes into.
    ''' </summary>
    Private Sub IniSettings()
        Try
            SiteList()

            GridStyling(dgvDetails)
            GridStyling(dgvSummary)

            dgvDetails.RowHeadersVisible = False
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False

            ' Attached once, in this one-time setup; Search clears and refills the grid without
            ' attaching it again.
            AddHandler dgvDetails.RowsAdded, AddressOf dgvDetails_RowsAdded


            ' Column 0 is the image column and keeps its own style; column 1 is left-aligned text
            ' and the remaining quantity columns are right-aligned.
            For Each Col As DataGridViewColumn In dgvDetails.Columns
                If Col.Index > 0 Then
                    Col.CellTemplate.Style.Font = FontNormal
                    Col.SortMode = DataGridViewColumnSortMode.NotSortable
                    If Col.Index = 1 Then
                        Col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Else
                        Col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If

                End If
            Next
            ' Same layout for the summary grid, in bold.
            For Each Col As DataGridViewColumn In dgvSummary.Columns
                If Col.Index > 0 Then
                    Col.CellTemplate.Style.Font = FontBold
                    Col.SortMode = DataGridViewColumnSortMode.NotSortable
                    If Col.Index = 1 Then
                        Col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Else
                        Col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If

                End If
            Next

            ' The summary grid gets exactly one row; Search writes the totals into row 0, and cell
            ' 1 labels it.
            dgvSummary.Rows.Add(New DataGridViewRow)
            dgvSummary.Rows(0).Cells(1).Value = "TOTAL"

            InitialSearch()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub InitialSearch()
        Try


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub SiteList()

    End Sub

    ''' <summary>
    ''' Inserts each product's detail rows under its product row right after Search has added the
    ''' top-level rows, so the grid opens expanded. mbAutoExpanding stops RowsAdded from touching
    ''' these rows, because they are filled here directly from TableToView's table.
    ''' </summary>
    Private Sub ExpandAllNodes()
        Try
            mbAutoExpanding = True
            Dim CellTemp As DataGridViewImageCell
            Dim iStartRowIndex As Integer
            Dim dtLoad As New DataTable
            Dim InventoryKey As InventoryCategory

            iStartRowIndex = 0
            ' For each top-level product, its grid row is found first: the one whose QtyOrdered
            ' key has that ProductID and SaleOrderID 0.
            For Each iRow As DataRow In dsSearch.Tables("tblStockInventorySearch").Rows
                Dim iTotQty As Integer = 0
                Dim iProductID As Integer = CInt(iRow("ProductID"))

                ' The scan over dgvDetails.Rows finishes before any insert, so the collection is
                ' not changed while it is being enumerated.
                For Each row As DataGridViewRow In dgvDetails.Rows
                    If Not dgvDetails.Rows(row.Index).Cells(1).Tag Is Nothing Then
                        InventoryKey = CType(dgvDetails.Rows(row.Index).Cells("QtyOrdered").Tag, InventoryCategory)
                        If InventoryKey.ProductID = iProductID And InventoryKey.SaleOrderID = 0 Then
                            iStartRowIndex = row.Index
                            CellTemp = CType(dgvDetails.Rows(iStartRowIndex).Cells(0), DataGridViewImageCell)
                            ' The product row is marked COLLAPS, so a later click on it removes
                            ' the rows inserted below it.
                            CellTemp.Value = MINUS
                            CellTemp.Tag = "COLLAPS"
                        End If
                    End If
                Next

                dtLoad = TableToView(iProductID)
                If Not IsNothing(dtLoad) Then
                    iTotQty = dtLoad.Rows.Count
                    If iTotQty > 0 Then
                        ' Rows are inserted one after another directly below the product row. With
                        ' product row 2 and three detail rows they land at indexes 3, 4 and 5,
                        ' pushing the next product down by three, and the next scan finds its new
                        ' index.
                        For i As Integer = 0 To iTotQty - 1
                            iStartRowIndex = iStartRowIndex + 1
                            dgvDetails.Rows.Insert(iStartRowIndex, New DataGridViewRow)
                            With dgvDetails.Rows(iStartRowIndex)
                                CellTemp = CType(dgvDetails.Rows(iStartRowIndex).Cells(0), DataGridViewImageCell)
                                CellTemp.Value = BLANK
                                CellTemp.Tag = "BLANK"

                                .Cells("Description").Value = dtLoad.Rows(i)("Name")
                                .Cells("Description").Tag = dtLoad.Rows(i)("SaleOrderID")
                                .Cells("QtyOrdered").Value = dtLoad.Rows(i)("QtyOrdered")

                                Dim InventoryKeyOrdered As InventoryCategory
                                InventoryKeyOrdered.ProductID = CInt(dtLoad.Rows(i)("ProductID"))
                                InventoryKeyOrdered.SaleOrderID = CInt(dtLoad.Rows(i)("SaleOrderID"))
                                InventoryKeyOrdered.ColumnType = mCommon.StockInventoryType.QtyInStock

                                .Cells("QtyOrdered").Tag = InventoryKeyOrdered

                                .Cells("QtyAllocated").Value = dtLoad.Rows(i)("QtyAllocated")

                                Dim InventoryKeyAllocated As InventoryCategory
                                InventoryKeyAllocated.ProductID = CInt(dtLoad.Rows(i)("ProductID"))
                                InventoryKeyAllocated.SaleOrderID = CInt(dtLoad.Rows(i)("SaleOrderID"))
                                InventoryKeyAllocated.ColumnType = mCommon.StockInventoryType.QtyOnOrder

                                .Cells("QtyAllocated").Tag = InventoryKeyAllocated



                                .Cells("QtyBackOrdered").Value = dtLoad.Rows(i)("QtyBackOrdered")

                                Dim InventoryKeyBackOrder As InventoryCategory
                                InventoryKeyBackOrder.ProductID = CInt(dtLoad.Rows(i)("ProductID"))
                                InventoryKeyBackOrder.SaleOrderID = CInt(dtLoad.Rows(i)("SaleOrderID"))
                                InventoryKeyBackOrder.ColumnType = mCommon.StockInventoryType.QtyInTransit

                                .Cells("QtyBackOrdered").Tag = InventoryKeyBackOrder

                                .Cells("QtyDespatched").Value = dtLoad.Rows(i)("QtyDespatched")

                                Dim InventoryKeyDespatched As InventoryCategory
                                InventoryKeyDespatched.ProductID = CInt(dtLoad.Rows(i)("ProductID"))
                                InventoryKeyDespatched.SaleOrderID = CInt(dtLoad.Rows(i)("SaleOrderID"))
                                InventoryKeyDespatched.ColumnType = mCommon.StockInventoryType.QtyReturnPool

                                .Cells("QtyDespatched").Tag = InventoryKeyDespatched

                                .Cells("QtyCancelled").Value = dtLoad.Rows(i)("QtyCancelled")

                                Dim InventoryKeyCancelled As InventoryCategory
                                InventoryKeyCancelled.ProductID = CInt(dtLoad.Rows(i)("ProductID"))
                                InventoryKeyCancelled.SaleOrderID = CInt(dtLoad.Rows(i)("SaleOrderID"))
                                InventoryKeyCancelled.ColumnType = mCommon.StockInventoryType.QtyInTransitToReturnPool

                                .Cells("QtyCancelled").Tag = InventoryKeyCancelled


                                .Cells("QtyUnallocated").Value = dtLoad.Rows(i)("QtyUnallocated")

                                Dim InventoryKeyUnallocated As InventoryCategory
                                InventoryKeyUnallocated.ProductID = CInt(dtLoad.Rows(i)("ProductID"))
                                InventoryKeyUnallocated.SaleOrderID = CInt(dtLoad.Rows(i)("SaleOrderID"))
                                InventoryKeyUnallocated.ColumnType = mCommon.StockInventoryType.QtyAtRepairCenter

                                .Cells("QtyUnallocated").Tag = InventoryKeyUnallocated

                            End With

                        Next
                        iStartRowIndex = iStartRowIndex + iTotQty
                    End If
                End If
                
            Next


            mbAutoExpanding = False
        Catch ex As Exception
            ' Cleared here too, so a failure does not leave RowsAdded disabled for later expand
            ' clicks.
            mbAutoExpanding = False
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both grids: it clears the detail grid, calls the search service once, adds the
    ''' top-level rows, expands them, then writes the totals and their keys into the summary row.
    ''' The flags are set in a fixed order around each step because RowsAdded reads them.
    ''' </summary>
    Private Sub Search()
        Try
            iTotQtyOrdered = 0
            iTotQtyAllocated = 0
            iTotQtyBackOrdered = 0
            iTotQtyDespatched = 0

            miFromRowIndex = 0
            miToRowIndex = 0
            ' No product is clicked after a rebuild, so RowsAdded keeps reading the top-level
            ' search table.
            miClickedRow = -1

            ' Keeps RowsAdded inactive while the grid is cleared.
            mbRemoveing = True
            dgvDetails.Rows.Clear()
            mbRemoveing = False
            GridStyling(dgvDetails)

            dgvDetails.RowHeadersVisible = False
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False

            ' While True, RowsAdded in the grouped view treats each new row as a product row
            ' filled from dtView at the same index.
            mbRefreshing = True
            Dim InventoryKey As InventoryCategory

            ' ProductID 0 gives the grouped view with the image column shown. Any other value
            ' gives flat rows for that product, with the image column hidden and the text column
            ' widened from 275 to 290.
            If miProductID = 0 Then
                mbDirect = False
                dsSearch = oWS.StockInventoryDetailSearch(miSiteID, miProductID, True, miColumnType, cSession.DealerCode)
                dgvDetails.Columns(0).Visible = True
                dgvSummary.Columns(0).Visible = True
                dgvDetails.Columns(1).Width = 275
                dgvSummary.Columns(1).Width = 275

            Else
                mbDirect = True
                dsSearch = oWS.StockInventoryDetailSearch(miSiteID, miProductID, True, miColumnType, cSession.DealerCode)
                dgvDetails.Columns(0).Visible = False
                dgvSummary.Columns(0).Visible = False
                dgvDetails.Columns(1).Width = 290
                dgvSummary.Columns(1).Width = 290

            End If


            If Not dsSearch Is Nothing Then
                If Not dsSearch.Tables("tblStockInventorySearch") Is Nothing AndAlso dsSearch.Tables("tblStockInventorySearch").Rows.Count > 0 Then
                    ' dtView must point at the top-level table before rows are added, because each
                    ' Add raises RowsAdded, which reads dtView at the new row's index.
                    dtView = dsSearch.Tables("tblStockInventorySearch")
                    Dim iCount As Integer = 0

                    For Each dRow As DataRow In dsSearch.Tables("tblStockInventorySearch").Rows
                        ' Each empty row added here is filled by RowsAdded, which keeps grid row N
                        ' paired with data row N.
                        dgvDetails.Rows.Add(New DataGridViewRow)

                    Next

                    ' Runs after all top-level rows exist, with mbRefreshing still True but under
                    ' its own mbAutoExpanding flag.
                    ExpandAllNodes()
                End If
            End If

            ' From here on, RowsAdded treats rows inserted in the grouped view as the child rows
            ' of an expand click.
            mbRefreshing = False

            dgvSummary.Rows(0).Cells("SumQtyOrdered").Value = iTotQtyOrdered
            ' Summary keys use SaleOrderID 0 and the form's ProductID, which is 0 in the grouped
            ' view; each column gets the same StockInventoryType as the matching detail column.
            InventoryKey.ProductID = miProductID
            InventoryKey.SaleOrderID = 0
            InventoryKey.ColumnType = mCommon.StockInventoryType.QtyInStock

            dgvSummary.Rows(0).Cells("SumQtyOrdered").Tag = InventoryKey

            dgvSummary.Rows(0).Cells("SumQtyAllocated").Value = iTotQtyAllocated
            InventoryKey.ProductID = miProductID
            InventoryKey.SaleOrderID = 0
            InventoryKey.ColumnType = mCommon.StockInventoryType.QtyOnOrder

            dgvSummary.Rows(0).Cells("SumQtyAllocated").Tag = InventoryKey

            dgvSummary.Rows(0).Cells("SumQtyBackOrdered").Value = iTotQtyBackOrdered
            InventoryKey.ProductID = miProductID
            InventoryKey.SaleOrderID = 0
            InventoryKey.ColumnType = mCommon.StockInventoryType.QtyInTransit

            dgvSummary.Rows(0).Cells("SumQtyBackOrdered").Tag = InventoryKey

            dgvSummary.Rows(0).Cells("SumQtyDespatched").Value = iTotQtyDespatched
            InventoryKey.ProductID = miProductID
            InventoryKey.SaleOrderID = 0
            InventoryKey.ColumnType = mCommon.StockInventoryType.QtyReturnPool

            dgvSummary.Rows(0).Cells("SumQtyDespatched").Tag = InventoryKey

            dgvSummary.Rows(0).Cells("SumQtyCancelled").Value = iTotQtyCancelled
            InventoryKey.ProductID = miProductID
            InventoryKey.SaleOrderID = 0
            InventoryKey.ColumnType = mCommon.StockInventoryType.QtyInTransitToReturnPool

            dgvSummary.Rows(0).Cells("SumQtyCancelled").Tag = InventoryKey

            dgvSummary.Rows(0).Cells("SumQtyUnallocated").Value = iTotQtyUnallocated
            InventoryKey.ProductID = miProductID
            InventoryKey.SaleOrderID = 0
            InventoryKey.ColumnType = mCommon.StockInventoryType.QtyAtRepairCenter

            dgvSummary.Rows(0).Cells("SumQtyUnallocated").Tag = InventoryKey

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the rows of tblStockInventorySearchForProduct for one product as a table in a new
    ''' DataSet, indexed from 0 regardless of where the rows sat in dsSearch. Returns Nothing for a
    ''' ProductID of 0 or less, when no search has run, when the table is absent or has no rows for
    ''' that product, and after an error.
    ''' </summary>
    Private Function TableToView(ByVal ProductID As Integer) As DataTable
        Try
            If ProductID > 0 And Not dsSearch Is Nothing Then
                ' Example: ProductID 42 builds the filter "ProductID =42".
                If Not dsSearch.Tables("tblStockInventorySearchForProduct") Is Nothing AndAlso dsSearch.Tables("tblStockInventorySearchForProduct").Select("ProductID =" & ProductID).Length > 0 Then
                    Dim ds As New DataSet
                    ' Merging the selected rows into an empty DataSet creates a table with the
                    ' same name and schema there, which is why it is read back by that name.
                    ds.Merge(dsSearch.Tables("tblStockInventorySearchForProduct").Select("ProductID =" & ProductID))
                    Return ds.Tables("tblStockInventorySearchForProduct")
                End If
            End If

            Return Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns All Sites for SiteID 0; otherwise the Name from the first tblSite row returned by
    ''' the site service, or an empty string when no rows come back. After an error it shows a
    ''' message and returns Nothing.
    ''' </summary>
    Private Function GetSiteName() As String
        Try
            Dim strCheck As String = ""

            If miSiteID = 0 Then
                strCheck = "All Sites"
                Return strCheck
            End If

            Dim ds As New DataSet
            ds = oWS.SiteList(miSiteID, cSession.DealerCode)
            If ds.Tables("tblSite").Rows.Count > 0 Then
                strCheck = ds.Tables("tblSite").Rows(0)("Name")
                Return strCheck

            End If
            Return strCheck
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Returns All Products for ProductID 0; otherwise the cached product's ProductCode and Name
    ''' joined by " - ", or an empty string when no product matches. After an error it shows a
    ''' message and returns Nothing.
    ''' </summary>
    Private Function GetProductName() As String
        Try
            Dim strCheck As String = ""

            If miProductID = 0 Then
                strCheck = "All Products"
                Return strCheck
            End If

            Dim ds As New DataSet
            ' The cached product table is merged into a local DataSet, and the lookup runs on that
            ' copy.
            ds.Merge(cSession.dsCache.Tables("tblProduct"))
            If ds.Tables("tblProduct").Rows.Count > 0 Then
                ' Example: ProductID 7 gives the filter ProductID='7'; a match with code ABC and
                ' name Widget returns "ABC - Widget".
                If ds.Tables("tblProduct").Select("ProductID='" & miProductID & "'").Length > 0 Then
                    Dim row As DataRow = ds.Tables("tblProduct").Select("ProductID='" & miProductID & "'")(0)

                    strCheck = row("ProductCode") & " - " & row("Name")
                    Return strCheck

                End If

            End If
            Return strCheck
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Exit Function
        End Try

    End Function

End Class
