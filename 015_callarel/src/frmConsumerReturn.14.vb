' Consumer-return form logic that reverses one returned line before the return is saved, working
' only on the form's in-memory DataTables. UndoReturn first asks CanBeUndone, in return-only mode
' with messages shown, whether the line is blocked by an exchange; only then does it restore the
' original sale item, connection component, inventory, return-line quantity and totals, and
' original invoice link. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports Salestar.Reports
Imports Calritro.View
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports BelraTix
Imports BarTender

Partial Public Class frmConsumerReturn
    Inherits frmBase


    ''' <summary>
    ''' Returns True only when every check passes. With bReturnOnly it refuses lines already covered
    ''' by an exchange; otherwise it requires both return and exchange rows to exist. bNoInteraction
    ''' suppresses the message boxes but not the result.
    ''' </summary>
    Private Function CanBeUndone(ByRef drUndo As DataRow, bReturnOnly As Boolean, bNoInteraction As Boolean) As Boolean
        Try
            Dim sMsg, sMsg_1 As Object
            sMsg = "Item was previously exchanged." & Chr(13) & "Please undo the exchange."
            sMsg_1 = "Cannot find the corresponding returned item."
            If drUndo Is Nothing Then
                CanBeUndone = False
                Exit Function
            End If

            Dim nExistingSaleOrderDetailID As Integer = CInt(drUndo("ExistingSaleOrderDetailID"))
            ' Rows for the same original sale line, looked up once with Sign.Negative and once
            ' with Sign.Positive; their absolute quantities are summed separately below.
            Dim drReturnOrderDetail() As DataRow = frmConsumerReturnOptions.FindSaleOrderDetailED(nExistingSaleOrderDetailID, dtReturnOrderDetail, Sign.Negative)
            Dim drReturnOrderDetailExchange() As DataRow = frmConsumerReturnOptions.FindSaleOrderDetailED(nExistingSaleOrderDetailID, dtReturnOrderDetail, Sign.Positive)

            'Check quantity
            Dim nTotalOriginal As Integer = 0
            If drReturnOrderDetail.Length > 0 Then
                For Each drReturnOrderDetailitem As DataRow In drReturnOrderDetail
                    nTotalOriginal += Math.Abs(drReturnOrderDetailitem("Quantity"))
                Next
            End If
            Dim nTotalExchanges As Integer = 0
            If drReturnOrderDetailExchange.Length > 0 Then
                For Each drReturnOrderDetailEitem As DataRow In drReturnOrderDetailExchange
                    nTotalExchanges += Math.Abs(drReturnOrderDetailEitem("Quantity"))
                Next
            End If

            If bReturnOnly Then
                ' Connectable lines are judged by their connection components rather than by
                ' quantity.
                If Not IsDBNull(drUndo("bIsConnectable")) AndAlso drUndo("bIsConnectable") Then
                    Dim nMainConnectionCompID = CInt(drUndo("ConnectionID"))
                    Dim drReturnConnectionComponentX() As DataRow = frmConsumerReturnOptions.FindConnectionComponentC(nMainConnectionCompID, dtReturnConnectionComponent)
                    'make sure none of the connected items belongs to this line
                    Dim drReturnItem As DataRow
                    Dim drReturnOrderDetailX() As DataRow
                    For Each drReturnItem In drReturnConnectionComponentX
                        drReturnOrderDetailX = frmConsumerReturnOptions.FindSaleOrderDetail(CInt(drReturnItem("SaleOrderDetailID")), dtReturnOrderDetail)
                        ' Any component of the connection whose return line points at the same
                        ' original sale line blocks the undo.
                        If drReturnOrderDetailX(0)("ExistingSaleOrderDetailID") = nExistingSaleOrderDetailID Then
                            If Not bNoInteraction Then
                                mCommon.MsgBox(sMsg, vbInformation + vbOKOnly, "salestar connect")
                            End If
                            Return False
                        End If
                    Next
                Else
                    ' Example: return rows of -1 and -2 give nTotalOriginal 3; exchanges of 2
                    ' leave 1 unexchanged, so undoing a quantity of 2 is refused.
                    If Math.Abs(drUndo("Quantity")) > (nTotalOriginal - nTotalExchanges) Then
                        If Not bNoInteraction Then
                            mCommon.MsgBox(sMsg, vbInformation + vbOKOnly, "salestar connect")
                        End If
                        Return False
                    End If
                End If
            Else
                ' Both totals must be positive; a missing return or exchange side is reported as
                ' not finding the returned item.
                If Not (nTotalExchanges > 0 And nTotalOriginal > 0) Then
                    If Not bNoInteraction Then
                        mCommon.MsgBox(sMsg_1, vbInformation + vbOKOnly, "salestar connect")
                    End If
                    Return False
                End If
            End If


            CanBeUndone = True

        Catch exp As Exception
            ' Execution reaches here without assigning True, so the function returns False after
            ' the error is shown.
            mCommon.MsgBox(exp.Message, vbCritical + vbOKOnly, "salestar connect")
        End Try


    End Function

    ''' <summary>
    ''' Undoes one unit of a return line; returns False when CanBeUndone refuses or any step throws,
    ''' after showing the error.
    ''' </summary>
    Private Function UndoReturn(ByRef drUndo As DataRow) As Boolean
        Try
            If Not CanBeUndone(drUndo, True, False) Then
                Return False
            End If
            Dim nTrackableItemID, nSaleOrderDetailID, nConnectionComponentID As Integer
            Dim dActualCost As Decimal

            ' Null trackable and component IDs become 0, which skips the trackable-item branch
            ' below.
            nTrackableItemID = IIf(IsDBNull(drUndo("TrackableItemID")), 0, drUndo("TrackableItemID"))
            nSaleOrderDetailID = drUndo("SaleOrderDetailID")
            nConnectionComponentID = IIf(IsDBNull(drUndo("ConnectionComponentID")), 0, drUndo("ConnectionComponentID"))

            ' Untracked items keep the Sold status for the inventory call; tracked items take the
            ' status stored on the return item.
            Dim nSaleOrderItemStatusID As Integer = ItemStatus.Sold

            'reset SaleOrderItem
            If nTrackableItemID > 0 Then
                Dim drOriginal_SoldItems() As DataRow
                drOriginal_SoldItems = frmConsumerReturnOptions.FindSaleOrderItemTI(nTrackableItemID, dtOriginalSaleOrderItem)

                ' Clearing the link marks the sold item as no longer returned.
                drOriginal_SoldItems(0)("ReturnOrderDetailID") = DBNull.Value
                Dim drLocation As DataRow = Nothing
                ' The item's location and site are put back from the sale record, preferring the
                ' original values over the destination ones; a non-numeric pair leaves the current
                ' value unchanged.
                drLocation = FindSoldTrackableItemLocation(dtOriginalSaleOrder.Rows(0)("SaleOrderID"), nTrackableItemID)
                If Not IsNothing(drLocation) Then
                    If IsNumeric(drLocation("OriginalLocationID")) Then
                        drOriginal_SoldItems(0)("LocationID") = drLocation("OriginalLocationID")
                    ElseIf IsNumeric(drLocation("DestinationLocationID")) Then
                        drOriginal_SoldItems(0)("LocationID") = drLocation("DestinationLocationID")
                    End If
                    If IsNumeric(drLocation("OriginalSiteID")) Then
                        drOriginal_SoldItems(0)("SiteID") = drLocation("OriginalSiteID")
                    ElseIf IsNumeric(drLocation("DestinationSiteID")) Then
                        drOriginal_SoldItems(0)("SiteID") = drLocation("DestinationSiteID")
                    End If
                End If

                Dim drRETItems() As DataRow = frmConsumerReturnOptions.FindSaleOrderItemTI(nTrackableItemID, dtReturnOrderItem)
                nSaleOrderItemStatusID = drRETItems(0)("ItemStatusID")
                ' Cost is rounded to two decimals away from zero before being subtracted from the
                ' line total; a null cost counts as 0.
                dActualCost = Math.Round(IIf(IsDBNull(drRETItems(0)("ActualCost")), 0, drRETItems(0)("ActualCost")), 2, MidpointRounding.AwayFromZero)
                drRETItems(0).Delete()
            End If


            'Reactivate ConnectionComponent
            If Not IsDBNull(drUndo("bIsConnectable")) AndAlso drUndo("bIsConnectable") Then
                ' The component is made active again and loses both its return link and its
                ' disconnection date.
                Dim drConnectionComponentRows() As DataRow = frmConsumerReturnOptions.FindConnectionComponent(nConnectionComponentID, dtOriginalConnectionComponent)
                drConnectionComponentRows(0)("ReturnOrderDetailID") = DBNull.Value
                drConnectionComponentRows(0)("bActive") = True
                drConnectionComponentRows(0)("DisconnectedDate") = DBNull.Value
            End If


            'update returnsaleorderdetail
            Dim drReturnOrderDetailRows() As DataRow = frmConsumerReturnOptions.FindSaleOrderDetail(nSaleOrderDetailID, dtReturnOrderDetail)

            Dim nLocationID As Integer
            ' nLocationID stays 0 when the return line has no location.
            If Not IsDBNull(drReturnOrderDetailRows(0)("LocationID")) Then
                nLocationID = drReturnOrderDetailRows(0)("LocationID")
            End If
            Dim bIsIntangibleItem As Boolean
            Dim nInventoryTrackableItemID As Integer
            If nTrackableItemID > 0 Then
                nInventoryTrackableItemID = nTrackableItemID
            End If
            If Not IsDBNull(drUndo("bIntangible")) Then
                bIsIntangibleItem = drUndo("bIntangible")
            Else
                ' A null bIntangible is treated as intangible.
                bIsIntangibleItem = True
            End If
            Dim bIsConnetableItem As Boolean
            If Not IsDBNull(drUndo("bIsConnectable")) Then
                bIsConnetableItem = drUndo("bIsConnectable")
            End If
            ' Inventory is adjusted with Sign.Negative against the return order's SaleOrderID,
            ' using the status chosen above and 0 as the trackable ID for untracked items.
            frmConsumerReturnOptions.UpdateInventory(nLocationID, Sign.Negative, drReturnOrderDetailRows(0)("ProductID"), nInventoryTrackableItemID, cSession.LogedInSiteID, dtReturnOrder.Rows(0)("SaleOrderID"), nSaleOrderItemStatusID, _
                            OrderType.ConsumerSale, bIsIntangibleItem, bIsConnetableItem, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, Nothing, 0, False)

            ' A quantity of exactly -1 is the last returned unit, so the whole return line is
            ' deleted.
            If Object.Equals(drReturnOrderDetailRows(0)("Quantity"), -1) Then
                drReturnOrderDetailRows(0).Delete()
            Else

                Dim nCurrentQty As Integer = IIf(IsDBNull(drReturnOrderDetailRows(0)("Quantity")), 0, drReturnOrderDetailRows(0)("Quantity"))
                Dim dOriginalQty As Integer
                Dim dCurrentize_SellingPrice, dCurrentize_DiscountAmount, dCurrentize_TotalTax As Decimal
                ' Return quantities are negative, so adding 1 removes one unit: -3 becomes -2.
                dOriginalQty = nCurrentQty + 1
                drReturnOrderDetailRows(0)("Quantity") = dOriginalQty
                If nTrackableItemID > 0 Then
                    drReturnOrderDetailRows(0)("TotalActualCost") = drReturnOrderDetailRows(0)("TotalActualCost") - dActualCost
                    ' Unit cost is the remaining total cost divided by the new quantity, e.g. -30
                    ' / -2 = 15.
                    drReturnOrderDetailRows(0)("ActualCost") = IIf(IsDBNull(drReturnOrderDetailRows(0)("TotalActualCost")), 0, drReturnOrderDetailRows(0)("TotalActualCost")) / dOriginalQty
                End If

                dCurrentize_SellingPrice = IIf(IsDBNull(drReturnOrderDetailRows(0)("SellingPrice")), 0, drReturnOrderDetailRows(0)("SellingPrice"))
                dCurrentize_DiscountAmount = IIf(IsDBNull(drReturnOrderDetailRows(0)("DiscountAmount")), 0, drReturnOrderDetailRows(0)("DiscountAmount"))
                dCurrentize_TotalTax = IIf(IsDBNull(drReturnOrderDetailRows(0)("TotalTax")), 0, drReturnOrderDetailRows(0)("TotalTax"))

                If TaxRuleID = TaxRule.PreTax Then
                    ' Example: price 10, discount 2, tax 0.8 and quantity -2 give (8 + 0.8) * -2 =
                    ' -17.6.
                    drReturnOrderDetailRows(0)("Total") = ((dCurrentize_SellingPrice - dCurrentize_DiscountAmount) + dCurrentize_TotalTax) * dOriginalQty
                ElseIf TaxRuleID = TaxRule.AddToTotalAfterTax Then
                    ' Same formula with price and discount rounded to two decimals first; any
                    ' other tax rule leaves Total unchanged.
                    drReturnOrderDetailRows(0)("Total") = ((Math.Round(dCurrentize_SellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(dCurrentize_DiscountAmount, 2, MidpointRounding.AwayFromZero)) + dCurrentize_TotalTax) * dOriginalQty
                End If

                drReturnOrderDetailRows(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End If

            'update original
            Dim drOriginalInvoiceItem() As DataRow = frmConsumerReturnOptions.FindOriginalInvoiceItemL(CInt(drUndo("LineID")), dtOriginalInvoice)
            ' Clearing the link frees the original invoice line so it can be returned again.
            drOriginalInvoiceItem(0)("ReturnOrderDetailID") = DBNull.Value
            ' Committing here makes the cleared link the row's unchanged state, so it no longer
            ' shows as a pending modification of the original invoice.
            dtOriginalInvoice.AcceptChanges()

            Return True
        Catch exp As Exception
            ' The exception message is shown and the function falls through to return False.
            mCommon.MsgBox(exp.Message, vbCritical + vbOKOnly, "salestar connect")
        End Try

    End Function
End Class
