' Filters, navigates and binds the receivable product list of a goods-received form, loads lookup
' and reference data from the oWS service, and records inventory rows when stock is received.
' mdsReceivableProduct holds the shared state: tblProductList feeds dvData, which is what
' dgProduct shows; Table1 holds trackable items whose Selected flag the three trackable grids set;
' tblInventory collects the rows UpdateInventory writes. Every filter handler first replaces
' dvData and then calls BindProductGrid, so dvData must be assigned before binding. LoadLookups
' must run before the filters are used, because the combo boxes and their "<Any>" rows come from
' mdsLookUp. Loader and business functions rethrow errors to their caller, while the event
' handlers show them in a message box.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.Reports
Imports Calritro.PDFGenarator
Imports Calritro.View.UserControls.NavigationBar
Imports callarel.mCommon

Partial Public Class frmReceive
    Inherits callarel.frmBase


#Region "Filtering Stock"


    ''' <summary>
    ''' Works in one of two modes, chosen by the filter panel height: at 64 (collapsed) only the
    ''' product code is matched; otherwise category, department, outstanding-only and code are
    ''' combined. For example, category 3, department "&lt;Any&gt;", outstanding checked and code
    ''' AB'1 build "ProductCategoryID = 3 AND DepartmentID &lt;&gt; 0  AND QTYOutStanding &gt; 0 AND
    ''' ProductCode = 'AB''1'".
    ''' </summary>
    Private Sub btnApplyFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyFilter.Click
        Dim strFilter As String
        Dim strProduct As String
        Try
            ' If filter panel is collapsed, then filter by product code
            If Me.pnlFilterContainer.Height = 64 Then

                ' An empty code in collapsed mode leaves the current view as it is and shows no
                ' message; a code of only spaces passes this check and is trimmed to an empty
                ' match.
                If Len(txtProductCode.Text) = 0 Then Exit Sub

                ' Doubling each single quote keeps the code a literal inside the RowFilter
                ' expression, so O'Neil becomes 'O''Neil'.
                strProduct = txtProductCode.Text.Trim.Replace("'", "''")
                strFilter = "ProductCode = '" & strProduct & "'"

                'use data view to filter on product code, hide subline rows
                dvData = New DataView(mdsReceivableProduct.Tables("tblProductList"), strFilter, "", DataViewRowState.CurrentRows)


            Else
                ' A value of 0 is the "<Any>" row inserted by LoadLookups; writing a "<> 0" test
                ' instead of leaving the clause out lets every later clause start with AND.
                If cmbProductCategory.SelectedValue = 0 Then
                    strFilter = "ProductCategoryID <> 0 "
                Else
                    strFilter = "ProductCategoryID = " & cmbProductCategory.SelectedValue
                End If

                If cmbDepartment.SelectedValue = 0 Then
                    strFilter &= " AND DepartmentID <> 0 "
                Else
                    strFilter &= " AND DepartmentID = " & cmbDepartment.SelectedValue
                End If

                ' Only lines with a strictly positive outstanding quantity remain; lines at zero
                ' or below are hidden.
                If chkOutstandingOnly.Checked = True Then strFilter &= " AND QTYOutStanding > 0"

                If Len(txtProductCode.Text) > 0 Then
                    strProduct = txtProductCode.Text.Trim.Replace("'", "''")
                    strFilter &= " AND ProductCode = '" & strProduct & "'"
                End If

                'use data view to filter on product category, hide subline rows
                dvData = New DataView(mdsReceivableProduct.Tables("tblProductList"), strFilter, "", DataViewRowState.CurrentRows)

            End If

            ' When nothing matches, the filter is cleared after the message, so a failed filter
            ' never leaves the grid empty.
            If dvData.Count = 0 Then
                MessageBox.Show("Cannot find product lines for the given filter criteria.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnClearFilter_Click(Nothing, Nothing)
                Exit Sub
            End If

            BindProductGrid()

            ' Runs the grid's mouse-up handler with no sender or event data after rebinding, the
            ' same step the up and down buttons take after moving the current row.
            dgProduct_MouseUp(Nothing, Nothing)

        Catch ex As Exception

            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    ''' <summary>
    ''' Index 0 of both combos is the "&lt;Any&gt;" row, so these lines restore the unfiltered
    ''' choices. Unchecking chkOutstandingOnly raises its CheckedChanged handler when it was
    ''' checked, which already rebinds the default view; the lines below then set and bind it again.
    ''' </summary>
    Private Sub btnClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFilter.Click
        Try
            txtProductCode.Text = ""
            cmbProductCategory.SelectedIndex = 0
            cmbDepartment.SelectedIndex = 0
            chkOutstandingOnly.Checked = False

            ' Filtered views are built as new DataView objects elsewhere, so the table's
            ' DefaultView still shows every current row.
            dvData = mdsReceivableProduct.Tables("tblProductList").DefaultView

            BindProductGrid()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' A current row index of -1 means the grid has no current row; 0 means it is already at the
    ''' top, so nothing moves.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            If dgProduct.CurrentRowIndex = -1 Then Exit Sub
            If dgProduct.CurrentRowIndex = 0 Then Exit Sub

            dgProduct.CurrentRowIndex = dgProduct.CurrentRowIndex - 1

            dgProduct_MouseUp(Nothing, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The bottom limit comes from dvData because the grid is bound to it; with 5 rows, index 4 is
    ''' the last and the button stops there.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            Dim iCurrentRowIndex As Integer

            If dgProduct.CurrentRowIndex = -1 Then Exit Sub

            iCurrentRowIndex = dgProduct.CurrentRowIndex
            If iCurrentRowIndex = dvData.Count - 1 Then Exit Sub

            dgProduct.CurrentRowIndex = dgProduct.CurrentRowIndex + 1

            dgProduct_MouseUp(Nothing, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Marks a trackable item as chosen: a left click on a cell maps the clicked view row to its
    ''' Table1 row, by TempID when that column holds a value and by TrackableItemID otherwise, and
    ''' sets Selected to True. This handler never clears Selected. When no Table1 row matches,
    ''' indexing the empty result with (0) raises an error that the Catch shows in a message box.
    ''' </summary>
    Private Sub dgTrackableReject_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgTrackableReject.MouseUp
        Try
            ' don't expand group if mouse button is right click
            If e.Button = MouseButtons.Right Then Exit Sub
            Dim hti As DataGrid.HitTestInfo = dgTrackableReject.HitTest(e.X, e.Y)
            If hti.Type = DataGrid.HitTestType.Cell Then
                ' hti.Row is used as an index into dvRejectable, so the grid's rows are taken to
                ' be in the same order as that view.
                Dim dr As DataRowView = dvRejectable(hti.Row)
                Dim Row As DataRow
                ' Rows that have no TempID hold DBNull there; only those fall back to matching on
                ' TrackableItemID.
                If Not dr("TempID") Is System.DBNull.Value Then
                    Dim TempID As Integer = dr("TempID")
                    Row = Me.mdsReceivableProduct.Tables("Table1").Select("TempID = '" & TempID & "'")(0)
                    Row("Selected") = True
                Else
                    Dim PrvID As Integer = dr("TrackableItemID")
                    Row = Me.mdsReceivableProduct.Tables("Table1").Select("TrackableItemID = '" & PrvID & "'")(0)
                    Row("Selected") = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same lookup and marking as the reject grid, but the clicked row index is read from
    ''' dvRejected.
    ''' </summary>
    Private Sub dgTrackableundoReject_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgTrackableundoReject.MouseUp
        Try
            'don't expand group if mouse button is right click
            If e.Button = MouseButtons.Right Then Exit Sub
            Dim hti As DataGrid.HitTestInfo = dgTrackableundoReject.HitTest(e.X, e.Y)
            If hti.Type = DataGrid.HitTestType.Cell Then
                Dim dr As DataRowView = dvRejected(hti.Row)
                Dim Row As DataRow
                If Not dr("TempID") Is System.DBNull.Value Then
                    Dim TempID As Integer = dr("TempID")
                    Row = Me.mdsReceivableProduct.Tables("Table1").Select("TempID = '" & TempID & "'")(0)
                    Row("Selected") = True
                Else
                    Dim PrvID As Integer = dr("TrackableItemID")
                    Row = Me.mdsReceivableProduct.Tables("Table1").Select("TrackableItemID = '" & PrvID & "'")(0)
                    Row("Selected") = True
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup and marking again, with the clicked row index read from dvUndoReceivable.
    ''' </summary>
    Private Sub dgTrackableUndoReceive_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgTrackableUndoReceive.MouseUp
        Try
            'don't expand group if mouse button is right click
            If e.Button = MouseButtons.Right Then Exit Sub
            Dim hti As DataGrid.HitTestInfo = dgTrackableUndoReceive.HitTest(e.X, e.Y)
            If hti.Type = DataGrid.HitTestType.Cell Then
                Dim dr As DataRowView = dvUndoReceivable(hti.Row)
                Dim Row As DataRow
                If Not dr("TempID") Is System.DBNull.Value Then
                    Dim TempID As Integer = dr("TempID")
                    Row = Me.mdsReceivableProduct.Tables("Table1").Select("TempID = '" & TempID & "'")(0)
                    Row("Selected") = True
                Else
                    Dim PrvID As Integer = dr("TrackableItemID")
                    Row = Me.mdsReceivableProduct.Tables("Table1").Select("TrackableItemID = '" & PrvID & "'")(0)
                    Row("Selected") = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Acts on its own, apart from the other filter controls: checking shows only lines with
    ''' outstanding quantity above 0, and unchecking returns to the default view, dropping any
    ''' category, department or code filter applied earlier.
    ''' </summary>
    Private Sub chkOutstandingOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOutstandingOnly.CheckedChanged

        Try
            If chkOutstandingOnly.Checked = True Then
                dvData = New DataView(mdsReceivableProduct.Tables("tblProductList"), "QTYOutStanding > 0", "", DataViewRowState.CurrentRows)
                BindProductGrid()
            Else
                dvData = mdsReceivableProduct.Tables("tblProductList").DefaultView
                BindProductGrid()
            End If

            ' With no rows showing, both receiving panels are disabled so nothing can be received
            ' against an empty list. They are enabled again only when the site has locations.
            If dvData.Count = 0 Then

                pnlTrackable.Enabled = False

                pnlNonTrackable.Enabled = False
            ElseIf mdsLookUp.Tables("tblLocation").Rows.Count > 0 Then

                ' When rows exist but tblLocation is empty, neither branch runs, so both panels
                ' keep whatever Enabled state they already had.
                pnlTrackable.Enabled = True

                pnlNonTrackable.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Business Logic "

    ''' <summary>
    ''' Fetches the receivable list only when mdsReceivableProduct is Nothing, so a later call
    ''' reuses the rows already held, including any local changes, and skips the service call. Each
    ''' call rebinds the default view, replaces mdsTrackableFormat from the service and then calls
    ''' SelectProduct. Errors go to the caller.
    ''' </summary>
    Private Function LoadGRNDetail()


        Dim blnCanReceiveProduct As Boolean

        Try
            If mdsReceivableProduct Is Nothing Then
                mdsReceivableProduct = New DataSet

                'get outstanding stock for the current purchase order, supplier and return comment    
                mdsReceivableProduct.Merge(oWS.GRNReceivableProductList(iGRNID, blnCanReceiveProduct, iPOID, iSupplierID, cSession.DealerCode))

                Dim oRwG As DataRow

                ' Add calculated field for outstanding quantity
                For Each oRwG In mdsReceivableProduct.Tables("tblProductList").Rows
                    CalculateOutstanding(oRwG)
                    ' Total is the received quantity times the received price when one exists,
                    ' otherwise times the product price: 4 received at a received price of 2.50
                    ' gives 10.00, and with no received price and a product price of 3 it gives
                    ' 12.
                    If oRwG("PriceReceived") Is System.DBNull.Value Then
                        oRwG("Total") = (oRwG("QTYReceived")) * (oRwG("ProductPrice"))
                    Else
                        oRwG("Total") = oRwG("QTYReceived") * oRwG("PriceReceived")
                    End If
                Next
            End If

            ' Whatever filter was in use before, the grid is rebound to the table's full default
            ' view after loading.
            dvData = mdsReceivableProduct.Tables("tblProductList").DefaultView

            BindProductGrid()

            'get list of trackable formats
            mdsTrackableFormat = oWS.TrackableFormatList(0, cSession.DealerCode)

            SelectProduct()

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the grid layout on each call: table styles are cleared, a new style is made and
    ''' styled by GridStyling, and the twelve column styles are added only when bAll is True. With
    ''' bAll False the new style is never added to the grid, so the grid falls back to its default
    ''' column layout. The current dvData is then made read-only and bound.
    ''' </summary>
    Private Function BindProductGrid(Optional ByVal bAll As Boolean = True)

        Try
            ' Remove table styles
            dgProduct.TableStyles.Clear()

            Dim gts As DataGridTableStyle = AddGridTableStyle("tblProductList")

            GridStyling(dgProduct, "Products", gts, "tblProductList")

            If bAll = True Then
                With gts.GridColumnStyles
                    .Add(AddGridColumnStyle("Product Code", "ProductCode", 100, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Supplier Product Code", "SupplierProductCode", 120, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Manufacturer", "Manufacturer", 120, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Description", "ProductName", 120, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Product Category", "ProductCategory", 120, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Quantity Ordered ", "OrderQuantity", 100, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Quantity Received", "QTYReceived", 100, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Quantity Rejected", "QTYRejected", 100, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Quantity Disregarded", "QTYDisregarded", 100, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Quantity Outstanding", "QTYOutStanding", 100, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                    ' The "###0.#0" format always shows two decimals, so 12.5 shows as 12.50 and
                    ' 3.456 as 3.46.
                    .Add(AddGridColumnStyle("Product Price", "ProductPrice", 100, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "###0.#0", Nothing, False))
                    .Add(AddGridColumnStyle("Total", "Total", 80, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "###0.#0", Nothing, False))

                End With
                dgProduct.TableStyles.Add(gts)
            End If

            ' These flags sit on the view itself, so when dvData is the table's DefaultView they
            ' stay on it for every later user of that view.
            With dvData
                .AllowEdit = False
                .AllowNew = False
                .AllowDelete = False
            End With

            ' UpdateInventory reads the current product row through the CurrencyManager for this
            ' same data source, so the grid's current row at that time decides which product line
            ' it reads.
            dgProduct.DataSource = dvData

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Replaces mdsLookUp on each call with fresh category, department and site location lists for
    ''' the logged-in site. Both location combos use the same tblLocation table with the form's
    ''' BindingContext, so they share one CurrencyManager and choosing a location in one moves the
    ''' other.
    ''' </summary>
    Private Function LoadLookups()

        Try

            ' Create new dataset to hold lookup tables
            mdsLookUp = New DataSet

            'get product category list
            mdsLookUp.Merge(oWS.ProductCategoryList(-1, cSession.DealerCode))

            'get department list
            mdsLookUp.Merge(oWS.DepartmentList(cSession.DealerCode))

            'get site location list
            mdsLookUp.Merge(oWS.SiteLocationList(LogedInSiteID, True, False, False, False, cSession.DealerCode))

            With Me.cmbLocation
                .DataSource = mdsLookUp.Tables("tblLocation")
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With
            With Me.cmbTrackableLocation
                .DataSource = mdsLookUp.Tables("tblLocation")
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With

            ' The "<Any>" row with ID 0 is inserted at position 0 before the combo is bound, so it
            ' becomes the first item; btnApplyFilter reads 0 as no restriction and btnClearFilter
            ' picks it by index 0. A new mdsLookUp on each call keeps the row from being added
            ' twice.
            Dim drPL As DataRow = mdsLookUp.Tables("tblProductCategory").NewRow
            With drPL
                .Item("ProductCategoryID") = 0
                .Item("Name") = "<Any>"
            End With
            'insert empty row
            mdsLookUp.Tables("tblProductCategory").Rows.InsertAt(drPL, 0)

            With Me.cmbProductCategory
                .DataSource = mdsLookUp.Tables("tblProductCategory")
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
            End With

            Dim drDL As DataRow = mdsLookUp.Tables("tblDepartment").NewRow
            With drDL
                .Item("DepartmentID") = 0
                .Item("Name") = "<Any>"
            End With
            'insert empty row
            mdsLookUp.Tables("tblDepartment").Rows.InsertAt(drDL, 0)

            With Me.cmbDepartment
                .DataSource = mdsLookUp.Tables("tblDepartment")
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Replaces dsTrackableNumbers on each call with the service's list, passing Nothing for the
    ''' four leading arguments and the session dealer code.
    ''' </summary>
    Private Function LoadTrackableNumber()

        Try
            dsTrackableNumbers = New DataSet
            dsTrackableNumbers.Merge(oWS.TrackableNumberList(Nothing, Nothing, Nothing, Nothing, cSession.DealerCode))

            Dim i As Integer = 0

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Scans dvData in view order and makes the first line with outstanding quantity above 0
    ''' current, then calls SelectProduct and the mouse-up handler and stops. With outstanding
    ''' values 0, 0, 3, 5 the current row becomes index 2. When no line qualifies, the current row
    ''' is left as it was and neither call runs.
    ''' </summary>
    Private Function SetFirstOutstandingLine()

        Dim iLineIndex As Integer

        Try

            'find the first line with outstanding quantity
            For iLineIndex = 0 To dvData.Count - 1

                If dvData.Item(iLineIndex).Item("QTYOutStanding") > 0 Then

                    dgProduct.CurrentRowIndex = iLineIndex

                    SelectProduct()

                    dgProduct_MouseUp(Nothing, Nothing)

                    Exit For

                End If

            Next


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Replaces mdsProductClassTracking with the service's list for the session dealer code.
    ''' </summary>
    Private Function LoadProductClassTracking()
        Try
            mdsProductClassTracking = oWS.ProductClassTrackingList(cSession.DealerCode)

            Dim i As Integer = 0


        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Records one receipt in tblInventory. The row for the product and location is updated in
    ''' place when found, otherwise a new row is added; then a separate row with a negative
    ''' QtyOnOrder is appended, except for a trackable over-receive, which appends none. Stock rises
    ''' by 1 for a trackable item and by the received quantity otherwise; on over-receive it rises
    ''' by received less rejected for non-trackable items and stays unchanged for trackable ones.
    ''' </summary>
    Private Function UpdateInventory(ByVal iProductID As Integer, _
                                     ByVal iLocationID As Integer, _
                                     ByVal bIsTrackable As Boolean, _
                                     ByVal iReceivedQTY As Integer, _
                                     ByVal iRejectedQTY As Integer, _
                                     Optional ByVal bIsOverReceive As Boolean = False)

        'select the inventory row for this product id
        Dim strSQL As String

        Dim bIsComleteReceive As Boolean

        Try

            ' Only the first row returned by this filter is updated; any further matches are left
            ' as they are.
            strSQL = "ProductID = " & iProductID & "And LocationID =" & iLocationID

            Dim adrInvLine() As DataRow = mdsReceivableProduct.Tables("tblInventory").Select(strSQL)

            If adrInvLine.Length <> 0 Then

                ' A DBNull stock is set to 0 first so the additions below have a number to add to.
                If adrInvLine(0)("QtyInStock") Is System.DBNull.Value Then adrInvLine(0)("QtyInStock") = 0

                adrInvLine(0)("SiteID") = LogedInSiteID
                ' The location written is the one selected in cmbLocation when the method runs.
                adrInvLine(0)("LocationID") = cmbLocation.SelectedValue
                adrInvLine(0)("ProductID") = iProductID
                adrInvLine(0)("Date") = Now

                'update the inventory value table
                If bIsOverReceive = False Then
                    ' IIf evaluates both branches, which is harmless here. In a normal receive, a
                    ' trackable item raises stock 7 to 8 whatever iReceivedQTY is, while a
                    ' non-trackable receipt of 5 raises 7 to 12.
                    adrInvLine(0)("QtyInStock") = IIf(bIsTrackable = True, _
                                                      adrInvLine(0)("QtyInStock") + 1, _
                                                      adrInvLine(0)("QtyInStock") + _
                                                      iReceivedQTY)
                Else
                    If bIsTrackable = False Then
                        ' On over-receive, received less rejected is added to stock. With 10
                        ' received and 2 rejected, stock 4 becomes 12, and a tracked item leaves stock as
                        ' it was.
                        adrInvLine(0)("QtyInStock") = adrInvLine(0)("QtyInStock") + iReceivedQTY - iRejectedQTY
                    End If
                End If

                ' The other quantity and value columns, and both employee IDs, are overwritten on
                ' the matched row, replacing whatever it held.
                adrInvLine(0)("QtyReserved") = 0

                adrInvLine(0)("QtyOnOrder") = 0
                adrInvLine(0)("QtyInTransit") = 0
                adrInvLine(0)("QtyAtRepairCenter") = 0
                adrInvLine(0)("QtyOnLoan") = 0
                adrInvLine(0)("QtyReserved") = 0

                adrInvLine(0)("InStockValue") = 0
                adrInvLine(0)("OnOrderValue") = 0
                adrInvLine(0)("InTransitValue") = 0
                adrInvLine(0)("ReturnPoolValue") = 0
                adrInvLine(0)("AtRepairCenterValue") = 0
                adrInvLine(0)("OnLoanValue") = 0

                adrInvLine(0)("CreatedEmployeeID") = LogedInEmployeeID
                adrInvLine(0)("UpdatedEmployeeID") = LogedInEmployeeID

            Else

                ' Add new dataset row
                Dim drProductLine As DataRow = mdsReceivableProduct.Tables("tblInventory").NewRow

                ' A new row starts with stock 0, which becomes 1 for a trackable item or the
                ' received quantity otherwise. On over-receive a non-trackable row gets received
                ' less rejected (10 and 2 give 8), and a trackable row stays at 0.
                With drProductLine
                    .Item("QtyInStock") = 0
                    .Item("SiteID") = LogedInSiteID
                    .Item("LocationID") = cmbLocation.SelectedValue
                    .Item("ProductID") = iProductID
                    .Item("Date") = Now

                    If bIsOverReceive = False Then
                        .Item("QtyInStock") = IIf(bIsTrackable = True, 1, iReceivedQTY)
                    Else
                        If bIsTrackable = False Then
                            .Item("QtyInStock") = iReceivedQTY - iRejectedQTY
                        End If
                    End If

                    .Item("QtyReserved") = 0

                    .Item("QtyOnOrder") = 0
                    .Item("QtyInTransit") = 0
                    .Item("QtyAtRepairCenter") = 0
                    .Item("QtyOnLoan") = 0
                    .Item("QtyReserved") = 0

                    .Item("InStockValue") = 0
                    .Item("OnOrderValue") = 0
                    .Item("InTransitValue") = 0
                    .Item("ReturnPoolValue") = 0
                    .Item("AtRepairCenterValue") = 0
                    .Item("OnLoanValue") = 0

                    .Item("CreatedEmployeeID") = LogedInEmployeeID
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With

                'add the new record into the table
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drProductLine)

            End If

            'get current grid row
            Dim bsProductList As CurrencyManager = CType(Me.BindingContext(dgProduct.DataSource), CurrencyManager)
            ' The product row is found from the grid's current line, not from iProductID. If no
            ' tblProductList row has that ProductID, indexing the empty result with (0) raises an
            ' error that is rethrown.
            Dim drvProductLine As DataRowView = CType(bsProductList.Current, DataRowView)

            'get corresponding dataset row
            Dim drProduct As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvProductLine("ProductID"))(0)

            If drProduct("QTYOutstanding") < 0 Then

                bIsComleteReceive = True

            End If

            'update the inventory on order value table
            If bIsOverReceive = True Then
                ' A trackable over-receive appends no on-order row. A non-trackable one appends a
                ' row whose QtyOnOrder is the negative of received less rejected, so 10 received
                ' with 2 rejected gives -8.
                If bIsTrackable = True Then
                Else
                    Dim drProductLine As DataRow = mdsReceivableProduct.Tables("tblInventory").NewRow

                    With drProductLine
                        .Item("SiteID") = LogedInSiteID
                        .Item("ProductID") = iProductID
                        .Item("QtyOnOrder") = IIf(bIsTrackable = True, -1, ((iReceivedQTY - iRejectedQTY) * -1))
                        .Item("CreatedEmployeeID") = LogedInEmployeeID
                        .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    End With

                    'add the new record into the table
                    mdsReceivableProduct.Tables("tblInventory").Rows.Add(drProductLine)
                End If
            Else
                ' A normal receive always appends an on-order row: -1 for a trackable item, since
                ' each call handles one item, or the negative of the received quantity otherwise,
                ' so 5 received gives -5. These rows carry only site, product, on-order quantity
                ' and employee IDs.
                Dim drProductLine As DataRow = mdsReceivableProduct.Tables("tblInventory").NewRow

                With drProductLine
                    .Item("SiteID") = LogedInSiteID
                    .Item("ProductID") = iProductID
                    .Item("QtyOnOrder") = IIf(bIsTrackable = True, -1, (iReceivedQTY * -1))
                    .Item("CreatedEmployeeID") = LogedInEmployeeID
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With

                'add the new record into the table
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drProductLine)
            End If


        Catch ex As Exception
            ' Like the loaders, this rethrows, so a failed update reaches the caller.
            Console.WriteLine(ex.Message)
            Throw ex
        End Try

End Function
#End Region


End Class
