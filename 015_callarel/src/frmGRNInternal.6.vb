' Stages the inventory movements of an internal goods receipt in the in-memory dataset
' mdsReceivableProduct by adding or editing rows in its tblInventory and tblInventoryAudit tables.
' A receive credits stock at the receiving location. It also adds negative in-transit and
' dispatched-to-other-site rows, the latter against DispatchSiteID, so that property must be set
' before receiving or undoing. Undoing a receive writes the opposite rows, and rejected quantities
' move to the return location with a matching stock deduction. Grid colouring reads the grid rows,
' and the per-GRN quantity deltas compare tblProductList with mdtProductList. Every routine
' catches its own exception and shows it in a message box without rethrowing, so callers carry on
' after a failure.
Option Compare Text

Imports callarel.mCommon

Partial Public Class frmGRNInternal
    Inherits callarel.frmBase

    ''' <summary>
    ''' Site the goods came from; it becomes the SiteID of the dispatched-to-other-site rows written
    ''' on receive and on undo, and is 0 if never set.
    ''' </summary>
    Public Property DispatchSiteID As Integer

    ''' <summary>
    ''' Either updates the single tblInventory row for this product and location or creates one,
    ''' then appends two delta rows that take the same quantity out of in-transit stock and out of
    ''' the dispatch site. A trackable item counts as one unit per call, whatever iReceivedQTY
    ''' holds.
    ''' </summary>
    Private Function UpdateInventory(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer, Optional ByVal bIsOverReceive As Boolean = False)
        Try
            ' Reads the row currently selected in dgvDetails through its CurrencyManager, so the
            ' product-list row fetched next follows the grid selection rather than iProductID.
            Dim _currencyManager As CurrencyManager = CType(Me.BindingContext(Me.dgvDetails.DataSource), CurrencyManager)
            Dim _dataRowView As DataRowView = CType(_currencyManager.Current, DataRowView)
            ' Indexing (0) throws when no tblProductList row matches; the handler below turns that
            ' into a message box.
            Dim _datarosMaster As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & _dataRowView("ProductID"))(0)
            Dim _filterEx As String = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            Dim aryResult As DataRow()
            Dim dr As DataRow
            aryResult = mdsReceivableProduct.Tables("tblInventory").Select(_filterEx)
            ' An existing row is edited in place rather than having a second row added.
            If aryResult.Length <> 0 Then

                ' Turns a null stock into 0 so the addition below has a number to add to.
                If aryResult(0)("QtyInStock") Is DBNull.Value Then
                    aryResult(0)("QtyInStock") = 0
                End If
                aryResult(0)("SiteID") = LogedInSiteID
                aryResult(0)("LocationID") = iLocationID
                aryResult(0)("ProductID") = iProductID
                aryResult(0)("Date") = Now
                If bIsOverReceive = False Then
                    ' Normal receive adds to the stock: with QtyInStock 4, a trackable item gives
                    ' 5, and a non-trackable one with iReceivedQTY 3 gives 7.
                    aryResult(0)("QtyInStock") = IIf(bIsTrackable = True, aryResult(0)("QtyInStock") + 1, aryResult(0)("QtyInStock") + iReceivedQTY)
                ElseIf bIsTrackable = False Then
                    ' An over-received non-trackable item replaces the stock instead of adding to
                    ' it: received 10 and rejected 2 set QtyInStock to 8. A trackable over-receive
                    ' leaves the stock as it was.
                    aryResult(0)("QtyInStock") = iReceivedQTY - iRejectedQTY
                End If
                ' Every receive resets the other quantity and value columns to 0 and rewrites
                ' CreatedEmployeeID on the existing row.
                aryResult(0)("QtyReserved") = 0
                aryResult(0)("QtyOnOrder") = 0
                aryResult(0)("QtyInTransit") = 0
                aryResult(0)("QtyAtRepairCenter") = 0
                aryResult(0)("QtyOnLoan") = 0
                aryResult(0)("QtyReserved") = 0
                'InstockValue
                aryResult(0)("InStockValue") = 0
                aryResult(0)("OnOrderValue") = 0
                aryResult(0)("InTransitValue") = 0
                aryResult(0)("ReturnPoolValue") = 0
                aryResult(0)("AtRepairCenterValue") = 0
                aryResult(0)("OnLoanValue") = 0
                aryResult(0)("CreatedEmployeeID") = LogedInEmployeeID
                aryResult(0)("UpdatedEmployeeID") = LogedInEmployeeID
            Else
                ' A new row starts at 0 stock, so a trackable over-receive leaves it at 0.
                dr = mdsReceivableProduct.Tables("tblInventory").NewRow()
                With dr
                    .Item("QtyInStock") = 0
                    .Item("SiteID") = LogedInSiteID
                    .Item("LocationID") = iLocationID
                    .Item("ProductID") = iProductID
                    .Item("Date") = Now
                    If bIsOverReceive = False Then
                        .Item("QtyInStock") = IIf(bIsTrackable = True, 1, iReceivedQTY)
                    ElseIf bIsTrackable = False Then
                        .Item("QtyInStock") = iReceivedQTY - iRejectedQTY
                    End If
                    .Item("QtyReserved") = 0
                    .Item("QtyOnOrder") = 0
                    .Item("QtyInTransit") = 0
                    .Item("QtyAtRepairCenter") = 0
                    .Item("QtyOnLoan") = 0
                    .Item("QtyReserved") = 0
                    'InstockValue
                    .Item("InStockValue") = 0
                    .Item("OnOrderValue") = 0
                    .Item("InTransitValue") = 0
                    .Item("ReturnPoolValue") = 0
                    .Item("AtRepairCenterValue") = 0
                    .Item("OnLoanValue") = 0
                    .Item("CreatedEmployeeID") = LogedInEmployeeID
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    mdsReceivableProduct.Tables("tblInventory").Rows.Add(dr)
                End With
            End If
            Dim blnNotInPo As Boolean = IIf(_datarosMaster.Item("bNotInPO") = 1, True, False)
            Dim blnCompleted As Boolean
            If _datarosMaster.Item("QTYOutstanding") < 0 Then blnCompleted = True

            ' In-transit delta row has no LocationID; its quantity is negative, -1 for a trackable
            ' item or, for example, -3 when 3 are received.
            Dim drInstransit As DataRow = mdsReceivableProduct.Tables("tblInventory").NewRow()

            With drInstransit
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = iProductID
                .Item("QtyInTransit") = IIf(bIsTrackable = True, -1, iReceivedQTY * -1)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInstransit)
            End With
            ' Mirrors the in-transit row with the same negative quantity, charged to the
            ' dispatching site.
            Dim drDispatchSite As DataRow = mdsReceivableProduct.Tables("tblInventory").NewRow()

            With drDispatchSite
                .Item("SiteID") = Me.DispatchSiteID
                .Item("ProductID") = iProductID
                .Item("QtyDispatchedtoOtherSite") = IIf(bIsTrackable = True, -1, iReceivedQTY * -1)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drDispatchSite)
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Moves a rejected quantity out of stock and into the return pool by appending two new rows.
    ''' One credits QtyReturnPool at iDefaultReturnLocationID, and the other debits QtyInStock at
    ''' the product's store location. Rejecting 2 gives +2 in the return pool and -2 in stock.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer, Optional ByVal bIsOverReceived As Boolean = False)
        Try
            Dim _filterEx As String = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            Dim aryResult As DataRow()
            aryResult = mdsReceivableProduct.Tables("tblInventory").Select(_filterEx)
            Dim dr As DataRow

            dr = mdsReceivableProduct.Tables("tblInventory").NewRow()
            With dr
                'StockReturnPool Row
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iDefaultReturnLocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                .Item("QtyReturnPool") = iRejectedQTY
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(dr)
            End With

            Dim DefaultLocation As Integer
            ' The first tblGRNDetail row for the product gives the store location from which the
            ' rejected units are deducted.
            Dim aryprc() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("ProductID = " & iProductID)
            ' The return-pool row has already been added by this point, so it is taken out again
            ' before leaving, as no matching stock deduction can be written.
            If aryprc.Length = 0 Then
                mdsReceivableProduct.Tables("tblInventory").Rows.Remove(dr)
                Return Nothing
            Else
                DefaultLocation = aryprc(0).Item("StoreLocationID")
            End If
            Dim drExistingLocation As DataRow
            drExistingLocation = mdsReceivableProduct.Tables("tblInventory").NewRow()
            With drExistingLocation
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = DefaultLocation
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                ' When over-received, the deduction row leaves QtyInStock unset, so only the
                ' return-pool row records the rejection.
                If bIsOverReceived = False Then
                    ' Both branches give the negated rejected quantity, so the deduction is the
                    ' same for trackable and non-trackable items.
                    .Item("QtyInStock") = IIf(bIsTrackable = True, iRejectedQTY * -1, iRejectedQTY * -1)
                End If
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drExistingLocation)
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Appends one audit row per call, with Value 0 and the quantity as given; existing audit rows
    ''' are never edited.
    ''' </summary>
    Private Function UpdateInventoryAudit(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal iQTY As Integer, ByVal sAction As String)
        Try
            Dim dr As DataRow

            dr = mdsReceivableProduct.Tables("tblInventoryAudit").NewRow()
            With dr
                .Item("ObjectTypeID") = 8 'Purchase/Grn/Orders
                .Item("EventDate") = DateTime.Now
                .Item("OriginalSiteID") = LogedInSiteID
                ' Under Option Compare Text this match ignores case, so "received" also selects
                ' it; any other action leaves both location columns unset.
                Select Case sAction
                    Case "Received"
                        .Item("OriginalLocationID") = DBNull.Value
                        .Item("DestinationLocationID") = iLocationID
                        .Item("OldStatusID") = 5 'On Order
                        .Item("NewStatusID") = 5 'On Order
                End Select
                .Item("EmployeeID") = LogedInEmployeeID
                .Item("ProductID") = iProductID
                .Item("Quantity") = iQTY
                .Item("Value") = 0
                ' Status columns are set after the Select, so every action ends up with these
                ' statuses, not only "Received".
                .Item("OldStatusID") = 5
                .Item("NewStatusID") = 5

                .Item("CreatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventoryAudit").Rows.Add(dr)

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Undoes a receive by appending three new rows rather than editing existing ones. Undoing 3
    ''' gives -3 stock at the location, +3 in transit and +3 dispatched at DispatchSiteID, the
    ''' opposite of what a non-trackable receive writes.
    ''' </summary>
    Private Function UpdateInventoryForUndoReceive(ByVal iUndoQTY As Integer, ByVal iProductID As Integer, ByVal ilocationID As Integer, Optional ByVal bIsOverReceived As Boolean = False, Optional ByVal iAdjestedQTYOnOrder As Integer = 0)
        Try
            Dim dr As DataRow
            Dim drInstransit As DataRow

            dr = mdsReceivableProduct.Tables("tblInventory").NewRow()
            With dr
                .Item("QtyInStock") = 0
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = ilocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                ' The stock delta is negative because units are taken back out of the receiving
                ' location.
                .Item("QtyInStock") = iUndoQTY * -1
                .Item("QtyReserved") = 0
                .Item("QtyOnOrder") = 0
                .Item("QtyInTransit") = 0
                .Item("QtyReturnPool") = 0
                .Item("QtyAtRepairCenter") = 0
                .Item("QtyOnLoan") = 0
                .Item("QtyReserved") = 0
                'InstockValue
                .Item("InStockValue") = 0
                .Item("OnOrderValue") = 0
                .Item("InTransitValue") = 0
                .Item("ReturnPoolValue") = 0
                .Item("AtRepairCenterValue") = 0
                .Item("OnLoanValue") = 0
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(dr)
            End With
            drInstransit = mdsReceivableProduct.Tables("tblInventory").NewRow()
            With drInstransit
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = iProductID
                ' A positive value here puts back the in-transit quantity that the receive
                ' removed.
                .Item("QtyInTransit") = iUndoQTY
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInstransit)
            End With

            Dim drDispatchSite As DataRow = mdsReceivableProduct.Tables("tblInventory").NewRow()
            With drDispatchSite
                .Item("SiteID") = Me.DispatchSiteID
                .Item("ProductID") = iProductID
                ' A positive value here restores the dispatch-site quantity that the receive
                ' removed.
                .Item("QtyDispatchedtoOtherSite") = iUndoQTY
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drDispatchSite)
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Private Enum Mode As Integer
        Start = 1
        Edit = 2
        NewGRN = 3
        View = 4
    End Enum


    ''' <summary>
    ''' Colours each grid row by priority. Rows not in the PO come first, then rows with nothing
    ''' outstanding (zero or less) count as complete, and all other rows count as incomplete.
    ''' </summary>
    Public Sub ColourGridRows()
        Try
            ' An empty grid returns at once and no colours are set.
            If Me.dgvDetails.Rows.Count <= 0 Then Exit Sub
            For Each _gridrow As DataGridViewRow In dgvDetails.Rows
                If dgvDetails.Item("bNotInPO", _gridrow.Index).Value = 1 Then
                    _gridrow.DefaultCellStyle.BackColor = mCommon.RowColorNew
                    Continue For
                Else
                    If dgvDetails.Item("QtyOutstanding", _gridrow.Index).Value <= 0 Then
                        _gridrow.DefaultCellStyle.BackColor = mCommon.RowColorComplete
                        Continue For
                    Else
                        _gridrow.DefaultCellStyle.BackColor = mCommon.RowColorInComplete
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' For each product in tblProductList, works out how much this GRN adds to and removes from
    ''' stock. It does this by comparing the product with the same product in mdtProductList.
    ''' </summary>
    Public Sub SetQtysEffectedNow()
        Dim adjust As Integer
        Dim withdraw As Integer
        Dim removedMod As Integer
        Dim adjstMod As Integer
        Dim DRresult As DataRow
        Try
            If mdsReceivableProduct.Tables("tblProductList").Rows.Count > 0 Then
                For Each drnew As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                    If (mdtProductList.Select("ProductID=" & drnew.Item("ProductID"))).Length > 0 Then
                        ' Counters are reset for each product so amounts from the previous row do
                        ' not carry over.
                        adjust = 0
                        withdraw = 0
                        removedMod = 0
                        adjstMod = 0
                        DRresult = mdtProductList.Select("ProductID=" & drnew.Item("ProductID"))(0)
                        ' A drop in received quantity counts as removed; a rise counts as
                        ' received.
                        If DRresult.Item("QTYReceived") > drnew.Item("QTYReceived") Then
                            removedMod = DRresult.Item("QTYReceived") - drnew.Item("QTYReceived")
                        ElseIf DRresult.Item("QTYReceived") < drnew.Item("QTYReceived") Then
                            adjust = drnew.Item("QTYReceived") - DRresult.Item("QTYReceived") 'differnce in received qty
                        End If
                        ' A drop in rejections counts as received, since those units go back to
                        ' good stock; a rise counts as removed.
                        If DRresult.Item("QTYRejected") > drnew.Item("QTYRejected") Then
                            adjstMod = DRresult.Item("QTYRejected") - drnew.Item("QTYRejected") 'differnce in RejectedQTY qty
                        ElseIf DRresult.Item("QTYRejected") < drnew.Item("QTYRejected") Then
                            withdraw = drnew.Item("QTYRejected") - DRresult.Item("QTYRejected")
                        End If
                        ' If received goes from 5 to 8 and rejected goes from 1 to 0, then
                        ' received = 3 + 1 = 4 and removed = 0.
                        drnew.Item("ReceivedQTYFromThisGRN") = adjust + adjstMod
                        drnew.Item("RemovedQtyFromThisGRN") = withdraw + removedMod
                    Else
                        ' A product not found in mdtProductList counts in full: all of its
                        ' received and rejected quantities belong to this GRN.
                        drnew.Item("ReceivedQTYFromThisGRN") = drnew.Item("QTYReceived")
                        drnew.Item("RemovedQtyFromThisGRN") = drnew.Item("QTYRejected")
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
