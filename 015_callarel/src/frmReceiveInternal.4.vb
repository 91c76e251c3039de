' Handles the advanced actions on trackable items for the product row currently selected in
' dgProduct. LoadAdvanceGrids rebuilds a Boolean Selected column on Table1 and binds three
' filtered DataViews over it to the reject, undo-receive and undo-reject grids.
' ShowReleventFieldsWithCheck then hides every column except the checkbox, the status and the
' tracking-format columns of the product's class. RejectTrackableItem moves the checked items to
' status 6, adds their count to the GRN detail and product-list rejected quantities, and passes
' that count on with iDefaultReturnLocationID, which in this file only CheckDefaultReturnLocation
' sets. UpdateInventory records received stock as tblInventory rows inside mdsReceivableProduct.
Option Compare Text
Imports System.Web
Imports System.Web.Services
Imports mCommon
Imports System.Data.SqlClient
Imports System.ComponentModel


Partial Public Class frmReceiveInternal
    Inherits System.Windows.Forms.Form

#Region "Member Variables"
#Region "Common Variables"

#End Region
#Region "resolve warning"
#End Region
#End Region
#Region "Advance Functions"
#Region "Trackable Advance Functions"

#Region "Functions"
    ''' <summary>
    ''' Adds the received quantity to the stock row matched by product and location, or creates that
    ''' row, then appends a second tblInventory row carrying the matching negative in-transit
    ''' quantity. A trackable item counts as one unit whatever iReceivedQTY holds. Rows are only
    ''' changed or added in the DataSet; nothing is written to a database here. Declared without a
    ''' return type, the function returns Nothing.
    ''' </summary>
    Private Function UpdateInventory(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer)

        Try

            Dim sSelect As String = "ProductID = " & iProductID & "And LocationID =" & iLocationID

            ' Only the first matching row is used; any further matches are left untouched.
            Dim drinventoryAll() As DataRow = mdsReceivableProduct.Tables("tblInventory").Select(sSelect)
            Dim drInventory As DataRow
            If drinventoryAll.Length <> 0 Then
                ' On an existing row, every quantity and value column other than QtyInStock is
                ' reset to 0, and LocationID is taken from cmbLocation rather than from
                ' iLocationID.
                drinventoryAll(0)("SiteID") = LogedInSiteID
                drinventoryAll(0)("LocationID") = cmbLocation.SelectedValue
                drinventoryAll(0)("ProductID") = iProductID
                drinventoryAll(0)("Date") = Now
                ' Example: QtyInStock 10 with iReceivedQTY 3 becomes 13 when not trackable, or 11
                ' when trackable.
                drinventoryAll(0)("QtyInStock") = IIf(bIsTrackable, drinventoryAll(0)("QtyInStock") + 1, drinventoryAll(0)("QtyInStock") + iReceivedQTY)
                drinventoryAll(0)("QtyReserved") = 0
                drinventoryAll(0)("QtyOnOrder") = 0
                drinventoryAll(0)("QtyInTransit") = 0
                drinventoryAll(0)("QtyReturnPool") = 0
                drinventoryAll(0)("QtyAtRepairCenter") = 0
                drinventoryAll(0)("QtyOnLoan") = 0
                drinventoryAll(0)("QtyReserved") = 0
                drinventoryAll(0)("InStockValue") = 0
                drinventoryAll(0)("OnOrderValue") = 0
                drinventoryAll(0)("InTransitValue") = 0
                drinventoryAll(0)("ReturnPoolValue") = 0
                drinventoryAll(0)("AtRepairCenterValue") = 0
                drinventoryAll(0)("OnLoanValue") = 0
                drinventoryAll(0)("CreatedEmployeeID") = LogedInEmployeeID
                drinventoryAll(0)("UpdatedEmployeeID") = LogedInEmployeeID
            Else
                ' A new row starts at 1 for a trackable item or at iReceivedQTY otherwise, so a
                ' first receipt of 4 non-trackable units gives QtyInStock 4.
                drInventory = mdsReceivableProduct.Tables("tblInventory").NewRow
                With drInventory
                    .Item("QtyInStock") = 0
                    .Item("SiteID") = LogedInSiteID
                    .Item("LocationID") = cmbLocation.SelectedValue
                    .Item("ProductID") = iProductID
                    .Item("Date") = Now
                    .Item("QtyInStock") = IIf(bIsTrackable, 1, iReceivedQTY)
                    .Item("QtyReserved") = 0
                    .Item("QtyOnOrder") = 0
                    .Item("QtyInTransit") = 0
                    .Item("QtyReturnPool") = 0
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
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInventory)

            End If

            ' This row is separate from the stock row above and sets no LocationID; other columns
            ' not set here keep their column defaults.
            Dim dr As DataRow = mdsReceivableProduct.Tables("tblInventory").NewRow()
            With dr
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = iProductID
                .Item("QtyOnOrder") = 0
                ' The negated receipt: 4 non-trackable units give -4, and a trackable item gives
                ' -1.
                .Item("QtyInTransit") = IIf(bIsTrackable, -1, iReceivedQTY * -1)

                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(dr)
            End With
        Catch ex As Exception
            ' The exception is written to the console and rethrown; any rows already changed stay
            ' changed.
            Console.WriteLine(ex.Message)
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads the disregard boxes from the product-list row currently selected in the grid. A
    ''' DBNull quantity makes CStr throw.
    ''' </summary>
    Private Function SetQuentitiesForTrackableAdvanceFunctions()
        Try
            Dim drCurrent As DataRow

            ' The current row comes through the form's BindingContext for dgProduct's data source,
            ' so it follows whichever product row the grid is positioned on.
            drCurrent = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView).Row
            txtTrackableDisregard.Text = CStr(drCurrent("QTYOutstanding"))
            txtTrackableUndodisregard.Text = CStr(drCurrent("QTYDisregarded"))

        Catch ex As Exception
            ' Rethrowing with Throw ex starts the stack trace here, unlike the bare Throw used in
            ' UpdateInventory.
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Enables the four return and reject panels only when mdsLookUp's tblLocation has a row
    ''' flagged isDefaultReturn = 1, and stores that row's LocationID. If several rows are flagged,
    ''' the first one returned by Select is used. If none is flagged, the user is told, the panels
    ''' are disabled, and iDefaultReturnLocationID keeps its previous value.
    ''' </summary>
    Private Sub CheckDefaultReturnLocation()
        Try
            Dim drLocationRows() As DataRow = mdsLookUp.Tables("tblLocation").Select("isDefaultReturn = 1")
            If drLocationRows.Length > 0 Then
                pnlReturn.Enabled = True
                pnlTrackableReject.Enabled = True
                pnlNonTrackableUndoReject.Enabled = True
                pnlTrackableUndoReject.Enabled = True
                iDefaultReturnLocationID = CType(drLocationRows(0)("LocationID"), Integer)
            Else
                MessageBox.Show("A default return location is not set.")
                pnlReturn.Enabled = False
                pnlTrackableReject.Enabled = False
                pnlNonTrackableUndoReject.Enabled = False
                pnlTrackableUndoReject.Enabled = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Builds the three trackable-item grids for the current product row, each over its own
    ''' DataView on Table1, then hands the column layout to ShowReleventFieldsWithCheck. The views
    ''' are stored in form fields so that reject code can read them later.
    ''' </summary>
    Private Function LoadAdvanceGrids(ByRef dsProductClassTrackings As DataSet)
        Try
            Dim col As DataColumn
            ' Dropping and re-adding the column clears any checks left from an earlier product,
            ' because every existing row takes the default value again.
            If Not mdsReceivableProduct.Tables("Table1").Columns("Selected") Is Nothing Then
                mdsReceivableProduct.Tables("Table1").Columns.Remove("Selected")
            End If
            col = New DataColumn("Selected", Type.GetType("System.Boolean"))
            ' The 0 is converted to False for this Boolean column.
            col.DefaultValue = 0
            col.ReadOnly = False
            mdsReceivableProduct.Tables("Table1").Columns.Add(col)

            Dim drvCurrent As DataRowView
            drvCurrent = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView)

            ' Item(0), the first column of the current product row, is used as the despatch detail
            ' ID. Rows with status 1 are listed for rejecting.
            Dim sFilterRejectable As String = "DespatchDetailID = " & drvCurrent.Item(0) & " And ItemStatusID = 1"

            Dim iCounter As Integer

            ' A DataView re-applies its row filter when row values change. So when
            ' RejectTrackableItem sets ItemStatusID to 6, the row leaves this view and shows up in
            ' dvRejected without a rebuild.
            dvRejectable = New DataView(mdsReceivableProduct.Tables("Table1"), sFilterRejectable, "", DataViewRowState.CurrentRows)
            With dvRejectable
                .AllowDelete = False
                .AllowNew = False
            End With
            With Me.dgTrackableReject
                .DataSource = dvRejectable
                .TableStyles.Clear()
                Dim dgTableStyle As DataGridTableStyle
                dgTableStyle = mCommon.AddGridTableStyle("Table1")
                With dgTableStyle
                    ' The checkbox style is added first so that it is the leftmost column. The
                    ' loop then adds a "#0" text style for every other column, and
                    ' ShowReleventFieldsWithCheck decides afterwards which columns are visible.
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns("Selected").Caption, mdsReceivableProduct.Tables("Table1").Columns("Selected").ColumnName, 100, HorizontalAlignment.Center, True, mCommon.GridColumnType.BoolColumn, "", Nothing, False))
                    For iCounter = 0 To mdsReceivableProduct.Tables("Table1").Columns.Count - 1
                        ' Option Compare Text makes this comparison case-insensitive, so a caption
                        ' such as "selected" is also skipped.
                        If mdsReceivableProduct.Tables("Table1").Columns(iCounter).Caption <> "Selected" Then
                            .GridColumnStyles.Add(mCommon.AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns(iCounter).Caption, mdsReceivableProduct.Tables("Table1").Columns(iCounter).ColumnName, 0, HorizontalAlignment.Right, True, mCommon.GridColumnType.TextColumn, "#0", Nothing, False))
                        End If
                    Next
                End With
                .TableStyles.Add(dgTableStyle)
                mCommon.GridStyling(Me.dgTrackableReject, Nothing)
            End With
            Me.dgTrackableReject.Refresh()

            Dim sFilterUndoReceiveable As String = "DespatchDetailID = " & drvCurrent.Item(0) & " And ItemStatusID = 1"

            dvUndoReceivable = New DataView(mdsReceivableProduct.Tables("Table1"), sFilterRejectable, "", DataViewRowState.CurrentRows)
            With dvUndoReceivable
                .AllowDelete = False
                .AllowNew = False
            End With
            With Me.dgTrackableUndoReceive
                .DataSource = dvUndoReceivable
                Dim dgt As DataGridTableStyle
                .TableStyles.Clear()
                dgt = mCommon.AddGridTableStyle("Table1")
                With dgt
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns("Selected").Caption, mdsReceivableProduct.Tables("Table1").Columns("Selected").ColumnName, 100, HorizontalAlignment.Center, True, mCommon.GridColumnType.BoolColumn, "", Nothing, False))

                    For iCounter = 0 To mdsReceivableProduct.Tables("Table1").Columns.Count - 1
                        If mdsReceivableProduct.Tables("Table1").Columns(iCounter).Caption <> "Selected" Then
                            .GridColumnStyles.Add(mCommon.AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns(iCounter).Caption, mdsReceivableProduct.Tables("Table1").Columns(iCounter).ColumnName, 0, HorizontalAlignment.Right, True, mCommon.GridColumnType.TextColumn, "#0", Nothing, False))
                        End If
                    Next
                End With
                .TableStyles.Add(dgt)
                mCommon.GridStyling(Me.dgTrackableUndoReceive, Nothing)

            End With
            Me.dgTrackableReject.Refresh()

            Dim sFilterUndoRejectable As String = "DespatchDetailID = " & drvCurrent.Item(0) & " And ItemStatusID = 6"
            ' Status 6 is the value RejectTrackableItem writes, so this grid lists the items
            ' already moved to the return pool.
            dvRejected = New DataView(mdsReceivableProduct.Tables("Table1"), sFilterUndoRejectable, "", DataViewRowState.CurrentRows)
            With dvRejected
                .AllowDelete = False
                .AllowNew = False
            End With

            With Me.dgTrackableundoReject
                .DataSource = dvRejected
                .TableStyles.Clear()
                Dim dgure As DataGridTableStyle
                dgure = mCommon.AddGridTableStyle("Table1")
                With dgure
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns("Selected").Caption, mdsReceivableProduct.Tables("Table1").Columns("Selected").ColumnName, 100, HorizontalAlignment.Center, True, mCommon.GridColumnType.BoolColumn, "", Nothing, False))

                    For iCounter = 0 To mdsReceivableProduct.Tables("Table1").Columns.Count - 1
                        If mdsReceivableProduct.Tables("Table1").Columns(iCounter).Caption <> "Selected" Then
                            .GridColumnStyles.Add(mCommon.AddGridColumnStyle(mdsReceivableProduct.Tables("Table1").Columns(iCounter).Caption, mdsReceivableProduct.Tables("Table1").Columns(iCounter).ColumnName, 0, HorizontalAlignment.Right, True, mCommon.GridColumnType.TextColumn, "#0", Nothing, False))
                        End If
                    Next
                End With
                .TableStyles.Add(dgure)
                mCommon.GridStyling(Me.dgTrackableundoReject, Nothing)
            End With
            Me.dgTrackableundoReject.Refresh()
            ' This call has to come after all three table styles are added, because it indexes
            ' TableStyles(0) on each grid. ProductClassID is converted implicitly to Integer.
            ShowReleventFieldsWithCheck(drvCurrent.Item("ProductClassID"))
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Lays out the columns of the three trackable grids for one product class. When
    ''' mdsProductClassTracking is Nothing, no grid is changed. Otherwise each grid gets two passes:
    ''' first every column is hidden, then Selected, ItemStatusName and the class's tracking-format
    ''' columns are shown again.
    ''' </summary>
    Private Function ShowReleventFieldsWithCheck(ByVal iProductClassID As Integer)
        Try
            If mdsProductClassTracking Is Nothing Then
            Else
                Dim drs() As DataRow = mdsProductClassTracking.Tables(0).Select("ProductClassID =" & iProductClassID)
                Dim col As DataGridColumnStyle
                ' Blanking every column first means a column not named below stays hidden, which
                ' covers the ID and status-code columns of Table1.
                For Each col In dgTrackableReject.TableStyles(0).GridColumnStyles
                    col.ReadOnly = True
                    col.Width = 0
                    col.HeaderText = ""
                Next
                Dim colText As String
                For Each col In dgTrackableReject.TableStyles(0).GridColumnStyles
                    colText = col.MappingName
                    ' Under Option Compare Text, these mapping-name tests ignore case.
                    If col.MappingName = "TempID" Then
                        col.Width = 0
                        col.ReadOnly = True
                    ElseIf col.MappingName = "TrackableItemID" Then
                        col.Width = 0
                        col.ReadOnly = True
                    ElseIf col.MappingName = "Selected" Then
                        col.Width = 50
                        col.ReadOnly = False
                        col.HeaderText = "Select"
                    End If
                    If col.MappingName = "ItemStatusName" Then
                        col.Width = 75
                        col.ReadOnly = True
                        col.HeaderText = "Status"
                        col.Alignment = HorizontalAlignment.Left
                    End If
                    Dim i As Integer
                    ' Tracking columns in Table1 are named by format ID. Example: if class 4 has
                    ' tracking rows with TrackableFormatID 2 and 7, columns "2" and "7" are shown
                    ' 125 wide, titled with those formats' Name values.
                    For i = 0 To drs.Length - 1
                        If CType(drs(i)("TrackableFormatID"), String) = colText Then
                            col.ReadOnly = True
                            col.Width = 125
                            ' Rows.Find only works when tblTrackableFormat has a primary key. The
                            ' ID is looked up by that key.
                            Dim drPR As Object = mdsTrackableFormat.Tables("tblTrackableFormat").Rows.Find(drs(i)("TrackableFormatID"))
                            col.HeaderText = drPR("Name")
                        Else
                        End If
                    Next
                Next

            End If
            ' The undo-receive and undo-reject grids are handled under a single check and follow
            ' the same layout rules as the reject grid.
            If mdsProductClassTracking Is Nothing Then
            Else
                Dim drs() As DataRow = mdsProductClassTracking.Tables(0).Select("ProductClassID =" & iProductClassID)

                Dim col As DataGridColumnStyle
                For Each col In dgTrackableUndoReceive.TableStyles(0).GridColumnStyles
                    col.ReadOnly = True
                    col.Width = 0
                    col.HeaderText = ""
                Next
                Dim colText As String
                For Each col In dgTrackableUndoReceive.TableStyles(0).GridColumnStyles
                    colText = col.MappingName
                    If col.MappingName = "TempID" Then
                        col.Width = 0
                        col.ReadOnly = True
                    ElseIf col.MappingName = "TrackableItemID" Then
                        col.Width = 0
                        col.ReadOnly = True
                    ElseIf col.MappingName = "Selected" Then
                        col.Width = 50
                        col.ReadOnly = False
                        col.HeaderText = "Select"
                    End If
                    If col.MappingName = "ItemStatusName" Then
                        col.Width = 75
                        col.ReadOnly = True
                        col.HeaderText = "Status"
                        col.Alignment = HorizontalAlignment.Left
                    End If
                    Dim i As Integer
                    For i = 0 To drs.Length - 1
                        If CType(drs(i)("TrackableFormatID"), String) = colText Then
                            col.ReadOnly = True
                            col.Width = 125
                            Dim drPR As Object = mdsTrackableFormat.Tables("tblTrackableFormat").Rows.Find(drs(i)("TrackableFormatID"))
                            col.HeaderText = drPR("Name")
                        Else
                        End If
                    Next
                Next
                ' The class's tracking rows are selected again for the undo-reject grid; the
                ' result is the same set as drs.
                Dim drss() As DataRow = mdsProductClassTracking.Tables(0).Select("ProductClassID =" & iProductClassID)
                Dim colt As DataGridColumnStyle
                For Each colt In dgTrackableundoReject.TableStyles(0).GridColumnStyles
                    colt.ReadOnly = True
                    colt.Width = 0
                    colt.HeaderText = ""
                Next
                Dim colTextt As String
                For Each colt In dgTrackableundoReject.TableStyles(0).GridColumnStyles
                    colTextt = colt.MappingName
                    If colt.MappingName = "TempID" Then
                        colt.Width = 0
                        colt.ReadOnly = True
                    ElseIf colt.MappingName = "TrackableItemID" Then
                        colt.Width = 0
                        colt.ReadOnly = True
                    ElseIf colt.MappingName = "Selected" Then
                        colt.Width = 50
                        colt.ReadOnly = False
                        colt.HeaderText = "Select"
                    End If
                    If colt.MappingName = "ItemStatusName" Then
                        colt.Width = 75
                        colt.ReadOnly = True
                        colt.HeaderText = "Status"
                        colt.Alignment = HorizontalAlignment.Left
                    End If
                    Dim i As Integer
                    For i = 0 To drss.Length - 1
                        If CType(drss(i)("TrackableFormatID"), String) = colTextt Then
                            colt.ReadOnly = True
                            colt.Width = 125
                            Dim drPR As Object = mdsTrackableFormat.Tables("tblTrackableFormat").Rows.Find(drss(i)("TrackableFormatID"))
                            colt.HeaderText = drPR("Name")
                        Else
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Moves every checked trackable item to the return pool (status 6, "Return Pool") in both
    ''' tblTrackableItem and the grid rows. It adds the number of items to the GRN detail and
    ''' product-list rejected counts and recalculates the outstanding quantity. It also passes the
    ''' count with the default return location to UpdateInventoryForNonTrackableReject, then clears
    ''' all checks.
    ''' </summary>
    Private Function RejectTrackableItem()
        Try
            ' Nothing is changed when CheckDespatchedItems returns False for the rejectable view.
            If Not CheckDespatchedItems(dvRejectable) Then Exit Function


            'Get the selected rows from the grid
            Dim drRows() As DataRow = dv.Table.Select("Selected = 1")
            ' With no checked rows, nothing is changed and the checks are left as they are.
            If drRows.Length > 0 Then

                Dim iCounter As Integer
                Dim iRejectedProducts As Integer = drRows.Length
                For iCounter = 0 To drRows.Length - 1
                    ' Items without a TrackableItemID are matched in tblTrackableItem by TempID
                    ' instead. Either lookup expects a match; an empty result makes drTrackItem(0)
                    ' throw IndexOutOfRangeException.
                    If drRows(iCounter).Item("TrackableItemID") Is System.DBNull.Value Then

                        Dim drTrackItem() As DataRow = mdsReceivableProduct.Tables("tblTrackableItem").Select("TempID =" & drRows(iCounter).Item("TempID"))
                        drTrackItem(0).Item("ItemStatusID") = 6
                        drRows(iCounter).Item("ItemStatusID") = 6
                        drRows(iCounter).Item("ItemStatusname") = "Return Pool"

                    Else

                        Dim drTrackItem() As DataRow = mdsReceivableProduct.Tables("tblTrackableItem").Select("TrackableItemID =" & drRows(iCounter).Item("TrackableItemID"))
                        drTrackItem(0).Item("ItemStatusID") = 6
                        drRows(iCounter).Item("ItemStatusID") = 6
                        drRows(iCounter).Item("ItemStatusname") = "Return Pool"
                    End If
                Next iCounter
                Dim drProductList As DataRow
                Dim drGRNDetail() As DataRow
                Dim DespatchDetailID As Integer
                ' Uses the product row currently selected in the grid, as
                ' SetQuentitiesForTrackableAdvanceFunctions does.
                drProductList = CType(Me.BindingContext(dgProduct.DataSource).Current, DataRowView).Row
                DespatchDetailID = drProductList.Item("DespatchDetailID")
                drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").Select("DespatchDetailID = " & DespatchDetailID)
                ' The first GRN detail row for this despatch detail is updated. A DBNull count is
                ' replaced rather than added to, so 2 already rejected plus 3 checked gives 5,
                ' while DBNull plus 3 gives 3.
                With drGRNDetail(0)
                    If .Item("QtyRejected") Is System.DBNull.Value Then
                        .Item("QtyRejected") = iRejectedProducts
                    Else
                        .Item("QtyRejected") = .Item("QtyRejected") + iRejectedProducts
                    End If
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With

                ' The arguments are the product, the location stored by
                ' CheckDefaultReturnLocation, True, 0 and the number of rejected items.
                UpdateInventoryForNonTrackableReject(drProductList.Item("ProductID"), iDefaultReturnLocationID, True, 0, drRows.Length)

                drProductList.Item("QTYRejected") = drProductList.Item("QTYRejected") + iRejectedProducts
                CalculateOutstanding(drProductList)

                Dim dr As DataRow
                ' Deleted rows are skipped because reading or writing their items throws
                ' DeletedRowInaccessibleException. Clearing Selected keeps the next reject from
                ' reusing this selection.
                For Each dr In dv.Table.Rows
                    If Not dr.RowState = DataRowState.Deleted Then
                        dr.Item("Selected") = 0
                    End If
                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region
#End Region
#End Region
End Class
