' Reverses earlier "accept" and "reject" actions on items received against an internal despatch,
' for the product row currently selected in dgvProductDetails. Each undo routine reads the checked
' rows of the grid's table (dv.Table) for the current despatch detail (miDespatchDetailID) and
' updates or removes the matching item rows in mdsReceivedProducts. It then corrects the GRN
' detail row and the product-list totals, and calls a helper that appends signed movement rows to
' tblInventory. It finishes with CalculateOutstanding on the product row. Apart from the
' removability check made through the web service, the code shown works only on in-memory
' DataTables, and any exception is shown in a message box rather than rethrown.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports callarel.DAL
Imports Microsoft.Office.Interop
Imports callarel.CardTransaction
Imports BarTender
Imports Calritro.View.Common

Partial Public Class frmInternalReceiveAdvance
    Inherits frmBase

#Region " Common Variable List "

#End Region

#Region "Undo -Accept Goods-Trackable product"

    ''' <summary>
    ''' Undoes the receipt of checked In Stock (status 1) items and rolls back their quantities and
    ''' actual cost. Returns False only when the web service refuses the deallocation; otherwise it
    ''' returns the default value, so callers cannot use the result as a success flag.
    ''' </summary>
    Private Function UndoReceiveTrackableItem()

        Dim drPartReceivedProduct() As DataRow
        Dim dPrice As Decimal
        Dim dvView As DataView
        Dim iCounter As Integer
        Dim bOverReceived As Boolean
        Dim cm As CurrencyManager
        Dim drTritem() As DataRow
        Dim drRow1 As DataRowView
        Dim drTempProduct As DataRow
        Dim dtProduct As DataTable
        Dim drProduct() As DataRow
        Dim iDespatchDetailID As Integer
        Dim drGRN() As DataRow
        Dim iTrackableItemID As Integer
        Dim iPartialUndoQTY As Integer
        Dim iAdjestedQTYOnOrder As Integer
        Dim drDeletingTrackedItem() As DataRow
        Dim drDespactchList() As DataRow
        Dim drGRNRow As DataRow
        Dim _Msg As String
        Dim _SerialNo As String
        Dim iUndoQty As Integer
        Dim bIsremovable As Boolean
        Dim DeleteList() As DataRow
        Dim iLocationID As Integer
        Try
            ' The view wraps the grid's own table, so the Select calls and Delete calls below act
            ' on the rows the grid shows; AllowDelete is opened only for the duration of the undo.
            dvView = New DataView(dv.Table)
            dPrice = 0
            dvView.AllowDelete = True
            If Not CheckDespatchedItems(dvView) Then
                Exit Function

            End If

            ' Only rows the user has ticked (Selected = 1) that belong to the current despatch
            ' detail and are still In Stock (status 1) are undone; both trackable and
            ' non-trackable rows match.
            drPartReceivedProduct = dvView.Table.Select("Selected = 1 AND DespatchDetailID = " & miDespatchDetailID & " AND ItemStatusID= 1")

            If drPartReceivedProduct.Length > 0 Then

                Dim tritem() As DataRow
                tritem = dvView.Table.Select("Selected = 1 AND DespatchDetailID = " & miDespatchDetailID & " AND ItemStatusID= 1 AND TrackableItemID IS NOT NULL")
                Dim iNoTrackableItems As Integer = tritem.Length

                ' The removability check runs only when trackable items are involved; a batch with
                ' only non-trackable rows skips it.
                If iNoTrackableItems > 0 Then
                    ' SetQtysEffectedNow runs first so that RemovedQtyFromThisGRN is current. The
                    ' service is then asked about that quantity plus the trackable items in this
                    ' batch, e.g. 2 already removed + 3 selected = 5.
                    SetQtysEffectedNow()
                    iUndoQty = CInt(mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & miProductID)(0).Item("RemovedQtyFromThisGRN"))
                    bIsremovable = Calritro.View.Common.Common.oWS.CheckIsRemovableForDeallocation(miProductID, iUndoQty + iNoTrackableItems, cSession.LogedInSiteID, cSession.DealerCode)
                    If Not bIsremovable Then
                        _SerialNo = ""
                        ' Builds a comma list from the TrackableItemIDs. For IDs 12 and 15 the
                        ' loop gives ",12,15", and Remove(0, 1) strips the leading comma to
                        ' "12,15". The list cannot be empty here because iNoTrackableItems > 0.
                        For iCounter = 0 To tritem.Length - 1
                            _SerialNo = _SerialNo & "," & tritem(iCounter).Item("TrackableItemID")
                        Next
                        _SerialNo = _SerialNo.Remove(0, 1)
                        _Msg = "Pick list is printed.Cannot undo receive item(s)" & CreateItemTrakcbleDetails(_SerialNo) & "."
                        MessageBox.Show(_Msg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If


                For iCounter = 0 To drPartReceivedProduct.Length - 1

                    ' Non-trackable rows have no TrackableItemID and are linked to
                    ' tblTrackableItem by TempID instead; the code expects exactly one match, and
                    ' DeleteList(0) throws if there is none.
                    If drPartReceivedProduct(iCounter).Item("TrackableItemID") Is DBNull.Value Then
                        'non-trackable items remove
                        DeleteList = mdsReceivedProducts.Tables("tblTrackableItem").Select("TempID =" & drPartReceivedProduct(iCounter).Item("TempID"))
                        DeleteList(0).Delete()
                        drPartReceivedProduct(iCounter).Delete()
                    Else
                        'Trackable items remove
                        iTrackableItemID = CInt(drPartReceivedProduct(iCounter).Item("TrackableItemID"))
                        drTritem = mdsReceivedProducts.Tables("tblTrackableItem").Select("TrackableItemID =" & drPartReceivedProduct(iCounter).Item("TrackableItemID"))
                        drDeletingTrackedItem = mdsReceivedProducts.Tables("tblDespatchedItems").Select("TrackableItemID = " & drPartReceivedProduct(iCounter).Item("TrackableItemID"))
                        If drDeletingTrackedItem.Length > 0 Then
                            ' Sums each item's despatched ActualCost, rounded to cents with
                            ' midpoint away from zero (10.125 becomes 10.13). A null cost counts
                            ' as 0, and an item with no despatched row adds nothing.
                            dPrice = dPrice + Math.Round(IIf(IsDBNull(drDeletingTrackedItem(0).Item("ActualCost")), 0, drDeletingTrackedItem(0).Item("ActualCost")), 2, MidpointRounding.AwayFromZero)
                        End If

                        drPartReceivedProduct(iCounter).Delete()

                        'remove records from GRN table
                        drGRN = mdsReceivedProducts.Tables("tblGRNItem").Select("TrackableItemID = " & iTrackableItemID)
                        If drGRN.Length = 0 Then
                            drTritem(0).Delete()
                        Else
                            drGRN(0).Delete()
                            drTritem(0).Item("ItemStatusID") = 4
                        End If

                        'remove records from Receive table
                        drGRN = mdsReceivedProducts.Tables("tblReceivedItem").Select("TrackableItemID = " & iTrackableItemID)
                        If Not drGRN.Length = 0 Then
                            Dim drTempGRN As DataRow
                            For Each drTempGRN In drGRN
                                drTempGRN.Delete()
                            Next
                        End If

                    End If

                Next

                ' The product being undone is the grid's current row, found through the
                ' CurrencyManager. Its tblProductList row and its cached tblproduct row (for
                ' CostPrice) are looked up by ProductID, and the code assumes both exist.
                cm = DirectCast(Me.BindingContext(Me.dgvProductDetails.DataSource), CurrencyManager)
                drRow1 = DirectCast(cm.Current, DataRowView)
                drTempProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drRow1.Item("ProductID"))(0)

                dtProduct = cSession.dsCache.Tables("tblproduct")
                drProduct = dtProduct.Select("ProductId = " & drRow1.Item("ProductID"))

                iDespatchDetailID = CInt(drTempProduct.Item("DespatchDetailID"))

                ' The location stays -1 when no GRN detail row exists for the despatch detail;
                ' that value is passed on to the inventory helper.
                iLocationID = -1
                drDespactchList = mdsReceivedProducts.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)

                If drDespactchList.Length = 0 Then

                    drGRNRow = mdsReceivedProducts.Tables("tblGRNDetail").NewRow()

                Else
                    Dim drReceive As DataRow = drDespactchList(0)
                    drReceive.Item("GRNID") = miGRNID
                    drReceive.Item("DespatchDetailID") = iDespatchDetailID
                    drReceive.Item("ProductID") = drTempProduct.Item("ProductID")
                    drReceive.Item("SupplierID") = drTempProduct.Item("SupplierID")

                    ' The received quantity goes down by the number of undone rows, trackable and
                    ' non-trackable alike; a null quantity is left as it is.
                    If Not drReceive.Item("QtyReceived") Is DBNull.Value Then
                        drReceive.Item("QtyReceived") = drReceive.Item("QtyReceived") - (drPartReceivedProduct.Length)
                    End If

                    ' When actual costing is on, the undone cost is taken off the line total. With
                    ' nothing left received, the unit price falls back to the catalogue CostPrice;
                    ' otherwise it is the new average. Example: total 300 over 3, undo one costing
                    ' 100 gives 200 / 2 = 100.
                    If mbActualCost AndAlso drReceive.Item("QtyReceived") = 0 Then
                        drReceive.Item("TotalActualCost") = IIf(IsDBNull(drReceive.Item("TotalActualCost")), 0, drReceive.Item("TotalActualCost")) - dPrice
                        drReceive.Item("ProductPrice") = IIf(IsDBNull(drProduct(0).Item("CostPrice")), 0, drProduct(0).Item("CostPrice"))
                    ElseIf mbActualCost AndAlso drReceive.Item("QtyReceived") <> 0 Then
                        drReceive.Item("TotalActualCost") = drReceive.Item("TotalActualCost") - dPrice
                        drReceive.Item("ProductPrice") = drReceive.Item("TotalActualCost") / drReceive.Item("QtyReceived")
                    End If

                    drReceive.Item("Note") = ""
                    drReceive.Item("UpdatedEmployeeID") = LogedInEmployeeID
                    drReceive.Item("bNotInPO") = drTempProduct.Item("bNotInPO")
                    drReceive = Nothing
                    ' A null StoreLocationID becomes 0, which is different from the -1 left when
                    ' there is no GRN detail row.
                    iLocationID = IIf(IsDBNull(drDespactchList(0).Item("StoreLocationID")), 0, Convert.ToInt32(drDespactchList(0).Item("StoreLocationID")))


                End If
                bOverReceived = True
                ' iPartialUndoQTY is the quantity still received after this undo, computed before
                ' QTYReceived itself is reduced below.
                iPartialUndoQTY = drTempProduct.Item("QTYReceived") - (drPartReceivedProduct.Length)

                'trcking for the undo qty when product is over received
                If drTempProduct.Item("OrderQuantity") - drTempProduct.Item("QTYDisregarded") - iPartialUndoQTY <= 0 Then
                    iAdjestedQTYOnOrder = 0

                ElseIf drTempProduct.Item("OrderQuantity") - drTempProduct.Item("QTYDisregarded") < drTempProduct.Item("QTYReceived") Then
                    iAdjestedQTYOnOrder = drTempProduct.Item("OrderQuantity") - drTempProduct.Item("QTYDisregarded") - iPartialUndoQTY
                Else
                    iAdjestedQTYOnOrder = drPartReceivedProduct.Length

                End If


                ' Both the quantity for this GRN and the running total drop by the same count of
                ' undone rows.
                drTempProduct.Item("QTYReceived") = drTempProduct.Item("QTYReceived") - (drPartReceivedProduct.Length)
                drTempProduct.Item("TotalReceived") = drTempProduct.Item("TotalReceived") - (drPartReceivedProduct.Length)


                ' Repeats the cost roll-back on the product-list row, treating a null total as 0
                ' in both branches.
                If mbActualCost AndAlso drTempProduct.Item("QTYReceived") = 0 Then
                    drTempProduct.Item("TotalActualCost") = IIf(IsDBNull(drTempProduct.Item("TotalActualCost")), 0, drTempProduct.Item("TotalActualCost")) - dPrice
                    drTempProduct.Item("ProductPrice") = IIf(IsDBNull(drProduct(0).Item("CostPrice")), 0, drProduct(0).Item("CostPrice"))
                ElseIf mbActualCost AndAlso drTempProduct.Item("QTYReceived") <> 0 Then
                    drTempProduct.Item("TotalActualCost") = IIf(IsDBNull(drTempProduct.Item("TotalActualCost")), 0, drTempProduct.Item("TotalActualCost")) - dPrice
                    drTempProduct.Item("ProductPrice") = drTempProduct.Item("TotalActualCost") / drTempProduct.Item("QTYReceived")

                End If

                ' Inventory movements are posted only after every row change above has succeeded,
                ' and outstanding figures are recalculated from the updated product row.
                UpdateInventoryForUndoReceive(drPartReceivedProduct.Length, drTempProduct.Item("ProductID"), iLocationID, bOverReceived, iAdjestedQTYOnOrder)
                CalculateOutstanding(drTempProduct)
            End If

            dvView.AllowDelete = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Appends three signed delta rows to tblInventory for an undone receipt. Undoing 3 gives -3 in
    ''' stock at the receiving site and location, +3 in transit at the receiving site, and +3
    ''' dispatched-to-other-site at DispatchSiteID. Rows added before an exception stay in the
    ''' table.
    ''' </summary>
    Private Function UpdateInventoryForUndoReceive(ByVal iUndoQTY As Integer, ByVal iProductID As Integer, ByVal ilocationID As Integer, Optional ByVal bIsOverReceived As Boolean = False, Optional ByVal iAdjestedQTYOnOrder As Integer = 0)

        Dim drNewReceivedInventoryRow As DataRow
        Dim drNewPOInventoryRow As DataRow
        Dim drNewStockTakeRow As DataRow

        Try
            ' Stock leaves the receiving location. Every other quantity and value column is zeroed
            ' explicitly, so this row changes only QtyInStock.
            drNewReceivedInventoryRow = mdsReceivedProducts.Tables("tblInventory").NewRow()
            With drNewReceivedInventoryRow

                .Item("QtyInStock") = 0
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = ilocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                .Item("QtyInStock") = iUndoQTY * -1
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

            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drNewReceivedInventoryRow)

            'the portion of the following code block is used to maintain PO progress
            drNewPOInventoryRow = mdsReceivedProducts.Tables("tblInventory").NewRow()
            With drNewPOInventoryRow
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = iProductID
                .Item("QtyInTransit") = iUndoQTY
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drNewPOInventoryRow)

            ' The third row is booked against the despatching site rather than the logged-in site.
            drNewStockTakeRow = mdsReceivedProducts.Tables("tblInventory").NewRow()
            With drNewStockTakeRow
                .Item("SiteID") = DispatchSiteID
                .Item("ProductID") = iProductID
                .Item("QtyDispatchedtoOtherSite") = iUndoQTY
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With

            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drNewStockTakeRow)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


#End Region

#Region "Undo -Reject Goods-Trackable product"

    ''' <summary>
    ''' Returns checked Rejected (status 6) items to In Stock and reverses the rejected counts and
    ''' the return-pool stock for the current product.
    ''' </summary>
    Private Function UndoRejectTrackableItem()

        Dim drOldReceivedProduct() As DataRow
        Dim drReceivedProduct As DataRow
        Dim dvView As DataView
        Dim iRejectedCount As Integer
        Dim cm As CurrencyManager
        Dim drTemp1() As DataRow
        Dim drRow1 As DataRowView
        Dim drTempProduct1 As Data.DataRow
        Dim drTempReceive As Data.DataRow
        Dim dtProduct1 As Data.DataTable
        Dim drProduct() As Data.DataRow
        Dim iDespatchDetailID As Integer

        Dim drDespactchList() As Data.DataRow
        Dim drReceiveList() As DataRow
        Dim iCounter As Integer
        Dim iLocationID As Integer

        Try
            dvView = New DataView(dv.Table)
            ' Rows must be ticked, belong to the current despatch detail and have status 6; with
            ' none, nothing changes.
            drOldReceivedProduct = dvView.Table.Select("Selected = 1 AND DespatchDetailID = " & miDespatchDetailID & " AND ItemStatusID=6")

            If drOldReceivedProduct.Length > 0 Then

                iRejectedCount = drOldReceivedProduct.Length

                For iCounter = 0 To drOldReceivedProduct.Length - 1
                    ' The same status change is made on both the tblTrackableItem row (matched by
                    ' TempID for non-trackable rows, by TrackableItemID otherwise) and the grid
                    ' row, so the two stay in step.
                    If drOldReceivedProduct(iCounter).Item("TrackableItemID") Is DBNull.Value Then
                        Dim dr As DataRow() = mdsReceivedProducts.Tables("tblTrackableItem").Select("TempID =" & drOldReceivedProduct(iCounter).Item("TempID"))
                        dr(0).Item("ItemStatusID") = 1
                        drOldReceivedProduct(iCounter).Item("ItemStatusID") = 1
                        drOldReceivedProduct(iCounter).Item("ItemStatusname") = "In Stock"
                    Else
                        Dim dr() As DataRow = mdsReceivedProducts.Tables("tblTrackableItem").Select("TrackableItemID =" & drOldReceivedProduct(iCounter).Item("TrackableItemID"))
                        dr(0).Item("ItemStatusID") = 1
                        drOldReceivedProduct(iCounter).Item("ItemStatusID") = 1
                        drOldReceivedProduct(iCounter).Item("ItemStatusname") = "In Stock"

                    End If
                Next

                cm = DirectCast(Me.BindingContext(Me.dgvProductDetails.DataSource), CurrencyManager)
                drRow1 = DirectCast(cm.Current, DataRowView)
                drTempProduct1 = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drRow1.Item("ProductID"))(0)

                iLocationID = -1
                iDespatchDetailID = CInt(drTempProduct1.Item("DespatchDetailID"))
                ' The code assumes a GRN detail row exists; with none, drDespactchList(0) throws
                ' and the catch shows the error after the item statuses have already been changed.
                drDespactchList = mdsReceivedProducts.Tables("tblGRNDetail").Select("DespatchDetailID = " & iDespatchDetailID)
                drTempReceive = drDespactchList(0)
                ' A null rejected quantity is treated as 0, so undoing 2 would store -2.
                If drTempReceive.Item("QtyRejected") Is DBNull.Value Then
                    drTempReceive.Item("QtyRejected") = 0 - iRejectedCount
                Else
                    drTempReceive.Item("QtyRejected") = drTempReceive.Item("QtyRejected") - iRejectedCount
                End If
                drTempReceive.Item("UpdatedEmployeeID") = LogedInEmployeeID
                iLocationID = IIf(IsDBNull(drDespactchList(0).Item("StoreLocationID")), 0, Convert.ToInt32(drDespactchList(0).Item("StoreLocationID")))
                drTempReceive = Nothing


                ' The stock move is posted with the trackable flag and a received quantity of 0,
                ' using the count of un-rejected rows.
                UpdateInventoryForNonUndoTrackableReject(drTempProduct1.Item("ProductID"), iLocationID, True, 0, drOldReceivedProduct.Length)

                drTempProduct1.Item("QTYRejected") = drTempProduct1.Item("QTYRejected") - iRejectedCount
                drTempProduct1.Item("TotalRejected") = drTempProduct1.Item("TotalRejected") - iRejectedCount

                CalculateOutstanding(drTempProduct1)

                ' Clears every tick once the undo is done; deleted rows are skipped because
                ' writing to them would throw.
                For Each dtrow As DataRow In dv.Table.Rows
                    If Not dtrow.RowState = DataRowState.Deleted Then
                        dtrow.Item("Selected") = 0

                    End If
                Next

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    ''' <summary>
    ''' Posts the stock move for un-rejected items. Undoing 2 adds -2 to the return pool at
    ''' iDefaultReturnLocationID, +2 in stock at the GRN location, and a third row holding only the
    ''' site, product, location and employee keys.
    ''' </summary>
    Private Function UpdateInventoryForNonUndoTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer)
        Dim drInventoryRow2() As Data.DataRow
        Dim dr1 As Data.DataRow
        Dim dr2 As Data.DataRow
        Dim dr3 As Data.DataRow
        Dim sWhereClause As String
        Try

            sWhereClause = "ProductID = " & iProductID & "And LocationID =" & iLocationID

            drInventoryRow2 = mdsReceivedProducts.Tables("tblInventory").Select(sWhereClause)
            ' The first row draws the items back out of the return-pool location.
            dr1 = mdsReceivedProducts.Tables("tblInventory").NewRow()
            With dr1
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iDefaultReturnLocationID

                .Item("ProductID") = iProductID
                .Item("Date") = Now()

                .Item("QtyReturnPool") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(dr1)

            ' The second row puts the same count back into stock at the original receiving
            ' location.
            dr2 = mdsReceivedProducts.Tables("tblInventory").NewRow()
            With dr2
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iLocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now()
                .Item("QtyInStock") = IIf(bIsTrackable, iRejectedQTY, iRejectedQTY)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID

            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(dr2)

            ' The third row sets no quantity columns, so only the keys and employee IDs are
            ' filled.
            dr3 = mdsReceivedProducts.Tables("tblInventory").NewRow()
            With dr3
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = iProductID
                .Item("LocationID") = iLocationID
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(dr3)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region

End Class
