' Moves the lines a customer returns from the loaded sale order (mdsExistingSaleOder) into the
' return dataset (mdsSaleReturn), and stamps each returned unit's status, location, site, employee
' and RA number along the way. AddItemsToReturnOrder does the core work for each row. It calls
' SendConnectedItemsToReturnOrder for connectable rows, which marks their connections inactive and
' copies them across. The two Send methods also call back into AddItemsToReturnOrder, and the
' bFromExchange flag decides which side deals with the connections, so the calls do not loop.
' Shared form state includes dtProduct for the trackable flag, iTempDetailID for negative
' placeholder detail IDs, and bAccessoryOnlySale, which lasts for one call only. With Option
' Compare Text, string comparisons in the file ignore case.
Option Compare Text
Imports Calritro.View.Common
Imports System.ServiceProcess
Imports System.Timers
Imports Calritro.View.Common.Common
Imports Salestar.PDFGenarator.cGenarator

Partial Public Class frmSaleReturn
    Inherits frmBase

    ''' <summary>
    ''' Works through the given rows and skips deleted ones. A row whose product and
    ''' SaleOrderDetailID are not yet in the return detail table is imported as a new line.
    ''' Otherwise it is merged into a line for the same product and return location, or imported
    ''' under a negative temporary ID. For trackable products, the matching tblSaleOrderItem row is
    ''' updated in the existing order and then copied or updated in the return dataset. The optional
    ''' trackable ID of -1 means no specific unit. bFromExchange set to True skips the connection
    ''' handling.
    ''' </summary>
    Private Function AddItemsToReturnOrder(ByVal drReturnedItes() As DataRow, Optional ByVal iReturningTrackableItemID As Integer = -1, Optional ByVal bFromExchange As Boolean = False)
        Try
            Dim bIstrackable As Boolean
            Dim iReturningRow As Integer
            Dim TrackableItem As CurrencyManager
            Dim iCurrentRow As DataRowView
            Dim drCurrentReturningrow As DataRow

            Dim iReturningProductID, iReturningLocationID As Object
            ' Holds the caller's value because iReturningTrackableItemID is overwritten per row.
            ' Without this copy, a later row with a null TrackableItemID would inherit the ID of
            ' the row before it instead of falling back to the passed value.
            Dim iPassedTrackableItemID As Integer = iReturningTrackableItemID
            For iReturningRow = 0 To drReturnedItes.Length - 1

                'Checking for row is not deleted.
                If Not drReturnedItes(iReturningRow).RowState = DataRowState.Deleted Then

                    ' When the rows have no TrackableItemID column, the variable keeps whatever it
                    ' held last. For the first row that is the passed value.
                    If Not drReturnedItes(iReturningRow).Table.Columns("TrackableItemID") Is Nothing Then
                        If Not drReturnedItes(iReturningRow).Item("TrackableItemID") Is DBNull.Value Then
                            ' A row with a null TrackableItemID uses the value passed in.
                            iReturningTrackableItemID = drReturnedItes(iReturningRow).Item("TrackableItemID")
                        Else
                            iReturningTrackableItemID = iPassedTrackableItemID
                        End If
                    End If
                    'getting the product lines
                    iReturningProductID = drReturnedItes(iReturningRow).Item("ProductID")
                    ' The return location is kept so that, for a line already present, rows can be
                    ' grouped by product and return location further down.
                    iReturningLocationID = drReturnedItes(iReturningRow).Item("ReturnLocationID")

                    ' Exchange calls come from SendConnectedItemsToReturnOrder, which has already
                    ' dealt with the connections. Skipping them here keeps that method from being
                    ' called again for the same rows.
                    If Not bFromExchange Then

                        ' Send the connected items and expound the connection, if the item is trackable and connectable.
                        If drReturnedItes(iReturningRow).Item("bIsConnectable") Then
                            If Not drReturnedItes(iReturningRow).Item("ConnectionComponentID") Is DBNull.Value Then
                                ' The filter is built by concatenation. For example, a
                                ' ConnectionComponentID of 17 gives "ConnectionComponentID =17",
                                ' which selects every component row of that connection in the
                                ' existing order.
                                Dim sSelectquery = "ConnectionComponentID =" & drReturnedItes(iReturningRow).Item("ConnectionComponentID")
                                Dim drConnectedItems As DataRow() = mdsExistingSaleOder.Tables("tblConnectionComponent").Select(sSelectquery)
                                Dim dtRowsToSend(0) As DataRow
                                dtRowsToSend(0) = drReturnedItes(iReturningRow)
                                ' Passes False as bFromExchange so that
                                ' SendConnectedItemsToReturnOrder only disconnects and copies the
                                ' connection rows and does not call back into this method. The
                                ' row's DisconnectMsgResult becomes the value written to each
                                ' connection.
                                SendConnectedItemsToReturnOrder(dtRowsToSend, drConnectedItems, drReturnedItes(iReturningRow).Item("DisconnectMsgResult"), False)
                            End If
                        End If
                    End If

                    'setting the current row
                    TrackableItem = CType(BindingContext(dgSearchresult.DataSource), CurrencyManager)
                    iCurrentRow = TrackableItem.Current

                    ' Later lookups of SaleOrderDetailID read from this row.
                    drCurrentReturningrow = drReturnedItes(iReturningRow)

                    'Selecting the existing lines for the product from the cash sales order detail table.
                    Dim drSaleReturnPerviewDetail As DataRow() = mdsSaleReturn.Tables("tblSaleOrderDetail").Select("ProductID = " & iReturningProductID & " AND SaleOrderDetailID = " & drCurrentReturningrow("SaleOrderDetailID"))

                    'Check the line is already entered into the sale return detail table.
                    If drSaleReturnPerviewDetail.Length = 0 Then

                        'Checking for trackable item
                        bIstrackable = dtProduct.Select("ProductID = " & iReturningProductID)(0)("bTrackable")
                        ' The flag is set on the source row before ImportRow, so the copy placed
                        ' in the return table carries it too.
                        drReturnedItes(iReturningRow)("isTrackable") = bIstrackable

                        'Setting the quantity.
                        'As   default every items are setting with 1 quantity.Price is the exact for all the quantities.
                        'So default quantity is set.
                        'From the second loop is running, the quantity is increasing by 1.
                        If bAccessoryOnlySale Then
                        Else
                            ' Every new line starts at quantity 1 unless this is an accessory-only
                            ' sale, which keeps the entered quantity. The flag is cleared in
                            ' Finally, so it applies to this call only.
                            drReturnedItes(iReturningRow)("Quantity") = 1
                        End If

                        'Add the items to the returning detail table.
                        mdsSaleReturn.Tables("tblSaleOrderDetail").ImportRow(drReturnedItes(iReturningRow))

                        If bIstrackable Then
                            ' This lookup filters on the same SaleOrderDetailID it returns, so it
                            ' yields the detail line's own ID. The existing order must contain
                            ' that line, because indexing (0) on an empty result throws, and the
                            ' Catch passes the exception on.
                            Dim iSaleOrderDetailID As Integer = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("ProductID =" & iReturningProductID & " AND SaleOrderDetailID = " & drCurrentReturningrow("SaleOrderDetailID"))(0)("SaleOrderDetailID")

                            ' For example, the filter "SaleOrderDetailID = 45 AND TrackableItemID
                            ' = 900" picks one serialised unit. When the trackable ID is still -1,
                            ' nothing matches, and the branch below fetches the items again.
                            Dim drTrackableItmes() As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iSaleOrderDetailID & " AND TrackableItemID = " & iReturningTrackableItemID)
                            If drTrackableItmes.Length <> 0 Then
                                ' A null ReturnItemStatus falls back to ItemStatus.Returned.
                                ' Otherwise the status chosen for the return is used.
                                If drReturnedItes(iReturningRow)("ReturnItemStatus") Is DBNull.Value Then
                                    'from existing tracable selecting the trackable row. Checking for the row, because the item may have exchanged from this return order.
                                    drTrackableItmes(0)("ItemStatusID") = ItemStatus.Returned
                                Else
                                    drTrackableItmes(0)("ItemStatusID") = drReturnedItes(iReturningRow)("ReturnItemStatus")
                                End If
                                ' These changes go to the existing order's row. The return
                                ' dataset's copy is updated or imported separately just below.
                                drTrackableItmes(0)("LocationID") = drReturnedItes(iReturningRow)("ReturnLocationID")
                                drTrackableItmes(0)("SiteID") = cSession.LogedInSiteID
                                drTrackableItmes(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                drTrackableItmes(0)("RANumber") = drReturnedItes(iReturningRow)("RANumber")

                                ' ImportRow adds a copy, so edits to the existing row do not reach
                                ' a copy that was imported earlier. When the return dataset
                                ' already holds this SaleOrderItemID, its fields are set in place
                                ' instead of importing a duplicate.
                                If mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID")).Length <> 0 Then
                                    ' If it is accessary sale, the preview grid will select the accessary product single time. Because the quantity can be deducted.
                                    ' trackable items are should handle specially, because because all the trackable rows are set to the same main detail row.
                                    ' getting the return item which can be specific to the trackable item level. ,because can change the productid to the existing order product id.
                                    'then the trackable items will send the item status and return locationid.
                                    If drReturnedItes(iReturningRow)("ReturnItemStatus") Is DBNull.Value Then
                                        ' Each field repeats the same Select, and each one
                                        ' resolves to the same single row in the return dataset.
                                        mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("ItemStatusID") = ItemStatus.Returned
                                    Else
                                        mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("ItemStatusID") = drReturnedItes(iReturningRow)("ReturnItemStatus")
                                    End If

                                    mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("LocationID") = drReturnedItes(iReturningRow)("ReturnLocationID")
                                    mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("SiteID") = cSession.LogedInSiteID
                                    mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("RANumber") = drReturnedItes(iReturningRow)("RANumber")
                                Else
                                    ' The first time this unit is returned, the updated existing
                                    ' row is copied in with all the stamped values.
                                    mdsSaleReturn.Tables("tblSaleOrderItem").ImportRow(drTrackableItmes(0))
                                End If

                            Else
                                ' if the sale contains brand new items, but the salecontrol.is has no items, so can't be selected the existing row.so we should get the trackableitems again.
                                Dim iSaleOrderID As Integer = mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("SaleOrderID")
                                Dim dsResult As New DataSet
                                ' Fetches every item of the whole sale order, keyed by the first
                                ' tblSaleOrder row, from the web service, using the session's
                                ' dealer code.
                                dsResult.Merge(oWS.SaleOrderItemList(iSaleOrderID, cSession.DealerCode))
                                ' A DataTable can belong to only one DataSet, so a detached copy
                                ' is taken before it is added to or merged into the existing
                                ' order.
                                Dim dt As DataTable = dsResult.Tables("tblSaleorderItem").Copy()
                                ' The fetched table is added when none exists; otherwise its rows
                                ' are merged into the existing table. The lookup below is by
                                ' TrackableItemID alone, not by detail line.
                                If mdsExistingSaleOder.Tables("tblSaleOrderItem") Is Nothing Then
                                    mdsExistingSaleOder.Tables.Add(dt)
                                Else
                                    ' Merge with preserveChanges True keeps any local edits
                                    ' already made to rows that share a key with the fetched rows.
                                    mdsExistingSaleOder.Tables("tblSaleOrderItem").Merge(dt, True)
                                End If
                                drTrackableItmes = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("TrackableItemID = " & iReturningTrackableItemID)
                                If drTrackableItmes.Length <> 0 Then
                                    ' IIf evaluates both of its branches, which is harmless here
                                    ' because both are plain values. A null status becomes
                                    ' ItemStatus.Returned.
                                    drTrackableItmes(0)("ItemStatusID") = IIf(drReturnedItes(iReturningRow)("ReturnItemStatus") Is DBNull.Value, ItemStatus.Returned, drReturnedItes(iReturningRow)("ReturnItemStatus"))
                                    drTrackableItmes(0)("LocationID") = drReturnedItes(iReturningRow)("ReturnLocationID")
                                    drTrackableItmes(0)("SiteID") = cSession.LogedInSiteID
                                    drTrackableItmes(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    drTrackableItmes(0)("RANumber") = drReturnedItes(iReturningRow)("RANumber")
                                    ' The same update-in-place or import rule applies as for the
                                    ' item found directly above.
                                    If mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID")).Length <> 0 Then
                                        mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("ItemStatusID") = IIf(drReturnedItes(iReturningRow)("ReturnItemStatus") Is DBNull.Value, ItemStatus.Returned, drReturnedItes(iReturningRow)("ReturnItemStatus"))
                                        mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("LocationID") = drReturnedItes(iReturningRow)("ReturnLocationID")
                                        mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("SiteID") = cSession.LogedInSiteID
                                        mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                        mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("RANumber") = drReturnedItes(iReturningRow)("RANumber")
                                    Else
                                        mdsSaleReturn.Tables("tblSaleOrderItem").ImportRow(drTrackableItmes(0))
                                    End If

                                Else
                                    ' Even when the unit cannot be found after the fetch, the
                                    ' detail line is already imported, so completing the return is
                                    ' allowed.
                                    btnComplete.Enabled = True
                                End If
                            End If
                        End If
                        ' Any newly added detail line makes the return able to be completed.
                        btnComplete.Enabled = True
                    Else

                        'If the line is already exist in the table.
                        iTempDetailID = iTempDetailID - 1
                        ' The line already exists, and iTempDetailID was just lowered, for example
                        ' from -1 to -2. The search here is by product and return location, so the
                        ' same product returned to a different location gets a separate line.
                        Dim Salereturndetail() As DataRow = mdsSaleReturn.Tables("tblSaleOrderDetail").Select("ProductID = " & iReturningProductID & " AND ReturnLocationID = " & iReturningLocationID)
                        If Salereturndetail.Length = 0 Then

                            ' set the generated negative rowid to the sale return detai.so when save the return order,generate a new rowid.
                            drReturnedItes(iReturningRow)("SaleOrderDetailID") = iTempDetailID
                            ' The negative temporary ID separates this line from the real detail
                            ' rows, and a real ID is created when the return is saved.
                            mdsSaleReturn.Tables("tblSaleOrderDetail").ImportRow(drReturnedItes(iReturningRow))
                            bIstrackable = dtProduct.Select("ProductID = " & iReturningProductID)(0)("bTrackable")

                            ' The same precondition as above applies: the existing order must hold
                            ' this detail line.
                            Dim iSaleOrderDetailID As Integer = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("ProductID =" & iReturningProductID & " AND SaleOrderDetailID = " & drCurrentReturningrow("SaleOrderDetailID"))(0)("SaleOrderDetailID")

                            Dim drTrackableItmes() As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iSaleOrderDetailID & " AND TrackableItemID = " & iReturningTrackableItemID)
                            If drTrackableItmes.Length <> 0 Then
                                ' Unlike the new-line branch, the status is copied with no
                                ' fallback. A null ReturnItemStatus is written as DBNull.
                                drTrackableItmes(0)("ItemStatusID") = drReturnedItes(iReturningRow)("ReturnItemStatus")
                                drTrackableItmes(0)("LocationID") = drReturnedItes(iReturningRow)("ReturnLocationID")
                                drTrackableItmes(0)("SiteID") = cSession.LogedInSiteID
                                drTrackableItmes(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                drTrackableItmes(0)("RANumber") = drReturnedItes(iReturningRow)("RANumber")
                                ' The unit is updated in place if the return dataset already holds
                                ' it, and imported otherwise.
                                If mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID")).Length <> 0 Then
                                    mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("ItemStatusID") = drReturnedItes(iReturningRow)("ReturnItemStatus")
                                    mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("LocationID") = drReturnedItes(iReturningRow)("ReturnLocationID")
                                    mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("SiteID") = cSession.LogedInSiteID
                                    mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    mdsSaleReturn.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & drTrackableItmes(0)("SaleOrderItemID"))(0)("RANumber") = drReturnedItes(iReturningRow)("RANumber")
                                Else
                                    mdsSaleReturn.Tables("tblSaleOrderItem").ImportRow(drTrackableItmes(0))
                                End If

                            End If
                        Else

                            ' setting the load quantity.
                            bIstrackable = dtProduct.Select("ProductID = " & iReturningProductID)(0)("bTrackable")
                            If bIstrackable Then
                                ' Each trackable row stands for one serialised unit, so the merged
                                ' line grows by 1 per row.
                                Salereturndetail(0)("Quantity") = Salereturndetail(0)("Quantity") + 1
                            Else
                                ' Non-trackable rows bring their own count. For example, an
                                ' existing Quantity of 2 plus a returned row of 3 gives 5.
                                Salereturndetail(0)("Quantity") = Salereturndetail(0)("Quantity") + drReturnedItes(iReturningRow)("Quantity")
                            End If
                            ' Only the source row is flagged here. No detail row is imported in
                            ' this branch, because the quantity was added to the existing line.
                            drReturnedItes(iReturningRow)("isTrackable") = bIstrackable

                            If bIstrackable Then
                                Dim iSaleOrderDetailID As Integer = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("ProductID =" & iReturningProductID & " AND SaleOrderDetailID = " & drCurrentReturningrow("SaleOrderDetailID"))(0)("SaleOrderDetailID")
                                Dim drTrackableItem As DataRow = Nothing
                                ' With a specific unit, only that unit on the detail line is used.
                                ' With -1, the first item row of the line is taken, and that
                                ' lookup throws if the line has no items.
                                If iReturningTrackableItemID <> -1 Then
                                    ' With no matching item row the line is returned without one.
                                    Dim drMatchingItems() As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iSaleOrderDetailID & " AND TrackableItemID = " & iReturningTrackableItemID)
                                    If drMatchingItems.Length <> 0 Then
                                        drTrackableItem = drMatchingItems(0)
                                    End If
                                Else
                                    drTrackableItem = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iSaleOrderDetailID)(0)
                                End If

                                ' No unit found means only the quantity changes, with no item row.
                                If Not drTrackableItem Is Nothing Then
                                    drTrackableItem("ItemStatusID") = IIf(drReturnedItes(iReturningRow)("ReturnItemStatus") Is DBNull.Value, ItemStatus.Returned, drReturnedItes(iReturningRow)("ReturnItemStatus"))
                                    drTrackableItem("LocationID") = drReturnedItes(iReturningRow)("ReturnLocationID")
                                    drTrackableItem("SiteID") = cSession.LogedInSiteID
                                    drTrackableItem("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    drTrackableItem("RANumber") = drReturnedItes(iReturningRow)("RANumber")
                                    ' This branch imports without first checking whether the
                                    ' return dataset already holds the same SaleOrderItemID.
                                    mdsSaleReturn.Tables("tblSaleOrderItem").ImportRow(drTrackableItem)
                                End If
                            End If

                            ' A merged line also makes the return able to be completed.
                            btnComplete.Enabled = True
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' The exception is passed on to the caller, and the Finally block still clears
            ' bAccessoryOnlySale.
            Throw ex

        Finally
            ' Set the everything to default value, after selecting the items.
            bAccessoryOnlySale = False
        End Try
    End Function
    ''' <summary>
    ''' Marks each non-deleted connection row as inactive with today's date and the chosen
    ''' disconnect result, and copies it into the return dataset. On the exchange path, it first
    ''' adds the returned rows through AddItemsToReturnOrder and moves the exchange's connected
    ''' items to the after-return status. iDisconnectConnection defaults to -1 when no result is
    ''' given.
    ''' </summary>
    Private Function SendConnectedItemsToReturnOrder(ByVal drReturnedItes() As DataRow, ByVal drConnectedItems() As DataRow, Optional ByVal iDisconnectConnection As Integer = -1, Optional ByVal bFromExchange As Boolean = False)
        Try
            If bFromExchange Then

                'check whether the current connected items are replaceable for the exchanged items.
                'If they are not replaceable, the item will disconnected.
                If drConnectedItems(0)("TrackableItemID") Is DBNull.Value Then
                    ' Passing True stops AddItemsToReturnOrder from calling back into this method
                    ' for the connections it is about to handle.
                    AddItemsToReturnOrder(drReturnedItes, , True)
                Else
                    AddItemsToReturnOrder(drReturnedItes, drConnectedItems(0)("TrackableItemID"), True)
                    ' The loop covers every row of the exchange dataset's connection table, not
                    ' just the rows passed in.
                    For Each drExchangedConnectedItem As DataRow In mdsExchangeItem.Tables("tblConnectionComponent").Rows
                        UpdateInventory(drExchangedConnectedItem("ProductID"), drExchangedConnectedItem("TrackableItemID"), ItemStatus.ArrivedatLocationafterReturn)
                    Next
                End If
            End If

            For iConnectedRow As Integer = 0 To drConnectedItems.Length - 1

                If Not drConnectedItems(iConnectedRow).RowState = DataRowState.Deleted Then

                    Dim ConnectionID = drConnectedItems(iConnectedRow)("ConnectionComponentID")
                    ' The row is looked up again by ID in the existing order. When called from
                    ' AddItemsToReturnOrder, the passed rows come from that same table, so this is
                    ' normally the same row.
                    Dim drExistingConnection As DataRow = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & ConnectionID)(0)
                    ' Both names refer to the same object, so the edits in the With block change
                    ' the existing order's row itself.
                    Dim drReturnedConnectionItem As DataRow = drExistingConnection
                    With drReturnedConnectionItem
                        .Item("disconnectedDate") = Now
                        .Item("bActive") = 0
                    End With

                    'send the disconnect message reslut selected for the removed destination.
                    drExistingConnection("DisconnectMsgResult") = iDisconnectConnection
                    ' The copy is imported after every edit, so it carries the disconnected date,
                    ' bActive 0 and DisconnectMsgResult. Edits made later would not reach it.
                    mdsSaleReturn.Tables("tblConnectionComponent").ImportRow(drExistingConnection)
                End If
            Next

        Catch ex As Exception
            ' Exceptions are passed on to the caller unchanged in meaning.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Adds the returned rows under the first item's TrackableItemID, then copies each non-deleted
    ''' item row of the existing order into the return dataset. drTrackableItem must hold at least
    ''' one row, because element (0) is read before the loop.
    ''' </summary>
    Private Function SendNonConnectedItemsToReturnOrder(ByVal drReturnedItes() As DataRow, ByVal drTrackableItem() As DataRow)
        Try
            ' The empty last argument leaves bFromExchange False, so connectable rows still go
            ' through connection handling inside AddItemsToReturnOrder.
            AddItemsToReturnOrder(drReturnedItes, drTrackableItem(0)("TrackableItemID"),)
            For iTrackableRow As Integer = 0 To drTrackableItem.Length - 1

                If Not drTrackableItem(iTrackableRow).RowState = DataRowState.Deleted Then

                    Dim nSaleOrderItemID = drTrackableItem(iTrackableRow)("SaleOrderItemID")
                    ' The row is looked up again by SaleOrderItemID, so what is imported is the
                    ' existing order's row as it stands after the status updates above.
                    Dim drExistingTrackableItem As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("SaleOrderItemID = " & nSaleOrderItemID)(0)
                    ' Imported without checking for a duplicate, even though AddItemsToReturnOrder
                    ' may already have imported the same item row for a trackable product.
                    mdsSaleReturn.Tables("tblSaleOrderItem").ImportRow(drExistingTrackableItem)
                End If
            Next
        Catch ex As Exception
            ' The exception is passed on to the caller.
            Throw ex
        End Try

    End Function

End Class
