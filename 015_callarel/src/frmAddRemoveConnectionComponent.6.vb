' Builds a return-exchange sale on the form from a return dataset, a connection dataset and an
' optional exchange dataset. It loads connection components and returned items into the form's
' tables, then calls AddItem in a fixed order: returned non-connectable details, returned
' connectable components that are not being replaced, components replaced by exchange components,
' exchange non-connectable details, and finally the exchange connection components. New detail
' rows in dtSaleOrderDetail are linked back to the original order through
' ExistingSaleOrderDetailID. All of this runs against form-level state such as dtSaleOrder,
' dtSaleOrderDetail, dtSaleOrderItem, dtConnectionComponent and bIsConnection, which must already
' be set up before the call.
Option Compare Text
Imports Salestar.Model
Imports Salestar.ControlManipulation
Imports System.Transactions
Imports Calritro.View
Imports Calritro.View.Common

Partial Public Class frmAddRemoveConnectionComponent
    Inherits frmBase

    ''' <summary>
    ''' The Function has no return type and never assigns a result, so callers always get Nothing.
    ''' dsReturn must contain tblSaleOrderDetail, tblSaleOrderItem and tblConnectionComponent, and
    ''' dsConnection must contain tblConnectionComponent and tblConnection. The exchange tables are
    ''' Nothing when dsExchange is omitted.
    ''' </summary>
    Public Function SaleReturn(ByVal dsReturn As DataSet, ByVal dsConnection As DataSet, Optional ByVal dsExchange As DataSet = Nothing, Optional ByVal dtExchnageTrackableNumberItem As DataTable = Nothing)
        Dim dtReturn As DataTable = dsReturn.Tables("tblSaleOrderDetail")
        Dim dtExchangeConnectionComponent As DataTable
        Dim dtExchangeDetail As DataTable = If(dsExchange Is Nothing, Nothing, dsExchange.Tables("tblSaleOrderDetail"))
        Dim dtExchangeItem As DataTable = If(dsExchange Is Nothing, Nothing, dsExchange.Tables("tblSaleOrderItem"))
        Dim dtReturnItem As DataTable = dsReturn.Tables("tblSaleOrderItem")
        Dim dtReturnConnectionComponent As DataTable = dsReturn.Tables("tblConnectionComponent")


        dtExchangeConnectionComponent = If(dsExchange Is Nothing, Nothing, dsExchange.Tables("tblConnectionComponent"))

        ' Merge adds the incoming components to the form's existing table rather than replacing
        ' it. Where a primary key is defined, matching rows are updated instead of duplicated.
        dtConnectionComponent.Merge(dsConnection.Tables("tblConnectionComponent"))
        dtConnection = dsConnection.Tables("tblConnection")
        dtExchangeTrackableItem = dtExchnageTrackableNumberItem

        Dim iSaleOrdeID As Integer
        Dim dtOriginalSaleOrder As DataTable
        ' The first returned detail's SaleOrderID is treated as the original order for every line.
        ' Its outstanding amount is read from the first row returned by the web service. With no
        ' returned details, both form fields keep their previous values.
        If dtReturn.Rows.Count > 0 Then
            iSaleOrdeID = dtReturn.Rows(0)("SaleOrderID")
            iOriginalSaleOrderIDForReturnSale = iSaleOrdeID
            dtOriginalSaleOrder = oWS.SaleOrderList(iSaleOrdeID, cSession.DealerCode).Tables("tblSaleOrder")
            dOriginalSaleOrderInvoiceBalance = CDec(dtOriginalSaleOrder.Rows(0)("OutStandingAmount"))


        End If
        ' Existing exchange components mark the form as a connection sale before any lines are
        ' added.
        If Not dtExchangeConnectionComponent Is Nothing AndAlso dtExchangeConnectionComponent.Rows.Count > 0 Then
            bIsConnection = True
        End If

        'the decision logic for at least copying the item lines the way we need , for either no pfc, or connection components that we brought forward
        If Not dtExchangeConnectionComponent Is Nothing Then
        ' Each exchange component is stamped as an active, manually added, single-quantity
        ' component dated to the effective date, then copied into dtConnectionComponent by
        ' ImportRow. The source rows keep these edits, and the last loop reads them again.
        For Each drConnectionComponent As DataRow In dtExchangeConnectionComponent.Rows

            drConnectionComponent("ActivatedDate") = dtpEffectiveDate.Value.Date
            drConnectionComponent("Quantity") = 1
            drConnectionComponent("bActive") = 1
            drConnectionComponent("bManuallyAdded") = 1

            dtConnectionComponent.ImportRow(drConnectionComponent)
        Next
        End If

        ' Every returned item is copied column by column, using the destination table's column
        ' names. The return item table therefore needs every column of dtSaleOrderItem. This runs
        ' outside the Try, so a missing column surfaces to the caller instead of the message box.
        For Each drReturnItem As DataRow In dtReturnItem.Rows
            'the decision logic for the tblSaleorder item which are the Items that are autocleared from that SaleOrder that the person is doing the return -exchange on
            Dim drSaleOrderItem As DataRow = dtSaleOrderItem.NewRow
            For Each col As DataColumn In dtSaleOrderItem.Columns
                drSaleOrderItem(col.ColumnName) = drReturnItem(col.ColumnName)
            Next
            dtSaleOrderItem.Rows.Add(drSaleOrderItem)
        Next

        Try

            ' Only the first header row of dtSaleOrder gets the type change, so dtSaleOrder must
            ' already hold that row.
            dtSaleOrder.Rows(0)("SaleOrderTypeID") = 2
            ' This assigns a reference to the same return table, so later edits to either name
            ' affect one table.
            dtSaleOrderDetailReturn = dtReturn
            'the decision logic for handling copying tblDetails that are not connectable, and can be with or without pfc and rebates
            For Each drReturnDetailNonConnectable As DataRow In dtReturn.Rows
                ' A non-connectable returned detail is re-added once with its full quantity and
                ' its original price, discount, restocking fee, tax, cost, dealer price, reason
                ' and comment.
                If Not drReturnDetailNonConnectable("bIsConnectable") Then
                    AddItem(New Integer() {drReturnDetailNonConnectable("ProductID")}, True, 0, drReturnDetailNonConnectable("Quantity"), False, drReturnDetailNonConnectable("DiscountAmount"), drReturnDetailNonConnectable("RestockingFee"), drReturnDetailNonConnectable("SellingPrice"), drReturnDetailNonConnectable("TotalTax"), 0, drReturnDetailNonConnectable("ReturnReasonID"), drReturnDetailNonConnectable("ReturnComment"), False, drReturnDetailNonConnectable("CostPrice"), False, False, drReturnDetailNonConnectable("DealerPrice"), 0)
                    ' Only the first non-connectable detail row for the product is linked, and
                    ' only while its link is still null. For example, if details 501 and 502 both
                    ' return product 7, the first pass sets 501 and the second leaves it
                    ' unchanged.
                    Dim drMatchingNonConnectbleExchangeProducts As DataRow() = dtSaleOrderDetail.Select("ProductID=" & drReturnDetailNonConnectable("ProductID") & " and bIsConnectable=False")

                    If IsDBNull(drMatchingNonConnectbleExchangeProducts(0)("ExistingSaleOrderDetailID")) Then
                        If drMatchingNonConnectbleExchangeProducts.Length > 0 Then
                            drMatchingNonConnectbleExchangeProducts(0)("ExistingSaleOrderDetailID") = drReturnDetailNonConnectable("SaleOrderDetailID")
                        End If
                    End If
                    ' Items copied from the return that pointed at the returned detail are
                    ' re-pointed to the SaleOrderDetailID of the matched new detail row.
                    Dim drItemNonConnectable As DataRow() = dtSaleOrderItem.Select("SaleOrderDetailID=" & drReturnDetailNonConnectable("SaleOrderDetailID"))

                    For Each drConnectionComponentToModify As DataRow In drItemNonConnectable
                        drConnectionComponentToModify("SaleOrderDetailID") = drMatchingNonConnectbleExchangeProducts(0)("SaleOrderDetailID")
                    Next
                End If

            Next

            For Each drReturnDetailConnectable As DataRow In dtReturn.Rows
                'the decision logic for handling copying tblDetails that are connectable, and can be either with or without pfc and rebates
                If drReturnDetailConnectable("bIsConnectable") Then
                    ' For a non-trackable connectable detail, each of its returned components is
                    ' looked up by ExistingComponentID among the exchange components. Only
                    ' components nobody replaces get a quantity-one line carrying the component
                    ' ID. For example, if detail 501 has components 31 and 32 and an exchange
                    ' component names 32, only 31 is added here; 32 is handled in the replacement
                    ' loop below.
                    If IsDBNull(drReturnDetailConnectable("IsTrackable")) OrElse drReturnDetailConnectable("IsTrackable") = 0 Then
                        For Each drConnectionComponent As DataRow In dtReturnConnectionComponent.Select("SaleOrderDetailID=" & drReturnDetailConnectable("SaleOrderDetailID"))
                            Dim drMatchingConnectionComponent As DataRow() = dtExchangeConnectionComponent.Select("ExistingComponentID=" & drConnectionComponent("ConnectionComponentID"))

                            If drMatchingConnectionComponent.Length = 0 Then
                                AddItem(New Integer() {drReturnDetailConnectable("ProductID")}, True, 0, 1, True, drReturnDetailConnectable("DiscountAmount"), drReturnDetailConnectable("RestockingFee"), drReturnDetailConnectable("SellingPrice"), drReturnDetailConnectable("TotalTax"), drConnectionComponent("ConnectionComponentID"), drReturnDetailConnectable("ReturnReasonID"), drReturnDetailConnectable("ReturnComment"), False, drReturnDetailConnectable("CostPrice"), False, False, drReturnDetailConnectable("DealerPrice"), 0)
                                Dim drMatchingConnectableExchangeProducts As DataRow() = dtSaleOrderDetail.Select("ProductID=" & drReturnDetailConnectable("ProductID") & " and bIsConnectable=True")

                                If IsDBNull(drMatchingConnectableExchangeProducts(0)("ExistingSaleOrderDetailID")) Then
                                    If drMatchingConnectableExchangeProducts.Length > 0 Then
                                        drMatchingConnectableExchangeProducts(0)("ExistingSaleOrderDetailID") = drReturnDetailConnectable("SaleOrderDetailID")
                                    End If
                                End If
                            End If
                        Next
                    Else


                        ' The trackable case applies the same replacement test. For each
                        ' unreplaced component, the returned items with its TrackableItemID are
                        ' registered through AddTrackableItem before AddItem receives that
                        ' trackable ID, giving one line per matching item.
                        For Each drConnectionComponent As DataRow In dtReturnConnectionComponent.Select("SaleOrderDetailID=" & drReturnDetailConnectable("SaleOrderDetailID"))
                            Dim drMatchingConnectionComponent As DataRow() = dtExchangeConnectionComponent.Select("ExistingComponentID=" & drConnectionComponent("ConnectionComponentID"))

                            If drMatchingConnectionComponent.Length = 0 Then

                                Dim drExchangeTrackable As DataRow() = dtReturnItem.Select("TrackableItemID=" & drConnectionComponent("TrackableItemID"))

                                For Each drReturnExchangeTrackableItem As DataRow In drExchangeTrackable
                                    AddTrackableItem(New Integer() {drReturnExchangeTrackableItem("TrackableItemID")}, True)
                                    AddItem(New Integer() {drReturnDetailConnectable("ProductID")}, True, drReturnExchangeTrackableItem("TrackableItemID"), 1, True, drReturnDetailConnectable("DiscountAmount"), drReturnDetailConnectable("RestockingFee"), drReturnDetailConnectable("SellingPrice"), drReturnDetailConnectable("TotalTax"), drConnectionComponent("ConnectionComponentID"), drReturnDetailConnectable("ReturnReasonID"), drReturnDetailConnectable("ReturnComment"), False, drReturnDetailConnectable("CostPrice"), False, False, drReturnDetailConnectable("DealerPrice"), 0)

                                    ' As in the non-trackable branch, only the first connectable
                                    ' detail row for the product takes the returned detail ID, and
                                    ' only while its link is empty.
                                    Dim drMatchingConnectableExchangeProducts As DataRow() = dtSaleOrderDetail.Select("ProductID=" & drReturnDetailConnectable("ProductID") & " and bIsConnectable=True")
                                    If IsDBNull(drMatchingConnectableExchangeProducts(0)("ExistingSaleOrderDetailID")) Then
                                        If drMatchingConnectableExchangeProducts.Length > 0 Then
                                            drMatchingConnectableExchangeProducts(0)("ExistingSaleOrderDetailID") = drReturnDetailConnectable("SaleOrderDetailID")
                                        End If
                                    End If
                                Next
                            End If

                        Next
                    End If
                End If
            Next

            ' Exchange components with a null ExistingComponentID are brand-new and skipped. The
            ' others deactivate the component they replace: it gets a disconnected date, the
            ' logged-in employee and the manually-removed flag.
            For Each drExchangeConnectionComponents As DataRow In dtExchangeConnectionComponent.Rows
                If IsDBNull(drExchangeConnectionComponents("ExistingComponentID")) Then Continue For
                For Each drConnectionComponent As DataRow In dtConnectionComponent.Select("ConnectionComponentID=" & drExchangeConnectionComponents("ExistingComponentID"))
                    drConnectionComponent("bActive") = False

                    drConnectionComponent("DisconnectedDate") = dtpEffectiveDate.Value.Date
                    drConnectionComponent("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    drConnectionComponent("bManuallyRemoved") = 1

                    ' The replaced component is re-added as a connectable line, priced from the
                    ' returned detail it belonged to and using the component's own quantity. A
                    ' null TrackableItemID passes 0; otherwise the component's trackable ID is
                    ' passed.
                    If IsDBNull(drConnectionComponent("TrackableItemID")) Then
                        For Each drReturnNonConnectable As DataRow In dtReturn.Select("SaleOrderDetailID=" & drConnectionComponent("SaleOrderDetailID"))
                            AddItem(New Integer() {drConnectionComponent("ProductID")}, True, 0, drConnectionComponent("Quantity"), True, drReturnNonConnectable("DiscountAmount"), drReturnNonConnectable("RestockingFee"), drReturnNonConnectable("SellingPrice"), drReturnNonConnectable("TotalTax"), drConnectionComponent("ConnectionComponentID"), drReturnNonConnectable("ReturnReasonID"), drReturnNonConnectable("ReturnComment"), False, drReturnNonConnectable("CostPrice"), False, False, drReturnNonConnectable("DealerPrice"), 0)

                        Next
                    Else
                        For Each drReturnConnectable As DataRow In dtReturn.Select("SaleOrderDetailID=" & drConnectionComponent("SaleOrderDetailID"))

                            AddItem(New Integer() {drConnectionComponent("ProductID")}, True, drConnectionComponent("TrackableItemID"), drConnectionComponent("Quantity"), True, drReturnConnectable("DiscountAmount"), drReturnConnectable("RestockingFee"), drReturnConnectable("SellingPrice"), drReturnConnectable("TotalTax"), drConnectionComponent("ConnectionComponentID"), drReturnConnectable("ReturnReasonID"), drReturnConnectable("ReturnComment"), False, drReturnConnectable("CostPrice"), False, False, drReturnConnectable("DealerPrice"), 0)
                        Next

                    End If
                    Dim drReturnExchangeConnectable As DataRow() = dtSaleOrderDetail.Select("ProductID=" & drConnectionComponent("ProductID") & " and bIsConnectable=True")
                    ' Here the length is checked before indexing, and the first matching
                    ' connectable detail is linked to the replaced component's SaleOrderDetailID,
                    ' but only while unlinked.
                    If drReturnExchangeConnectable.Length > 0 AndAlso IsDBNull(drReturnExchangeConnectable(0)("ExistingSaleOrderDetailID")) Then
                        If drReturnExchangeConnectable.Length > 0 Then
                            drReturnExchangeConnectable(0)("ExistingSaleOrderDetailID") = drConnectionComponent("SaleOrderDetailID")
                        End If
                    End If

                Next
            Next

            'for components that are traded or sold that are Not SerialNumber trackable
            bIsConnection = False

            ' bIsConnection is cleared before this loop and set back to True before the
            ' connectable loop. Each exchange detail is paired with the returned detail of the
            ' same SaleOrderDetailID, and only pairs whose returned detail is non-connectable add
            ' exchange lines. These lines have zero prices and pass ExistingSaleOrderDetailID, or
            ' 0 when it is null.
            For Each drReturnExchangeNonConnectable As DataRow In dtExchangeDetail.Rows
                For Each drReturnNotConnectable As DataRow In dtReturn.Select("SaleOrderDetailID=" & drReturnExchangeNonConnectable("SaleOrderDetailID"))
                    If Not drReturnNotConnectable("bIsConnectable") Then
                        If IsDBNull(drReturnExchangeNonConnectable("IsTrackable")) OrElse drReturnExchangeNonConnectable("IsTrackable") = 0 Then
                            AddItem(New Integer() {drReturnExchangeNonConnectable("ProductID")}, False, 0, 1, False, 0, 0, 0, 0, 0, Nothing, Nothing, False, 0, False, False, 0, IIf(IsDBNull(drReturnExchangeNonConnectable("ExistingSaleOrderDetailID")), 0, drReturnExchangeNonConnectable("ExistingSaleOrderDetailID")))
                        Else
                            ' Trackable exchange details get one quantity-one line per exchange
                            ' item row under that detail, each registered with AddTrackableItem
                            ' first.
                            For Each drReturnExchangeNonConnectableTrackable As DataRow In dtExchangeItem.Select("SaleOrderDetailID=" & drReturnExchangeNonConnectable("SaleOrderDetailID"))
                                AddTrackableItem(New Integer() {drReturnExchangeNonConnectableTrackable("TrackableItemID")}, False)
                                AddItem(New Integer() {drReturnExchangeNonConnectable("ProductID")}, False, drReturnExchangeNonConnectableTrackable("TrackableItemID"), 1, False, 0, 0, 0, 0, 0, Nothing, Nothing, False, 0, False, False, 0, IIf(IsDBNull(drReturnExchangeNonConnectable("ExistingSaleOrderDetailID")), 0, drReturnExchangeNonConnectable("ExistingSaleOrderDetailID")))
                            Next
                        End If
                    End If
                Next
            Next


            bIsConnection = True

            ' Every exchange component becomes a quantity-one connectable exchange line with zero
            ' prices. The line passes its ReturnOrderDetailID, or 0 when that is null.
            For Each drReturnTrackableNonConnectable As DataRow In dtExchangeConnectionComponent.Rows
                If IsDBNull(drReturnTrackableNonConnectable("TrackableItemID")) Then
                    AddItem(New Integer() {drReturnTrackableNonConnectable("ProductID")}, False, 0, 1, True, 0, 0, 0, 0, 0, Nothing, Nothing, False, 0, False, False, 0, IIf(IsDBNull(drReturnTrackableNonConnectable("ReturnOrderDetailID")), 0, drReturnTrackableNonConnectable("ReturnOrderDetailID")))
                    Dim drOldExchangeConnectableNonTrackable As DataRow() = dtSaleOrderDetail.Select("ProductID=" & drReturnTrackableNonConnectable("ProductID") & " and bIsConnectable=True")
                    ' The first matching connectable detail is linked to
                    ' iExistingActiveSaleOrderDetailID only while it is unlinked and
                    ' dtConnectionComponent holds at least one row with ProductTypeID 2 or 3.
                    If IsDBNull(drOldExchangeConnectableNonTrackable(0)("ExistingSaleOrderDetailID")) Then
                        If drOldExchangeConnectableNonTrackable.Length > 0 Then

                            If dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then
                                drOldExchangeConnectableNonTrackable(0)("ExistingSaleOrderDetailID") = iExistingActiveSaleOrderDetailID
                            End If
                        End If
                    End If
                Else
                    ' A trackable exchange component registers its trackable item first, so the
                    ' following AddItem receives a trackable ID that has already been added.
                    AddTrackableItem(New Integer() {drReturnTrackableNonConnectable("TrackableItemID")}, False)
                    AddItem(New Integer() {drReturnTrackableNonConnectable("ProductID")}, False, drReturnTrackableNonConnectable("TrackableItemID"), 1, True, 0, 0, 0, 0, 0, Nothing, Nothing, False, 0, False, False, 0, IIf(IsDBNull(drReturnTrackableNonConnectable("ReturnOrderDetailID")), 0, drReturnTrackableNonConnectable("ReturnOrderDetailID")))
                End If
            Next

            ' Runs once, after all return and exchange lines exist, over the same exchange
            ' component rows stamped at the start.
            If Not dtExchangeConnectionComponent Is Nothing Then ExchangePriceCommissionCashBack(dtExchangeConnectionComponent)

        Catch ex As Exception
            ' Any failure inside the Try is only shown to the user. Lines and component changes
            ' made before the failure remain on the form.
            MsgBox(ex.Message)
        End Try

    End Function

End Class
