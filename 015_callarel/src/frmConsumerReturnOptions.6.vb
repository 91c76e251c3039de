' Records one returned item of a consumer return as changes to the form's in-memory tables, after
' checking the input. It resolves the returned item's sale order detail and original invoice rows,
' then either merges the quantity into a return detail row that already exists for the same sold
' line and location or builds a new one. Connectable components and tracked items are linked back
' to that return row. A new return item row is added for a tracked item, and inventory is then
' updated for the chosen destination status. Text comparisons in this file ignore case.
Option Compare Text

Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Calritro.PDFGenarator
Imports Calritro.Reports
Imports Calritro.View.Common
Imports Calritro.View.Presenter.Sale.ProductSale
Imports Calritro.View.UserControls
Imports Calritro.View.Utility.MailParameter

Partial Public Class frmConsumerReturnOptions
    Inherits callarel.frmBase

#Region "Private Constants"

#End Region

#Region "Private Procedures"

#End Region

#Region "Public Procedures"

    ''' <summary>
    ''' Returns True when the return line has been written into dtReturnOrderDetail and inventory
    ''' has been updated. Returns False when validation fails, when a compulsory RA number is blank,
    ''' or when any exception is caught. Callers are expected to have set iSaleOrderDetailID,
    ''' iLineID and the original tables before the call.
    ''' </summary>
    Public Function ReturnItemNew() As Boolean
        Dim drReturnOrderDetail As DataRow
        Dim iLocationID As Integer
        Dim iInventoryLocationID As Integer
        Dim iDefaultDestination As Integer
        Dim iNewInventoryStatusID As Integer
        Dim bIntangible As Boolean
        Dim bIsConnectable As Boolean
        Dim iTrackableItemID As Integer
        Dim drReturnOrderTI As DataRow
        Dim drSaleOrderDetail() As DataRow
        Dim drOriginalInvoice() As DataRow
        Dim drConnectionComponent() As DataRow
        Dim drConnection() As DataRow
        Dim drConnectionDefinition As DataRow
        Dim bFound As Boolean
        Dim dUnitPrice As Decimal
        Dim dDiscount As Decimal
        Dim dTax As Decimal
        Dim dQty As Integer
        Dim drTI() As DataRow
        Dim dActualCostTI As Decimal
        Dim drTIActualCost() As DataRow
        Try
            iLocationID = 0

            ' Nothing is touched before ValidateInput passes, so a rejected entry leaves every
            ' table as it was.
            If ValidateInput() = False Then
                Return False
            End If
            ' Both lookups are indexed at 0 below, so each is expected to match at least one row.
            ' An empty result raises an exception, which ends in the Catch and a False result.
            drSaleOrderDetail = FindSaleOrderDetail(iSaleOrderDetailID, dtOriginalSaleOrderDetail)

            drOriginalInvoice = FindOriginalInvoiceItemL(iLineID, dtOriginalInvoice)

            ' Intangible items carry no location, and iLocationID 0 later selects the "LocationID
            ' IS NULL" search. Tangible items take the location picked in cmbLocation.
            If IsDBNull(drSaleOrderDetail(0)("bIntangible")) = False AndAlso CBool(drSaleOrderDetail(0)("bIntangible")) = True Then
                iLocationID = 0
            Else
                iLocationID = cmbLocation.SelectedValue
            End If


            ' The RA number is only demanded for a tangible connectable item whose connection
            ' definition sets bRANoCompulsory. The chain runs component by sale detail, then
            ' connection, then definition.
            If CBool(drOriginalInvoice(0)("bIsConnectable")) = True AndAlso (IsDBNull(drSaleOrderDetail(0)("bIntangible")) OrElse Not CBool(drSaleOrderDetail(0)("bIntangible"))) Then
                drConnectionComponent = FindConnectionComponentSD(iSaleOrderDetailID, dtOriginalConnectionComponent)
                drConnection = FindConnection(drConnectionComponent(0)("ConnectionID"), dtOriginalConnection)
                drConnectionDefinition = dtConnectionDefinition.Rows.Find(drConnection(0)("ConnectionDefinitionID"))
                If Not IsDBNull(drConnectionDefinition("bRANoCompulsory")) AndAlso CBool(drConnectionDefinition("bRANoCompulsory")) = True Then
                    ' On failure the method returns before any row is changed, with focus left in
                    ' the RA box for the user.
                    If Len(txtRANumber.Text.Trim) = 0 Then
                        txtRANumber.Focus()
                        mCommon.MsgBox("Please enter RA Number.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                End If
            End If
            ' Matching uses the SaleOrderDetailID stored on the invoice's connection component,
            ' not iSaleOrderDetailID. drConnectionComponent is reassigned here, and later steps
            ' use this row when they link the component to the return.
            If CBool(drOriginalInvoice(0)("bIsConnectable")) = True Then
                drConnectionComponent = FindConnectionComponent(drOriginalInvoice(0)("ConnectionComponentID"), dtOriginalConnectionComponent)
                bFound = False
                If iLocationID > 0 Then
                    ' Returning the same sold line to the same location again finds the earlier
                    ' return row, so repeated returns merge into one row instead of adding
                    ' duplicates. With a location of 0 the filter matches rows whose LocationID is
                    ' null.
                    Dim drRodCncrtginTms = Me.dtReturnOrderDetail.Select("ExistingSaleOrderDetailID=" & drConnectionComponent(0)("SaleOrderDetailID").ToString() & " AND LocationID=" & iLocationID.ToString())
                    drReturnOrderDetail = drRodCncrtginTms.FirstOrDefault
                    bFound = drReturnOrderDetail IsNot Nothing
                Else
                    Dim drRodCncrtginTms = Me.dtReturnOrderDetail.Select("ExistingSaleOrderDetailID=" & drConnectionComponent(0)("SaleOrderDetailID").ToString() & " AND LocationID IS NULL")
                    drReturnOrderDetail = drRodCncrtginTms.FirstOrDefault
                    bFound = drReturnOrderDetail IsNot Nothing
                End If
            Else
                bFound = False
                If iLocationID > 0 Then
                    Dim drRodCncrtginTms = Me.dtReturnOrderDetail.Select("ExistingSaleOrderDetailID=" & iSaleOrderDetailID.ToString & " AND LocationID=" & iLocationID.ToString)
                    drReturnOrderDetail = drRodCncrtginTms.FirstOrDefault
                    bFound = drReturnOrderDetail IsNot Nothing
                Else
                    Dim drRodCncrtginTms = Me.dtReturnOrderDetail.Select("ExistingSaleOrderDetailID=" & iSaleOrderDetailID.ToString & " AND LocationID IS NULL")
                    drReturnOrderDetail = drRodCncrtginTms.FirstOrDefault
                    bFound = drReturnOrderDetail IsNot Nothing
                End If
            End If
            ' Merge path: the existing row keeps its copied prices and tax and only gains
            ' quantity, total and cost updates.
            If bFound = True Then

                dQty = IIf(IsDBNull(drReturnOrderDetail("Quantity")), 0, drReturnOrderDetail("Quantity"))
                ' Return quantities are stored as negatives. For example, an existing -2 with 3
                ' more returned gives -5.
                dQty = dQty + CInt(txtQuantityReturned.Text) * -1
                drReturnOrderDetail("Quantity") = dQty

                dUnitPrice = IIf(IsDBNull(drReturnOrderDetail("SellingPrice")), 0, drReturnOrderDetail("SellingPrice"))
                dDiscount = IIf(IsDBNull(drReturnOrderDetail("DiscountAmount")), 0, drReturnOrderDetail("DiscountAmount"))
                dTax = IIf(IsDBNull(drReturnOrderDetail("TotalTax")), 0, drReturnOrderDetail("TotalTax"))
                ' The Direct channel rounds price, discount and fee to 2 places with AwayFromZero
                ' before multiplying by the negative quantity. When TaxRuleID is neither Line nor
                ' Order, Total keeps its previous value. This path applies no VAT adjustment.
                If iChannelID = gChannel.Direct Then
                    If TaxRuleID = tblLookup.TaxRule.Line Then
                        ' Line rule rounds the net figure once. For example, 10.005 - 1 - 0.5 =
                        ' 8.505 rounds to 8.51, plus tax 1.20 gives 9.71, and times -2 gives
                        ' -19.42.
                        drReturnOrderDetail("Total") = (Math.Round(dUnitPrice - dDiscount - txtRestockingFee.Amount, 2, MidpointRounding.AwayFromZero) + dTax) * dQty
                    ElseIf TaxRuleID = tblLookup.TaxRule.Order Then
                        ' Order rule rounds price, discount and fee separately before combining
                        ' them, so the result can differ from the Line rule by a cent.
                        drReturnOrderDetail("Total") = (Math.Round(dUnitPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(dDiscount, 2, MidpointRounding.AwayFromZero) - Math.Round(txtRestockingFee.Amount, 2, MidpointRounding.AwayFromZero) + dTax) * dQty
                    End If
                Else
                    If TaxRuleID = tblLookup.TaxRule.Line Then
                        ' Outside the Direct channel the Line rule applies no rounding at all.
                        drReturnOrderDetail("Total") = (dUnitPrice - dDiscount - txtRestockingFee.Amount + dTax) * dQty
                    ElseIf TaxRuleID = tblLookup.TaxRule.Order Then
                        drReturnOrderDetail("Total") = (Math.Round(dUnitPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(dDiscount, 2, MidpointRounding.AwayFromZero) - Math.Round(txtRestockingFee.Amount, 2, MidpointRounding.AwayFromZero) + dTax) * dQty
                    End If
                End If

                drReturnOrderDetail("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                AssignRODCommon(drReturnOrderDetail)
                ' Links the sold component to this return row, marks it inactive unless it is
                ' product type 2, and dates the disconnection with the return order's sale date.
                If CBool(drOriginalInvoice(0)("bIsConnectable")) = True Then
                    drConnectionComponent(0)("ReturnOrderDetailID") = drReturnOrderDetail("SaleOrderDetailID")
                    If IIf(IsDBNull(drOriginalInvoice(0)("ProductTypeID")), 0, drOriginalInvoice(0)("ProductTypeID")) <> 2 Then
                        drConnectionComponent(0)("bActive") = False
                    End If
                    drConnectionComponent(0)("DisconnectedDate") = dtReturnOrder.Rows(0)("SaleDate")
                End If
                ' Cost of the tracked units is accumulated rather than replaced, so the average
                ' reflects every unit merged into this row.
                If CBool(drReturnOrderDetail("IsTrackable")) = True Then
                    dActualCostTI = 0
                    drTI = FindTrackableItem(drOriginalInvoice(0)("TrackableItemID"), dtTrackableItem)
                    If drTI.Length > 0 Then
                        For Each dr As DataRow In drTI
                            ' Each tracked item's ActualCost is rounded to 2 places before
                            ' summing, and null costs count as 0.
                            dActualCostTI += Math.Round(IIf(IsDBNull(dr("ActualCost")), 0, dr("ActualCost")), 2, MidpointRounding.AwayFromZero)
                        Next
                    End If
                    drReturnOrderDetail("TotalActualCost") = dActualCostTI + IIf(IsDBNull(drReturnOrderDetail("TotalActualCost")) = True, 0, drReturnOrderDetail("TotalActualCost"))
                    ' The average is the total cost divided by the absolute quantity. For example,
                    ' an existing total of 50 plus 40 gives 90, and at quantity -2 the ActualCost
                    ' is 45.
                    drReturnOrderDetail("ActualCost") = IIf(IsDBNull(drReturnOrderDetail("TotalActualCost")) = True, 0, drReturnOrderDetail("TotalActualCost")) / Math.Abs(dQty)
                End If
            Else
                ' New-row path: fields are copied from the original invoice line, and cash-back
                ' discounts and TaxRate fall back to 0 when no sale order detail row matched.
                drReturnOrderDetail = Me.dtReturnOrderDetail.NewRow
                drReturnOrderDetail("SaleOrderID") = dtReturnOrder.Rows(0)("SaleOrderID")
                drReturnOrderDetail("ProductID") = drOriginalInvoice(0)("ProductID")
                drReturnOrderDetail("ProductCode") = drOriginalInvoice(0)("ProductCode")
                drReturnOrderDetail("ProductName") = drOriginalInvoice(0)("ProductName")
                dQty = CInt(txtQuantityReturned.Text) * -1
                drReturnOrderDetail("Quantity") = dQty
                drReturnOrderDetail("StaffCommission") = drOriginalInvoice(0)("StaffCommission")
                drReturnOrderDetail("ProductTypeID") = drOriginalInvoice(0)("ProductTypeID")
                drReturnOrderDetail("SellingPrice") = drOriginalInvoice(0)("SellingPrice")
                drReturnOrderDetail("CostPrice") = drOriginalInvoice(0)("AverageCost")
                drReturnOrderDetail("DiscountAmount") = drOriginalInvoice(0)("DiscountAmount")
                drReturnOrderDetail("UnitCashBackRedemptionDiscount") = IIf(drSaleOrderDetail.Length > 0, drSaleOrderDetail(0)("UnitCashBackRedemptionDiscount"), 0)
                drReturnOrderDetail("TotalCashBackRedemptionDiscount") = IIf(drSaleOrderDetail.Length > 0, drSaleOrderDetail(0)("TotalCashBackRedemptionDiscount"), 0)
                drReturnOrderDetail("TotalTax") = drOriginalInvoice(0)("TotalTax")
                ' ExistingSaleOrderDetailID is what the lookups above match on, so it ties later
                ' returns of this line back to this row.
                drReturnOrderDetail("ExistingSaleOrderDetailID") = iSaleOrderDetailID
                drReturnOrderDetail("ExistingSaleOrderRef") = dtOriginalSaleOrder.Rows(0)("SaleOrderID")
                drReturnOrderDetail("bIsConnectable") = drOriginalInvoice(0)("bIsConnectable")
                ' An item counts as trackable whenever the invoice's TrackableItemID is numeric,
                ' and that same test drives the tracked-item steps further down.
                drReturnOrderDetail("IsTrackable") = IIf(IsNumeric(drOriginalInvoice(0)("TrackableItemID")) = True, True, False)
                drReturnOrderDetail("bIsIntangible") = drOriginalInvoice(0)("bIntangible")
                drReturnOrderDetail("bIntangible") = drOriginalInvoice(0)("bIntangible")
                drReturnOrderDetail("BackOrderQty") = 0
                drReturnOrderDetail("AllocatedQty") = 0
                drReturnOrderDetail("CreatedEmployeeID") = cSession.LogedInEmployeeID
                ' dTax is read before TotalTax is reduced by VAT, so the totals below start from
                ' the original tax.
                dUnitPrice = IIf(IsDBNull(drReturnOrderDetail("SellingPrice")), 0, drReturnOrderDetail("SellingPrice"))
                dDiscount = IIf(IsDBNull(drReturnOrderDetail("DiscountAmount")), 0, drReturnOrderDetail("DiscountAmount"))
                dTax = IIf(IsDBNull(drReturnOrderDetail("TotalTax")), 0, drReturnOrderDetail("TotalTax"))
                ' When VAT is not excluded, the VAT amount is taken off the stored tax and also
                ' off each Total formula below.
                If bExcludeVat = True Then
                    drReturnOrderDetail("TotalTax") = dTax
                Else
                    drReturnOrderDetail("TotalTax") = dTax - txtVAT.Amount
                End If
                If bExcludeVat = True Then
                    If iChannelID = gChannel.Direct Then
                        If TaxRuleID = tblLookup.TaxRule.Line Then
                            drReturnOrderDetail("Total") = (Math.Round(dUnitPrice - dDiscount - txtRestockingFee.Amount, 2, MidpointRounding.AwayFromZero) + dTax) * dQty
                        ElseIf TaxRuleID = tblLookup.TaxRule.Order Then
                            drReturnOrderDetail("Total") = (Math.Round(dUnitPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(dDiscount, 2, MidpointRounding.AwayFromZero) - Math.Round(txtRestockingFee.Amount, 2, MidpointRounding.AwayFromZero) + dTax) * dQty
                        End If
                    Else
                        If TaxRuleID = tblLookup.TaxRule.Line Then
                            drReturnOrderDetail("Total") = (dUnitPrice - dDiscount - txtRestockingFee.Amount + dTax) * dQty
                        ElseIf TaxRuleID = tblLookup.TaxRule.Order Then
                            drReturnOrderDetail("Total") = (Math.Round(dUnitPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(dDiscount, 2, MidpointRounding.AwayFromZero) - Math.Round(txtRestockingFee.Amount, 2, MidpointRounding.AwayFromZero) + dTax) * dQty
                        End If
                    End If
                Else
                    If iChannelID = gChannel.Direct Then
                        If TaxRuleID = tblLookup.TaxRule.Line Then
                            ' Same rounding as the merge path, with txtVAT.Amount subtracted
                            ' inside the bracket so it is also multiplied by the negative
                            ' quantity.
                            drReturnOrderDetail("Total") = (Math.Round(dUnitPrice - dDiscount - txtRestockingFee.Amount, 2, MidpointRounding.AwayFromZero) + dTax - txtVAT.Amount) * dQty
                        ElseIf TaxRuleID = tblLookup.TaxRule.Order Then
                            drReturnOrderDetail("Total") = (Math.Round(dUnitPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(dDiscount, 2, MidpointRounding.AwayFromZero) - Math.Round(txtRestockingFee.Amount, 2, MidpointRounding.AwayFromZero) + dTax - txtVAT.Amount) * dQty
                        End If
                    Else
                        If TaxRuleID = tblLookup.TaxRule.Line Then
                            drReturnOrderDetail("Total") = (dUnitPrice - dDiscount - txtRestockingFee.Amount + dTax - txtVAT.Amount) * dQty
                        ElseIf TaxRuleID = tblLookup.TaxRule.Order Then
                            drReturnOrderDetail("Total") = (Math.Round(dUnitPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(dDiscount, 2, MidpointRounding.AwayFromZero) - Math.Round(txtRestockingFee.Amount, 2, MidpointRounding.AwayFromZero) + dTax - txtVAT.Amount) * dQty
                        End If
                    End If
                End If
                drReturnOrderDetail("TaxRate") = IIf(drSaleOrderDetail.Length > 0 AndAlso IsNumeric(drSaleOrderDetail(0)("TaxRate")), drSaleOrderDetail(0)("TaxRate"), 0)
                drReturnOrderDetail("bHasPaymentTerm") = drOriginalInvoice(0)("bHasPaymentTerm")
                drReturnOrderDetail("DealerPrice") = drOriginalInvoice(0)("DealerPrice")
                AssignRODCommon(drReturnOrderDetail)
                ' A tracked item's cost comes from its first trackable-item row, rounded to 2
                ' places. Other items use the invoice's AverageCost, with null counted as 0.
                If IsNumeric(drOriginalInvoice(0)("TrackableItemID")) = True Then
                    drTI = FindTrackableItem(drOriginalInvoice(0)("TrackableItemID"), dtTrackableItem)
                    If drTI.Length > 0 Then
                        drReturnOrderDetail("ActualCost") = Math.Round(IIf(IsDBNull(drTI(0)("ActualCost")), 0, drTI(0)("ActualCost")), 2, MidpointRounding.AwayFromZero)
                        drReturnOrderDetail("TotalActualCost") = Math.Round(IIf(IsDBNull(drTI(0)("ActualCost")), 0, drTI(0)("ActualCost")), 2, MidpointRounding.AwayFromZero)
                    End If
                Else
                    drReturnOrderDetail("ActualCost") = IIf(IsDBNull(drOriginalInvoice(0)("AverageCost")), 0, drOriginalInvoice(0)("AverageCost"))
                End If
                ' The row is only added to the table after every field is set, so AssignRODCommon
                ' sees a fully filled row.
                Me.dtReturnOrderDetail.Rows.Add(drReturnOrderDetail)
                ' This is the same component linking as in the merge path. Here the
                ' SaleOrderDetailID is read from the row just added.
                If CBool(drOriginalInvoice(0)("bIsConnectable")) = True Then
                    drConnectionComponent(0)("ReturnOrderDetailID") = drReturnOrderDetail("SaleOrderDetailID")
                    If IIf(IsDBNull(drOriginalInvoice(0)("ProductTypeID")), 0, drOriginalInvoice(0)("ProductTypeID")) <> 2 Then
                        drConnectionComponent(0)("bActive") = False
                    End If
                    drConnectionComponent(0)("DisconnectedDate") = dtReturnOrder.Rows(0)("SaleDate")
                End If
            End If
            ' For a tracked item, the original sale order item is pointed at the return row. A new
            ' return item row is then built from its cost, price, discount, tax and note.
            If IsNumeric(drOriginalInvoice(0)("TrackableItemID")) = True Then
                ' Index 0 is used unchecked, so a tracked item with no matching original sale
                ' order item raises an exception and ends in the Catch.
                drTIActualCost = FindSaleOrderItemTI(drOriginalInvoice(0)("TrackableItemID"), dtOriginalSaleOrderItem)
                If bFound = True Then
                    drTIActualCost(0)("ReturnOrderDetailID") = drReturnOrderDetail("SaleOrderDetailID")
                Else
                    drTIActualCost(0)("ReturnOrderDetailID") = drReturnOrderDetail("SaleOrderDetailID")
                End If
                drReturnOrderTI = Me.dtReturnOrderItem.NewRow
                If bFound = True Then
                    drReturnOrderTI("SaleOrderDetailID") = drReturnOrderDetail("SaleOrderDetailID")
                Else
                    drReturnOrderTI("SaleOrderDetailID") = drReturnOrderDetail("SaleOrderDetailID")
                End If
                drReturnOrderTI("TrackableItemID") = drTIActualCost(0)("TrackableItemID")
                drReturnOrderTI("RepairItemID") = drTIActualCost(0)("RepairItemID")
                drReturnOrderTI("CostPrice") = drTIActualCost(0)("CostPrice")
                drReturnOrderTI("SellingPrice") = drTIActualCost(0)("SellingPrice")
                drReturnOrderTI("Discount") = drTIActualCost(0)("Discount")
                drReturnOrderTI("Tax") = drTIActualCost(0)("Tax")
                drReturnOrderTI("Note") = drTIActualCost(0)("Note")
                drReturnOrderTI("CreatedDate") = DateTime.Now
                drReturnOrderTI("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drReturnOrderTI("SiteID") = cSession.LogedInSiteID
                ' The item row gets the location chosen at the start, which is 0 for an intangible
                ' item.
                drReturnOrderTI("LocationID") = iLocationID
                AssignSOICommon(drReturnOrderTI)
                drReturnOrderTI("ActualCost") = IIf(IsDBNull(drTIActualCost(0)("ActualCost")), 0, drTIActualCost(0)("ActualCost"))
                Me.dtReturnOrderItem.Rows.Add(drReturnOrderTI)
            End If
            ' The inventory location is read back from the return row after AssignRODCommon has
            ' run on it. It stays 0 when that column is null.
            If bFound = True Then
                If IsDBNull(drReturnOrderDetail("LocationID")) = False Then
                    iInventoryLocationID = drReturnOrderDetail("LocationID")
                End If
            Else
                If IsDBNull(drReturnOrderDetail("LocationID")) = False Then
                    iInventoryLocationID = drReturnOrderDetail("LocationID")
                End If
            End If
            If IsNumeric(drOriginalInvoice(0)("TrackableItemID")) = True Then
                iTrackableItemID = drOriginalInvoice(0)("TrackableItemID")
            End If
            ' A multiple return uses the status preset in iMultipleReturnItemStatusID. Otherwise
            ' destination index 0 means Quarantine and 1 means Instock, and any other index leaves
            ' the status at 0.
            If bMultipleReturn = True Then
                iNewInventoryStatusID = iMultipleReturnItemStatusID
            Else
                Select Case cmbReturnDestination.SelectedIndex
                    Case 0
                        iNewInventoryStatusID = tblLookup.tblILItemStatus.Quarantine  '* Quarantine
                    Case 1
                        iNewInventoryStatusID = tblLookup.tblILItemStatus.Instock  '* Instock
                End Select
            End If
            ' A null bIntangible is treated as intangible, while a null bIsConnectable leaves the
            ' flag False.
            If IsDBNull(drOriginalInvoice(0)("bIntangible")) = False Then
                bIntangible = drOriginalInvoice(0)("bIntangible")
            Else
                bIntangible = True
            End If
            If IsDBNull(drOriginalInvoice(0)("bIsConnectable")) = False Then
                bIsConnectable = drOriginalInvoice(0)("bIsConnectable")
            End If
            ' Only after despatch are the container table and selected container passed. Otherwise
            ' they are Nothing and 0. The quantity is passed as the entered text, which is
            ' positive, unlike the negative row quantity.
            If bPostDespatch = True Then
                UpdateInventory(iInventoryLocationID, txtQuantityReturned.Text, drOriginalInvoice(0)("ProductID"), iTrackableItemID, cSession.LogedInSiteID, dtReturnOrder.Rows(0)("SaleOrderID"), tblLookup.TransactionType.SalesOrderDeliveryReceipt, iNewInventoryStatusID, bIntangible, bIsConnectable, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtInventoryContainer, iSelectedContainerID, True)
            Else
                UpdateInventory(iInventoryLocationID, txtQuantityReturned.Text, drOriginalInvoice(0)("ProductID"), iTrackableItemID, cSession.LogedInSiteID, dtReturnOrder.Rows(0)("SaleOrderID"), tblLookup.TransactionType.SalesOrderDeliveryReceipt, iNewInventoryStatusID, bIntangible, bIsConnectable, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, Nothing, 0, False)
            End If

            ' Every change above is made in memory on the form's DataTables, and nothing in this
            ' method persists them.
            Return True
        Catch ex As Exception
            ' The error is shown and the function falls through to its default False result. Rows
            ' already changed before the failure are not reverted.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region

End Class
