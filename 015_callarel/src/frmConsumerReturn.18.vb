' Handles the return side of a consumer order: disconnecting connections and their components,
' cancelling a return, pricing commission for active returned components, and copying returned
' items and their connection components into the return order. Most of the work edits shared
' datasets in place (dsOriginalSaleOrder, dsReturnOrder, dtOriginalConnectionComponent,
' dtReturnConnectionComponent) and then imports the edited original rows into the return set.
' AddItemsToReturnOrder calls SendConnectedItemsToReturnOrder for connectable items outside an
' exchange. SendConnectedItemsToReturnOrder in exchange mode calls back with bFromExchange True,
' which skips that call, so the pair cannot loop. Errors are shown in a message box in three
' methods and rethrown in the two item methods.
Option Compare Text

Imports callarel.mCommon
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.cConstant

Partial Public Class frmConsumerReturn
    Inherits frmBase

    ''' <summary>
    ''' Updates the connection's components in both component tables first, then the connection row,
    ''' and returns True. On an exception it shows the message and falls off the end, so the caller
    ''' gets the Boolean default False.
    ''' </summary>
    Private Function DisconnectConnection(ByVal drConnection As DataRow) As Boolean

        Try

            ' Taken once so every component and the connection row share the same disconnection
            ' timestamp.
            Dim dtmCurrentDate As Date = Date.Now
            ' Components on the original-order side, matched to this connection by ConnectionID.
            Dim drConnectionComponent() As DataRow = frmConsumerReturnOptions.FindConnectionComponentC(drConnection("ConnectionID"), dtOriginalConnectionComponent)

            For Each drComponent As DataRow In drConnectionComponent

                ' IsDBNull comes first with OrElse, so the numeric comparisons only ever see a
                ' non-null status. A null status therefore always takes this branch.
                If IsDBNull(drConnection("ConnectionStatusID")) OrElse _
                   drConnection("ConnectionStatusID") = 1 OrElse _
                   drConnection("ConnectionStatusID") = 2 Then

                    If drComponent("bActive") Then
                        drComponent("bActive") = False
                    End If

                    ' Money fields are cleared for every component in this branch, whether it was
                    ' active or not.
                    drComponent("TotalCashBackDue") = 0
                    drComponent("TotalCommissionDue") = 0
                    drComponent("CashBack") = 0

                ElseIf (drConnection("ConnectionStatusID") = 3 Or drConnection("ConnectionStatusID") = 4) _
                          AndAlso CBool(drComponent("bActive")) Then
                    drComponent("bActive") = False

                    ' An existing DisconnectedDate is kept, so repeated calls do not move an
                    ' earlier disconnection time forward.
                    If IsDBNull(drComponent("DisconnectedDate")) Then
                        drComponent("DisconnectedDate") = dtmCurrentDate
                    End If

                End If
            Next

            ' Return-side components follow the same status rules with two differences. A null, 1
            ' or 2 status touches only active rows, and it clears no money fields.
            Dim drReturnConnectionComponent() As DataRow = frmConsumerReturnOptions.FindConnectionComponentC(drConnection("ConnectionID"), dtReturnConnectionComponent)
            For Each drComponent As DataRow In drReturnConnectionComponent
                If (IsDBNull(drConnection("ConnectionStatusID")) OrElse _
                    drConnection("ConnectionStatusID") = 1 OrElse _
                    drConnection("ConnectionStatusID") = 2) AndAlso _
                    CBool(drComponent("bActive")) Then

                    drComponent("bActive") = False

                ElseIf (drConnection("ConnectionStatusID") = 3 Or drConnection("ConnectionStatusID") = 4) AndAlso _
                        CBool(drComponent("bActive")) Then
                    drComponent("bActive") = False

                    If IsDBNull(drComponent("DisconnectedDate")) Then

                        drComponent("DisconnectedDate") = dtmCurrentDate
                    End If
                End If



            Next

            ' Runs after both component loops because those loops branch on the connection's
            ' current status. Changing it first to 10 or 6 would match neither branch and leave
            ' the components active. Statuses other than null, 1, 2, 3 or 4 leave the row
            ' unchanged but still return True.
            If IsDBNull(drConnection("ConnectionStatusID")) OrElse _
               drConnection("ConnectionStatusID") = 1 OrElse _
               drConnection("ConnectionStatusID") = 2 Then

                drConnection("ConnectionStatusID") = 10

                If Not IsDBNull(drConnection("bActive")) AndAlso CBool(drConnection("bActive")) Then
                    drConnection("bActive") = False
                End If


            ElseIf (drConnection("ConnectionStatusID") = 3 Or drConnection("ConnectionStatusID") = 4) Then
                drConnection("ConnectionStatusID") = 6
                ' Unlike on the components, the connection's DisconnectedDate is overwritten even
                ' when already set.
                drConnection("DisconnectedDate") = dtmCurrentDate
                drConnection("bActive") = False

            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Marks the return order cancelled, then reverses each item listed in the secondary grid. An
    ''' exchanged item is reversed with UndoExchange and a plain return with UndoReturn.
    ''' </summary>
    Private Sub CancelOrder()

        Try

            ' Set before the empty check, so the order is cancelled even when no items need
            ' undoing.
            dtReturnOrder.Rows(0)("SaleOrderStatusID") = lstReturnStatusType("Cancelled")

            ' Select with no filter reads the whole underlying table, not only the rows the grid's
            ' view shows. The returned array is a snapshot, so the Undo calls can change the table
            ' during the loop.
            Dim drReturnedItems() As DataRow = CType(dgvSecondary.DataSource, DataView).Table.Select
            If drReturnedItems.Length = 0 Then Exit Sub
            For Each drItem As DataRow In drReturnedItems
                ' A null ExchangeOrderDetailID marks a plain return; any value marks an exchange.
                If IsDBNull(drItem("ExchangeOrderDetailID")) = True Then
                    UndoReturn(drItem)
                Else
                    UndoExchange(drItem)
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' For B2B returns, builds dtConnectionComponentCommission with one row per used commission
    ''' element of each active return component. It also writes each component's summed commission
    ''' back to the component row.
    ''' </summary>
    Private Sub AddComponentCommission()

        Try

            Dim decComponentTotalCommissionDue As Decimal = 0

            ' Reset first, so a non-B2B order or a missing commission table leaves it Nothing, not
            ' holding rows from an earlier call.
            dtConnectionComponentCommission = Nothing

            If dtReturnOrder.Rows(0)("ChannelID") <> mCommon.SaleOrderChannel.B2B Then Exit Sub

            If IsNothing(dsOriginalSaleOrder.Tables("tblConnectionComponentCommission")) Then Exit Sub

            ' Clone copies only the schema; the rows are built below.
            dtConnectionComponentCommission = dsOriginalSaleOrder.Tables("tblConnectionComponentCommission").Clone
            Dim dtComponentCommission2 As DataTable = Nothing

            Dim drComponents() As DataRow = dtReturnConnectionComponent.Select("bActive = 1")


            If drComponents.Length = 0 Then Exit Sub

            For Each drComponentConnection As DataRow In drComponents

                decComponentTotalCommissionDue = 0
                ' Cleared for each component, so a component whose lookups find nothing gets no
                ' elements and a commission of 0, not the previous component's.
                dtComponentCommission2 = Nothing

                Dim bComponentCommissionElementFixed As Boolean

                ' The first lookup is product-specific commission for the logged-in country and
                ' dealer, dated today.
                Dim dsCommission As DataSet = Common.oWS.ProductCommissionCountryList(drComponentConnection("ProductID"), cSession.LogedInCountryID, 0, drComponentConnection("CommissionProviderID"), Date.Today, 0, cSession.DealerCode)

                ' Product-level rows are fixed amounts (Amount, ElementName). The category
                ' fallback yields elements priced by Commission and Name. The flag records which
                ' column set to read.
                If Not IsNothing(dsCommission.Tables("tblProductCommissionCountry")) AndAlso dsCommission.Tables("tblProductCommissionCountry").Rows.Count > 0 Then
                    dtComponentCommission2 = dsCommission.Tables("tblProductCommissionCountry")
                    bComponentCommissionElementFixed = True
                Else
                    ' Get commission from product category instead
                    Dim drProducts() As DataRow = frmConsumerReturnOptions.FindProduct(drComponentConnection("ProductID"))
                    If drProducts.Length > 0 Then
                        dsCommission = Common.oWS.ProductCategoryCommissionDetailList(cSession.LogedInCountryID, drComponentConnection("CommissionProviderID"), drProducts(0)("ProductCategoryID"), Date.Now, False, cSession.DealerCode)
                        If Not IsNothing(dsCommission.Tables("tblProductCategoryCommission")) AndAlso dsCommission.Tables("tblProductCategoryCommission").Rows.Count > 0 Then
                            ' Only the first category commission row's ID is used to fetch its
                            ' elements.
                            dtComponentCommission2 = Common.oWS.ProductCategoryCommissionElementList(CInt(dsCommission.Tables("tblProductCategoryCommission").Rows(0)("ProductCategoryCommissionID")), cSession.DealerCode).Tables("tblProductCategoryCommissionElement")
                            bComponentCommissionElementFixed = False
                        End If
                    End If
                End If

                If Not IsNothing(dtComponentCommission2) Then
                    ' Only elements flagged bUsed = 1 are copied.
                    Dim drActiveCommissionElements() As DataRow = dtComponentCommission2.Select("bUsed =1")
                    For Each drCommissionElement As DataRow In drActiveCommissionElements
                        Dim drNewCommissionElement As DataRow = dtConnectionComponentCommission.NewRow
                        ' The row is added to the table before its fields are filled.
                        dtConnectionComponentCommission.Rows.Add(drNewCommissionElement)
                        drNewCommissionElement("ConnectionComponentID") = drComponentConnection("ConnectionComponentID")
                        drNewCommissionElement("SupplierID") = drComponentConnection("CommissionProviderID")
                        drNewCommissionElement("ProductCategoryCommissionElementID") = drCommissionElement("ProductCategoryCommissionElementID")
                        drNewCommissionElement("IsAgreed") = 0
                        drNewCommissionElement("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        drNewCommissionElement("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        If bComponentCommissionElementFixed Then
                            ' A null amount adds 0 to the total, but the null itself is still
                            ' copied into CommissionDue. For example, amounts 5, null and 2.5 give
                            ' a total of 7.5, and the middle row's CommissionDue stays null.
                            decComponentTotalCommissionDue += IIf(IsDBNull(drCommissionElement("Amount")), 0, drCommissionElement("Amount"))
                            drNewCommissionElement("ElementName") = drCommissionElement("ElementName")
                            drNewCommissionElement("CommissionDue") = drCommissionElement("Amount")
                        Else
                            decComponentTotalCommissionDue += IIf(IsDBNull(drCommissionElement("Commission")), 0, drCommissionElement("Commission"))
                            drNewCommissionElement("ElementName") = drCommissionElement("Name")
                            drNewCommissionElement("CommissionDue") = drCommissionElement("Commission")
                        End If
                    Next
                End If

                ' Written even when nothing was found, which sets both fields to 0.
                drComponentConnection("Commission") = decComponentTotalCommissionDue
                drComponentConnection("TotalCommissionDue") = drComponentConnection("Commission")
            Next

        Catch ex As Exception
            Call MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Copies each non-deleted returned row into dsReturnOrder's detail table. It marks the
    ''' matching original sale order item with the return status, location, site, employee and RA
    ''' number, then imports that item too. A second return of a product already in the return order
    ''' adds a detail per return location or raises the quantity of an existing one.
    ''' bAccessoryOnlySale is reset in Finally, so it applies to one call only.
    ''' </summary>
    Private Function AddItemsToReturnOrder(ByVal drReturnedItes() As DataRow, Optional ByVal iReturningTrackableItemID As Integer = -1, Optional ByVal bFromExchange As Boolean = False)

        Try

            ' The parameter is reused as a per-row working value. The caller's value is kept here
            ' so a row without its own TrackableItemID gets the passed value, not the previous
            ' row's.
            Dim iPassedTrackableItemID As Integer = iReturningTrackableItemID
            For iCounter As Integer = 0 To drReturnedItes.Length - 1

                Dim bIsTrackable As Boolean
                If drReturnedItes(iCounter).RowState <> DataRowState.Deleted = True Then

                    ' The column check lets rows from tables without a TrackableItemID column fall
                    ' back to the passed value.
                    If drReturnedItes(iCounter).Table.Columns("TrackableItemID") Is Nothing = False AndAlso drReturnedItes(iCounter)("TrackableItemID") IsNot DBNull.Value Then
                        ' A row's own TrackableItemID is used; a row with none uses the value
                        ' passed in.
                        iReturningTrackableItemID = drReturnedItes(iCounter)("TrackableItemID")
                    Else
                        iReturningTrackableItemID = iPassedTrackableItemID
                    End If

                    Dim vProductID As Object = drReturnedItes(iCounter)("ProductID")
                    Dim vLocationID As Object = drReturnedItes(iCounter)("ReturnLocationID")


                    If bFromExchange = False Then


                        ' Exchange calls skip this, which keeps SendConnectedItemsToReturnOrder
                        ' from calling back into this method again.
                        If drReturnedItes(iCounter)("bIsConnectable") Then


                            Dim drConnectionComponent() As DataRow = dsOriginalSaleOrder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & drReturnedItes(iCounter)("ConnectionComponentID"))


                            ' Wrapped in a one-element array because
                            ' SendConnectedItemsToReturnOrder takes row arrays.
                            Dim drReturnedItesConnectedItems(0) As DataRow
                            drReturnedItesConnectedItems(0) = drReturnedItes(iCounter)

                            SendConnectedItemsToReturnOrder(drReturnedItesConnectedItems, drConnectionComponent, drReturnedItes(iCounter)("DisconnectMsgResult"))

                        End If
                    End If


                    Dim vSaleOrderDetail As DataRowView = CType(Me.BindingContext(dgvPrimary.DataSource), CurrencyManager).Current
                    Dim drSaleOrderDetail As DataRow = drReturnedItes(iCounter)

                    ' A return detail is matched by both product and original SaleOrderDetailID,
                    ' so the same product from different original lines stays in separate details.
                    Dim drFilterdSaleOrderDetailReturnOrder() As DataRow = dsReturnOrder.Tables("tblSaleOrderDetail").Select("ProductID = " & vProductID & " AND SaleOrderDetailID = " & drSaleOrderDetail("SaleOrderDetailID"))


                    ' Add the item if it doees not exist
                    If drFilterdSaleOrderDetailReturnOrder.Length = 0 Then
                        bIsTrackable = dtProduct.Select("ProductID = " & vProductID)(0)("bTrackable")
                        drReturnedItes(iCounter)("isTrackable") = bIsTrackable

                        If bAccessoryOnlySale = False Then
                            ' Each returned row counts as one unit, unless it is an accessory-only
                            ' sale, where the row's own quantity is kept.
                            drReturnedItes(iCounter)("Quantity") = 1
                        End If
                        dsReturnOrder.Tables("tblSaleOrderDetail").ImportRow(drReturnedItes(iCounter))

                        If bIsTrackable = True Then

                            ' Looks up the same SaleOrderDetailID in the original set. This
                            ' requires the original detail to exist; indexing an empty result
                            ' throws, and the exception is rethrown.
                            Dim iSaleOrderDetailID As Integer = dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Select("ProductID =" & vProductID & " AND SaleOrderDetailID = " & drSaleOrderDetail("SaleOrderDetailID"))(0)("SaleOrderDetailID")

                            Dim drOldOrderItems() As DataRow = dsOriginalSaleOrder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iSaleOrderDetailID & " AND TrackableItemID = " & iReturningTrackableItemID)

                            If drOldOrderItems.Length <> 0 Then

                                If drReturnedItes(iCounter)("ReturnItemStatus") Is System.DBNull.Value Then
                                    ' A null ReturnItemStatus falls back to item status 6.
                                    drOldOrderItems(0)("ItemStatusID") = 6
                                Else
                                    drOldOrderItems(0)("ItemStatusID") = drReturnedItes(iCounter)("ReturnItemStatus")
                                End If
                                drOldOrderItems(0)("LocationID") = drReturnedItes(iCounter)("ReturnLocationID")
                                drOldOrderItems(0)("SiteID") = cSession.LogedInSiteID
                                drOldOrderItems(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                drOldOrderItems(0)("RANumber") = drReturnedItes(iCounter)("RANumber")

                                dsReturnOrder.Tables("tblSaleOrderItem").ImportRow(drOldOrderItems(0))

                            Else
                                Dim iSaleOrderID As Integer = dsOriginalSaleOrder.Tables("tblSaleOrder").Rows(0)("SaleOrderID")

                                Dim dsTemp As New DataSet
                                ' The item isn't in the loaded original set, so the order's items
                                ' are fetched from the web service.
                                dsTemp.Merge(Common.oWS.SaleOrderItemList(iSaleOrderID, cSession.DealerCode))

                                Dim dtNewItems As DataTable = dsTemp.Tables("tblSaleorderItem").Copy

                                ' The fetched items are attached when the original set has no
                                ' item table; otherwise they are merged into the existing table.
                                If dsOriginalSaleOrder.Tables("tblSaleOrderItem") Is Nothing = True Then
                                    dsOriginalSaleOrder.Tables.Add(dtNewItems)
                                Else
                                    ' preserveChanges True keeps edits already made to local item
                                    ' rows when the fetched rows are merged.
                                    dsOriginalSaleOrder.Tables("tblSaleOrderItem").Merge(dtNewItems, True)
                                End If

                                ' The retry matches by TrackableItemID alone; a null
                                ' ReturnItemStatus falls back to 6 as above.
                                drOldOrderItems = dsOriginalSaleOrder.Tables("tblSaleOrderItem").Select("TrackableItemID = " & iReturningTrackableItemID)
                                If drOldOrderItems.Length <> 0 Then

                                    drOldOrderItems(0)("ItemStatusID") = IIf(drReturnedItes(iCounter)("ReturnItemStatus") Is System.DBNull.Value, 6, drReturnedItes(iCounter)("ReturnItemStatus"))
                                    drOldOrderItems(0)("LocationID") = drReturnedItes(iCounter)("ReturnLocationID")
                                    drOldOrderItems(0)("SiteID") = cSession.LogedInSiteID
                                    drOldOrderItems(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    drOldOrderItems(0)("RANumber") = drReturnedItes(iCounter)("RANumber")

                                    dsReturnOrder.Tables("tblSaleOrderItem").ImportRow(drOldOrderItems(0))

                                End If
                            End If
                        End If

                    Else

                        ' The product is already in the return order, so the detail is matched by
                        ' product and return location instead.
                        Dim drTemp() As DataRow = dsReturnOrder.Tables("tblSaleOrderDetail").Select("ProductID = " & vProductID & " AND ReturnLocationID = " & vLocationID)

                        If drTemp.Length = 0 Then

                            Dim vOriginalSaleOrderDetailID As Object = drSaleOrderDetail("SaleOrderDetailID")
                            ' The original ID is captured first. The imported row then gets -1, so
                            ' it becomes a new detail for this location, not a repeat of the
                            ' existing one. The returned source row itself is changed too.
                            drReturnedItes(iCounter)("SaleOrderDetailID") = -1

                            dsReturnOrder.Tables("tblSaleOrderDetail").ImportRow(drReturnedItes(iCounter))


                            bIsTrackable = dtProduct.Select("ProductID = " & vProductID)(0)("bTrackable")

                            Dim iSaleOrderDetailID As Integer = dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Select("ProductID =" & vProductID & " AND SaleOrderDetailID = " & vOriginalSaleOrderDetailID)(0)("SaleOrderDetailID")
                            Dim drOldOrderItems() As DataRow = dsOriginalSaleOrder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iSaleOrderDetailID & " AND TrackableItemID = " & iReturningTrackableItemID)

                            If drOldOrderItems.Length <> 0 Then
                                ' Unlike the first branch, ReturnItemStatus is copied as is, with
                                ' no fallback to 6.
                                drOldOrderItems(0)("ItemStatusID") = drReturnedItes(iCounter)("ReturnItemStatus")
                                drOldOrderItems(0)("LocationID") = drReturnedItes(iCounter)("ReturnLocationID")
                                drOldOrderItems(0)("SiteID") = cSession.LogedInSiteID
                                drOldOrderItems(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                drOldOrderItems(0)("RANumber") = drReturnedItes(iCounter)("RANumber")
                                dsReturnOrder.Tables("tblSaleOrderItem").ImportRow(drOldOrderItems(0))
                            End If

                        Else
                            bIsTrackable = dtProduct.Select("ProductID = " & vProductID)(0)("bTrackable")
                            If bIsTrackable = True Then
                                ' A trackable unit always adds 1; others add the row's quantity.
                                ' For example, an existing quantity of 2 and a non-trackable row
                                ' of 3 give 5.
                                drTemp(0)("Quantity") += 1
                            Else
                                drTemp(0)("Quantity") += drReturnedItes(iCounter)("Quantity")
                            End If

                            drReturnedItes(iCounter)("isTrackable") = bIsTrackable

                            If bIsTrackable Then

                                Dim iSaleOrderDetailID As Integer = dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Select("ProductID =" & vProductID & " AND SaleOrderDetailID = " & drSaleOrderDetail("SaleOrderDetailID"))(0)("SaleOrderDetailID")

                                Dim drOldOrderItem As DataRow = Nothing
                                ' With a known TrackableItemID the exact item is used. With -1 the
                                ' first item of that original detail is taken.
                                If iReturningTrackableItemID <> -1 Then
                                    Dim drMatchingItems() As DataRow = dsOriginalSaleOrder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iSaleOrderDetailID & " AND TrackableItemID = " & iReturningTrackableItemID)
                                    If drMatchingItems.Length <> 0 Then
                                        drOldOrderItem = drMatchingItems(0)
                                    End If
                                Else
                                    drOldOrderItem = dsOriginalSaleOrder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & iSaleOrderDetailID)(0)
                                End If


                                If drOldOrderItem IsNot Nothing Then
                                    drOldOrderItem("ItemStatusID") = drReturnedItes(iCounter)("ReturnItemStatus")
                                    drOldOrderItem("LocationID") = drReturnedItes(iCounter)("ReturnLocationID")
                                    drOldOrderItem("SiteID") = cSession.LogedInSiteID
                                    drOldOrderItem("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    drOldOrderItem("RANumber") = drReturnedItes(iCounter)("RANumber")
                                    dsReturnOrder.Tables("tblSaleOrderItem").ImportRow(drOldOrderItem)
                                End If
                            End If

                        End If
                    End If

                End If

            Next


        Catch ex As Exception
            Throw ex
        Finally
            bAccessoryOnlySale = False
        End Try

    End Function

    ''' <summary>
    ''' Disconnects each connected component row and copies it into the return order's component
    ''' table. In exchange mode it first adds the return items.
    ''' </summary>
    Private Function SendConnectedItemsToReturnOrder(ByVal drReturnedItes() As DataRow, ByVal drConnectedItems() As DataRow, Optional ByVal iDisconnectConnection As Integer = -1, Optional ByVal bFromExchange As Boolean = False)

        Try
            If bFromExchange Then

                ' Add Last the reurn Items

                If drConnectedItems(0)("TrackableItemID") Is DBNull.Value Then
                    ' Only the first connected row's TrackableItemID is passed, so
                    ' drConnectedItems needs at least one row in exchange mode. bFromExchange True
                    ' keeps AddItemsToReturnOrder from calling back here.
                    AddItemsToReturnOrder(drReturnedItes, -1, True)
                Else
                    AddItemsToReturnOrder(drReturnedItes, drConnectedItems(0)("TrackableItemID"), True)
                End If
            End If


            For iCounter As Integer = 0 To drConnectedItems.Length - 1

                If drConnectedItems(iCounter).RowState <> DataRowState.Deleted = True Then
                    Dim vConnectionComponentID As Object = drConnectedItems(iCounter)("ConnectionComponentID")

                    ' The original component row is edited in place, so the disconnection also
                    ' shows in dsOriginalSaleOrder.
                    Dim drConnection As DataRow = dsOriginalSaleOrder.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & vConnectionComponentID)(0)

                    With drConnection

                        ' Now is read per row, so components in one call may get slightly
                        ' different times, unlike DisconnectConnection's single timestamp.
                        .Item("disconnectedDate") = Now
                        .Item("bActive") = 0

                    End With

                    ' The caller's disconnect choice, -1 when none is given, is stored on the row
                    ' before import so it travels into the return order.
                    drConnection("DisconnectMsgResult") = iDisconnectConnection

                    dsReturnOrder.Tables("tblConnectionComponent").ImportRow(drConnection)
                End If
            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
