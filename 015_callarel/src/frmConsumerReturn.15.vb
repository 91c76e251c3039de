' Reverses one exchange on a consumer return, decides whether an exchange may be undone, detects
' unsaved edits, and fills the return order header before saving. UndoExchange works only on the
' form's in-memory DataTables and datasets: it removes one unit from the exchange line, restores
' the original connection component and sale order item, and rolls inventory back through
' frmConsumerReturnOptions.UpdateInventory. It then moves the negative quantity of the returned
' line back toward zero. Save runs AssignReturnData, which copies header values from the original
' sale order, and then UpdateReturnData(False). The functions catch their own exceptions and show
' a message box; UndoExchange, CanExchangeAlreadyReturned and Save then return their default
' False, while HasChanged returns True. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Repair
Imports System.Data.SqlClient

Partial Public Class frmConsumerReturn
    Inherits frmBase

    ''' <summary>
    ''' Returns True once every step has finished, and False when CanBeUndone rejects the row or
    ''' when any step throws. Changes made before a failing step stay in the tables, because nothing
    ''' here rolls them back.
    ''' </summary>
    Private Function UndoExchange(ByRef drUndo As DataRow) As Boolean
        Try
            Dim dNewCost As Decimal = 0
            Dim iNewTI As Integer = 0
            Dim bIntangible As Boolean
            Dim bIsConnectable As Boolean

            If Not CanBeUndone(drUndo, False, False) Then
                Return False
            End If

            ' IDs that are null become 0, but ExistingSaleOrderDetailID and SaleOrderDetailID are
            ' converted directly, so a DBNull in either one throws and ends in the catch.
            Dim iExchangeReturnOrderDetailID As Integer = IIf(IsDBNull(drUndo("ExchangeOrderDetailID")), 0, drUndo("ExchangeOrderDetailID"))
            Dim iExchangeConnectionComponentID As Integer = IIf(IsDBNull(drUndo("ExchangeConnectionComponentID")), 0, drUndo("ExchangeConnectionComponentID"))
            Dim iExistingSaleOrderDetailID As Integer = drUndo("ExistingSaleOrderDetailID")
            Dim iSaleOrderDetailID As Integer = drUndo("SaleOrderDetailID")
            Dim iConnectionComponentID As Integer = IIf(IsDBNull(drUndo("ConnectionComponentID")), 0, drUndo("ConnectionComponentID"))
            Dim iTrackableItemID As Integer = IIf(IsDBNull(drUndo("TrackableItemID")), 0, drUndo("TrackableItemID"))
            Dim iExchangeProductID As Integer = IIf(IsDBNull(drUndo("ExchangeProductID")), 0, drUndo("ExchangeProductID"))

            ' For connectable items, the connection component created by the exchange is marked
            ' deleted. The (0) index throws when FindConnectionComponent finds no match.
            If Not IsDBNull(drUndo("bIsConnectable")) AndAlso drUndo("bIsConnectable") Then
                Dim dr As DataRow = frmConsumerReturnOptions.FindConnectionComponent(iExchangeConnectionComponentID, dtReturnConnectionComponent)(0)
                dr.Delete()
            End If

            ' Object.Equals matches only when Quantity holds a boxed Integer 1, so the exchange
            ' line is deleted in that case and otherwise loses one unit, with its total and cost
            ' recomputed.
            Dim drReturnOrderDetail As DataRow = frmConsumerReturnOptions.FindSaleOrderDetail(iExchangeReturnOrderDetailID, dtReturnOrderDetail)(0)
            Dim iLocationID As Integer = -1
            Dim iUpdateTI As Integer = 0
            ' The intangible flag read here is always replaced further down. The connectable flag
            ' read here survives only when drUndo's bIsConnectable is null.
            bIntangible = drReturnOrderDetail("bIntangible")
            bIsConnectable = drReturnOrderDetail("bIsConnectable")
            If Object.Equals(drReturnOrderDetail("Quantity"), 1) Then
                drReturnOrderDetail.Delete()
            Else
                Dim iQuantity As Integer = IIf(IsDBNull(drReturnOrderDetail("Quantity")), 0, drReturnOrderDetail("Quantity"))
                iQuantity -= 1
                drReturnOrderDetail("Quantity") = iQuantity

                Dim dUnitPrice As Decimal = IIf(IsDBNull(drReturnOrderDetail("SellingPrice")), 0, drReturnOrderDetail("SellingPrice"))
                Dim dDiscountPrice As Decimal = IIf(IsDBNull(drReturnOrderDetail("DiscountAmount")), 0, drReturnOrderDetail("DiscountAmount"))
                Dim dTaxAmount As Decimal = IIf(IsDBNull(drReturnOrderDetail("TotalTax")), 0, drReturnOrderDetail("TotalTax"))

                ' TotalTax is added per unit before multiplying. For example, price 10.00,
                ' discount 1.00, tax 0.90 and a quantity going from 3 to 2 give (10 - 1 + 0.9) * 2
                ' = 19.80. TaxUnitPrice first rounds price and discount to two places away from
                ' zero (10.005 becomes 10.01). Any other tax rule leaves Total unchanged.
                If Me.TaxRuleID = TaxRuleEnum.TaxWholeItem Then
                    drReturnOrderDetail("Total") = ((dUnitPrice - dDiscountPrice) + dTaxAmount) * iQuantity
                ElseIf Me.TaxRuleID = TaxRuleEnum.TaxUnitPrice Then
                    drReturnOrderDetail("Total") = ((System.Math.Round(dUnitPrice, 2, MidpointRounding.AwayFromZero) - System.Math.Round(dDiscountPrice, 2, MidpointRounding.AwayFromZero)) + dTaxAmount) * iQuantity
                End If
                drReturnOrderDetail("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                If iTrackableItemID > 0 Then
                    Dim drTrackableItem() As DataRow = frmConsumerReturnOptions.FindTrackableItem(iTrackableItemID, dtTrackableItem)
                    If drTrackableItem.Length > 0 Then
                        ' The cost of the returned trackable item comes out of the line total, and
                        ' the unit cost is averaged again. For example, a total of 300 minus an
                        ' item cost of 100, over a quantity of 2, gives TotalActualCost 200 and
                        ' ActualCost 100.
                        drReturnOrderDetail("TotalActualCost") -= IIf(IsDBNull(drTrackableItem(0)("ActualCost")), 0, drTrackableItem(0)("ActualCost"))
                    End If
                    drReturnOrderDetail("ActualCost") = IIf(IsDBNull(drReturnOrderDetail("TotalActualCost")), 0, drReturnOrderDetail("TotalActualCost")) / iQuantity
                End If
            End If

            ' The original component is reattached only when it has a numeric ReturnOrderDetailID
            ' and belongs to the existing sale order detail. Its trackable item then replaces
            ' iTrackableItemID for every later step.
            If Not IsDBNull(drUndo("bIsConnectable")) AndAlso drUndo("bIsConnectable") Then
                Dim dr As DataRow = frmConsumerReturnOptions.FindConnectionComponent(iConnectionComponentID, dtOriginalConnectionComponent)(0)
                If IsNumeric(dr("ReturnOrderDetailID")) AndAlso dr("SaleOrderDetailID") = iExistingSaleOrderDetailID Then
                    dr("ReturnOrderDetailID") = DBNull.Value
                    dr("bActive") = True
                    dr("DisconnectedDate") = DBNull.Value

                    If IsNumeric(dr("TrackableItemID")) AndAlso dr("TrackableItemID") > 0 Then
                        iTrackableItemID = dr("TrackableItemID")
                    End If
                End If
            End If

            ' Sold is the status used when no trackable item is involved.
            Dim iNewItemStatusID As Integer = ItemStatus.Sold
            If iTrackableItemID > 0 Then
                'Reactivate sale order item
                Dim drSaleOrderItem() As DataRow = frmConsumerReturnOptions.FindSaleOrderItemTI(iTrackableItemID, dtOriginalSaleOrderItem)
                ' This clears the return link on the original sale order item. The (0) index
                ' throws if the item is missing.
                drSaleOrderItem(0)("ReturnOrderDetailID") = DBNull.Value

                'Get original sale order item location
                Dim drSaleOrderItemLocation As DataRow = Nothing
                drSaleOrderItemLocation = FindSoldTrackableItemLocation(dtOriginalSaleOrder.Rows(0)("SaleOrderID"), iTrackableItemID)

                ' The location falls back from OriginalLocationID to DestinationLocationID, and
                ' the site falls back the same way. When neither value is numeric, the stored
                ' value is left unchanged.
                If Not IsNothing(drSaleOrderItemLocation) Then
                    If IsNumeric(drSaleOrderItemLocation("OriginalLocationID")) Then
                        drSaleOrderItem(0)("LocationID") = drSaleOrderItemLocation("OriginalLocationID")
                    ElseIf IsNumeric(drSaleOrderItemLocation("DestinationLocationID")) Then
                        drSaleOrderItem(0)("LocationID") = drSaleOrderItemLocation("DestinationLocationID")
                    End If

                    'Get original sale order item site
                    If IsNumeric(drSaleOrderItemLocation("OriginalSiteID")) Then
                        drSaleOrderItem(0)("SiteID") = drSaleOrderItemLocation("OriginalSiteID")
                    ElseIf IsNumeric(drSaleOrderItemLocation("DestinationSiteID")) Then
                        drSaleOrderItem(0)("SiteID") = drSaleOrderItemLocation("DestinationSiteID")
                    End If
                End If

                ' Up to two return item rows for the trackable item are deleted. The status passed
                ' to inventory comes from the second row when there is one, otherwise from the
                ' first.
                Dim drReturnItems() As DataRow = frmConsumerReturnOptions.FindSaleOrderItemTI(iTrackableItemID, dtReturnOrderItem)
                iNewItemStatusID = drReturnItems(0)("ItemStatusID")
                drReturnItems(0).Delete()

                If drReturnItems.Length > 1 Then
                    iNewItemStatusID = drReturnItems(1)("ItemStatusID")
                    drReturnItems(1).Delete()
                End If

            End If

            ' This looks up the returned line in dtReturnOrderDetail. Its LocationID becomes the
            ' inventory location, and a null leaves the value at -1.
            Dim drSaleOrderDetail() As DataRow = frmConsumerReturnOptions.FindSaleOrderDetail(iSaleOrderDetailID, dtReturnOrderDetail)
            If Not IsDBNull(drSaleOrderDetail(0)("LocationID")) Then
                iLocationID = drSaleOrderDetail(0)("LocationID")
            End If

            If iTrackableItemID > 0 Then
                iUpdateTI = iTrackableItemID
            End If

            ' A null bIntangible on the undo row is treated as intangible.
            If Not IsDBNull(drUndo("bIntangible")) Then
                bIntangible = drUndo("bIntangible")
            Else
                bIntangible = True
            End If

            If Not IsDBNull(drUndo("bIsConnectable")) Then
                bIsConnectable = drUndo("bIsConnectable")
            End If

            'UPDATE INVENTORY
            Dim dtInventoryLog As DataTable = Nothing
            ' Inventory is adjusted for the returned line's product and for the trackable item,
            ' using 0 when there is none and the status chosen above. dtInventoryLog is passed in
            ' as Nothing.
            frmConsumerReturnOptions.UpdateInventory(iLocationID, -1, drSaleOrderDetail(0)("ProductID"), iUpdateTI, _
                                                    cSession.LogedInSiteID, dtReturnOrder.Rows(0)("SaleOrderID"), _
                                                    iNewItemStatusID, LogTransactionSource.Connect, bIntangible, bIsConnectable, _
                                                    dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtInventoryLog, 0, False)

            ' For retail returns, the exchange item row is matched by product and exchange detail
            ' ID. Its new trackable item is taken from dtTrackableItemNew, or else fetched through
            ' the web service, then merged into dsTrackableItemUpdate with ItemStatusID 1. Its
            ' cost is kept for the returned line. The lookup runs only when dtTrackableItemNew has
            ' rows.
            If Me.bRetailReturn Then

                Dim dr() As DataRow = dtReturnOrderItem.Select("ProductID=" & iExchangeProductID & " and SaleOrderDetailID =" & iExchangeReturnOrderDetailID)
                If dr.Length > 0 Then
                    If dtTrackableItemNew IsNot Nothing AndAlso dtTrackableItemNew.Rows.Count > 0 Then
                        iNewTI = IIf(IsDBNull(dr(0)("TrackableItemID")), 0, dr(0)("TrackableItemID"))
                        Dim drTI As DataRow() = dtTrackableItemNew.Select("TrackableItemID=" & iNewTI)
                        If drTI.Length = 0 Then
                            Dim ds As DataSet = Common.oWS.TrackableItemListForID(iNewTI, cSession.DealerCode)
                            If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                                drTI = ds.Tables(0).Select()
                            End If
                        End If

                        If drTI.Length > 0 Then
                            dsTrackableItemUpdate.Merge(drTI)
                            Dim drTIupdate As DataRow() = dsTrackableItemUpdate.Tables(0).Select("TrackableItemID=" & iNewTI)
                            If drTIupdate.Length > 0 Then
                                drTIupdate(0)("ItemStatusID") = 1
                            End If

                            If iNewTI > 0 Then

                                dNewCost = IIf(IsDBNull(drTI(0)("ActualCost")), 0, drTI(0)("ActualCost"))
                            End If
                        End If
                    End If
                End If
                ' The exchange item row is deleted whether or not a trackable item was found for
                ' it.
                If dr.Length > 0 Then dr(0).Delete()
            End If

            ' The returned line carries a negative quantity. At exactly -1 (a boxed Integer) the
            ' line is deleted; otherwise the quantity moves up by one, so -3 becomes -2 and the
            ' total becomes (10 - 1 + 0.9) * -2 = -19.80.
            If Object.Equals(drSaleOrderDetail(0)("Quantity"), -1) Then
                drSaleOrderDetail(0).Delete()
            Else
                Dim iQuantity As Integer = IIf(IsDBNull(drSaleOrderDetail(0)("Quantity")), 0, drSaleOrderDetail(0)("Quantity"))
                iQuantity += 1
                drSaleOrderDetail(0)("Quantity") = iQuantity
                ' Only when a new trackable item was found is its cost subtracted from
                ' TotalActualCost, with ActualCost averaged over the new, negative quantity.
                If iNewTI > 0 Then
                    drSaleOrderDetail(0)("TotalActualCost") -= dNewCost
                    drSaleOrderDetail(0)("ActualCost") = IIf(IsDBNull(drSaleOrderDetail(0)("TotalActualCost")), 0, drSaleOrderDetail(0)("TotalActualCost")) / iQuantity
                End If

                Dim dUnitPrice As Decimal = IIf(IsDBNull(drSaleOrderDetail(0)("SellingPrice")), 0, drSaleOrderDetail(0)("SellingPrice"))
                Dim dDiscountPrice As Decimal = IIf(IsDBNull(drSaleOrderDetail(0)("DiscountAmount")), 0, drSaleOrderDetail(0)("DiscountAmount"))
                Dim dTaxAmount As Decimal = IIf(IsDBNull(drSaleOrderDetail(0)("TotalTax")), 0, drSaleOrderDetail(0)("TotalTax"))

                If Me.TaxRuleID = TaxRuleEnum.TaxWholeItem Then
                    drSaleOrderDetail(0)("Total") = ((dUnitPrice - dDiscountPrice) + dTaxAmount) * iQuantity
                ElseIf Me.TaxRuleID = TaxRuleEnum.TaxUnitPrice Then
                    drSaleOrderDetail(0)("Total") = ((System.Math.Round(dUnitPrice, 2, MidpointRounding.AwayFromZero) - System.Math.Round(dDiscountPrice, 2, MidpointRounding.AwayFromZero)) + dTaxAmount) * iQuantity
                End If

                drSaleOrderDetail(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End If

            ' The original invoice item is unlinked from the return. AcceptChanges then marks
            ' every pending change in dtOriginalInvoice as unchanged, so a data adapter would not
            ' write those changes.
            Dim drInvoiceItem() As DataRow = frmConsumerReturnOptions.FindOriginalInvoiceItemL(drUndo("LineID"), dtOriginalInvoice)
            drInvoiceItem(0)("ReturnOrderDetailID") = DBNull.Value
            dtOriginalInvoice.AcceptChanges()

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns True when CanBeUndone(drUndo, True, bNoInteraction) passes. Otherwise it returns
    ''' False, and it shows the message only when interaction is allowed. An exception shows its
    ''' message and yields the default False.
    ''' </summary>
    Private Function CanExchangeAlreadyReturned(ByRef drUndo As DataRow, ByVal bNoInteraction As Boolean) As Boolean
        Try
            Dim oMsg As Object = "Item already exchanged."

            If CanBeUndone(drUndo, True, bNoInteraction) Then
                Return True
            Else
                If Not bNoInteraction Then
                    MsgBox(oMsg, MsgBoxStyle.Information, "calritro connect")
                End If
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Add mode always counts as changed, while Start and View never do. Other modes count as
    ''' changed when either dataset has pending changes. On error this returns True, so callers
    ''' treat the form as changed.
    ''' </summary>
    Private Function HasChanged() As Boolean
        Try
            If meMode = enumMode.Add Then
                Return True
            End If
            If meMode = enumMode.Start Or meMode = enumMode.View Then
                Return False
            End If
            ' Reading Rows(0) throws when dtReturnOrder is empty, which leads to the catch and a
            ' True result.
            Dim drReturnOrder As DataRow = dtReturnOrder.Rows(0)

            If dsReturnOrder.HasChanges = True Then
                Return True
            End If

            If dsOriginalSaleOrder.HasChanges = True Then
                Return True
            End If

            Return False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when UpdateReturnData(False) returns True. AssignReturnData catches its
    ''' own errors, so the update still runs after a failed assignment.
    ''' </summary>
    Private Function Save() As Boolean
        Try
            AssignReturnData()

            If UpdateReturnData(False) = True Then
                Return True
            End If
        Catch ex As Exception
            ' An error message containing "concurrency", in any case, reloads the form through its
            ' Load handler before the resource message is shown.
            If ex.Message.ToLower.Contains("concurrency") Then
                frmConsumerReturn_Load(Nothing, Nothing)
                MsgBox(GetResourceString("ConcurrencyErr_Msg"), MsgBoxStyle.Information, "calritro connect")
            Else
                MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End If

        End Try
    End Function

    ''' <summary>
    ''' Fills the first return order row from the first original sale order row, together with
    ''' totals and fixed default flags.
    ''' </summary>
    Private Sub AssignReturnData()
        Try
            Dim drReturnOrder As DataRow = dtReturnOrder.Rows(0)
            Dim drOriginalOrder As DataRow = dtOriginalSaleOrder.Rows(0)

            ' CalculateTotal runs before dTotalTax and dTotal are copied into the header.
            CalculateTotal()

            drReturnOrder("TotalDiscount") = 0
            drReturnOrder("TotalTax") = dTotalTax
            drReturnOrder("TotalAmount") = dTotal

            drReturnOrder("ChannelID") = drOriginalOrder("ChannelID")
            drReturnOrder("CustomerID") = drOriginalOrder("CustomerID")
            drReturnOrder("InvoiceAddressID") = drOriginalOrder("InvoiceAddressID")
            drReturnOrder("DeliveryAddressID") = drOriginalOrder("DeliveryAddressID")
            drReturnOrder("InvoiceAddress") = drOriginalOrder("InvoiceAddress")
            drReturnOrder("DeliveryAddress") = drOriginalOrder("DeliveryAddress")
            drReturnOrder("POReceivedID") = mCommon.SaleOrderCommonStatus.NotApplicable
            drReturnOrder("bLayaway") = 0
            drReturnOrder("CustomerSaleOrderRef") = ""
            drReturnOrder("DeliveryMethodID") = drOriginalOrder("DeliveryMethodID")
            drReturnOrder("IsTandCRead") = False
            drReturnOrder("IsBackOrdered") = True
            drReturnOrder("IsPartialDeliveryAccepted") = False
            drReturnOrder("IsCancelRemainder") = False
            drReturnOrder("IsApproved") = False
            drReturnOrder("ContactPerson") = drOriginalOrder("ContactPerson")
            ' OriginalInvoiceID is set only when an original invoice row exists; otherwise the
            ' column keeps its current value.
            If dtOriginalInvoice.Rows.Count > 0 Then
                drReturnOrder("OriginalInvoiceID") = dtOriginalInvoice.Rows(0)("InvoiceID")
            End If

            drReturnOrder("IsRequirmentCompleted") = bRequirementComplete
            ' Update stamps go only on rows already loaded; a newly added row keeps whatever
            ' creation values it has.
            If drReturnOrder.RowState <> DataRowState.Added Then
                drReturnOrder("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                drReturnOrder("UpdatedDate") = Date.Now
            End If
            drReturnOrder("bSwapTrackableItem") = chkSwap.Checked

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
