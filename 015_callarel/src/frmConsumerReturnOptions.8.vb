' Records an exchange during a consumer return, in which the returned line is swapped for a
' product chosen from stock, by editing the form's DataTables. ExchangeItemExisting validates the
' form and resolves the original sale detail, invoice item and optional connection. It marks the
' matching return detail, original trackable item and connection component as returned, then moves
' the returned quantity from its previous inventory location to the chosen destination. The
' exchange product is then merged into a return detail row already holding it, or added as a new
' row with price, tax and total; connectable lines also get a replacement connection component,
' and trackable exchange items get a return order item. CalculateExchangePriceCommissionCashBack
' runs last, and the function returns True only on full success. Option Compare Text makes the
' file's string comparisons case-insensitive.
Option Compare Text

Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Math
Imports Calritro.View.Common
Imports Calritro.View.Repair
Imports Calritro.View.StaffCommission
Imports Calritro.View.Utility

Partial Public Class frmConsumerReturnOptions
    Inherits frmBase

#Region "Assign Session Variables"

    ''' <summary>
    ''' Exchanges the returned item with an existing product: adds/updates the return sale order detail,
    ''' return connection component and return sale order item/s, and updates the inventory entries.
    ''' </summary>
    ''' <FunctionName> ExchangeItemExisting() </FunctionName>
    Private Function ExchangeItemExisting() As Boolean
        Dim drReturnOrderDetail As DataRow
        Dim drReturnConnectionComponent As DataRow
        Dim drReturnOrderItem As DataRow
        Dim drProductPrice As DataRow
        Dim drOriginalSaleOrderDetailExisting As DataRow
        Dim drOriginalConnectionComponent() As DataRow
        Dim drOriginalConnectionComponentExisting() As DataRow
        Dim drOriginalConnection() As DataRow
        Dim drOriginalConnectionDefinition As DataRow
        Dim drOriginalSaleOrderDetail() As DataRow
        Dim drOriginalInvoiceItem() As DataRow
        Dim drProduct() As DataRow
        Dim drTrackableItem() As DataRow
        Dim drOriginalSaleOrderItem() As DataRow
        Dim drReturnOrderItems() As DataRow
        Dim drSelectedReturnOrderDetails() As DataRow
        Dim drReturnOrderDetails() As DataRow
        ' Two result rows drive the rest of the method: drReturnOrderDetailExisting is set only
        ' when the exchange product merges into a return detail row already present, and
        ' drReturnOrderDetail only when a new row is added. Later steps test IsNothing on each to
        ' pick whichever one exists.
        Dim drReturnOrderDetailExisting As DataRow
        Dim dSOTotal As Decimal
        Dim dDISCOUNT As Decimal
        Dim dAlreadyReturnedTotalTax As Decimal
        Dim iLocationID As Integer
        Dim iTrackableItemID As Integer
        Dim iStatusID As Integer
        Dim bIntangible As Boolean
        Dim bIsConnectable As Boolean
        Dim iConnectionID As Integer
        Dim existingitems As Integer
        Dim ExistingSaleOrderDetailID As Integer

        Try
            ' Starts at -9999 so the price lookup below can tell an unset price; nothing assigns
            ' it before that check, so a new detail row always reads its price from the product
            ' price row.
            Dim exchangingTotPrice As Decimal = -9999
            ' Read before validation, so drAlreadyReturned must already hold the current return
            ' line; this ID selects both the original sale detail and its connection component.
            ExistingSaleOrderDetailID = drAlreadyReturned("ExistingSaleOrderDetailID")

            ' Failing validation returns False before any table row is touched.
            If Not ValidateInput() Then
                Return False
            End If
            'normal things come here
            drOriginalSaleOrderDetail = FindSaleOrderDetail(ExistingSaleOrderDetailID, dtOriginalSaleOrderDetail)
            'will get details of original items for the selected item
            drOriginalInvoiceItem = FindOriginalInvoiceItemL(iLineID, dtOriginalInvoice)
            'Line has an assort of information on selected item at the time of original sale in dtOriginalInvoice
            dOriginalTaxRate = drOriginalSaleOrderDetail(0)("TaxRate")

            ' The RA number check applies only to connectable lines whose original sale detail is
            ' not intangible, with DBNull counted as tangible. The chain runs from sale detail ID
            ' to component to connection to definition, and each step takes index 0, so an empty
            ' result throws into the Catch.
            If drOriginalInvoiceItem(0)("bIsConnectable") AndAlso (IsDBNull(drOriginalSaleOrderDetail(0)("bIntangible")) OrElse Not CBool(drOriginalSaleOrderDetail(0)("bIntangible"))) Then
                drOriginalConnectionComponent = FindConnectionComponentSD(ExistingSaleOrderDetailID,
                                                                          dtOriginalConnectionComponent)
                drOriginalConnection = FindConnection(drOriginalConnectionComponent(0)("ConnectionID"),
                                                      dtOriginalConnection)
                ' Rows.Find searches by primary key, so dtConnectionDefinition needs one defined;
                ' an unmatched ID gives Nothing, and the flag read below then throws.
                drOriginalConnectionDefinition = dtConnectionDefinition.Rows.Find(
                    drOriginalConnection(0)("ConnectionDefinitionID"))
                ' The RA number is demanded only when bRANoCompulsory is set and not DBNull;
                ' whitespace alone counts as empty because the text is trimmed first.
                If Not IsDBNull(drOriginalConnectionDefinition("bRANoCompulsory")) AndAlso drOriginalConnectionDefinition("bRANoCompulsory") Then
                    If Len(txtRANumber.Text.Trim) = 0 Then
                        txtRANumber.Focus()
                        MsgBox("Please enter RA Number.", MsgBoxStyle.Information, "calritro connect")
                        ' Exit Function leaves the Boolean result at its default False, and no
                        ' table row has been changed yet.
                        Exit Function
                    End If
                End If
            End If

            'Check whether exchange item already selected
            If IsNothing(iSelectedTrackableItemIDs) OrElse iSelectedTrackableItemIDs.Length <= 0 Then
                ' A selected trackable item takes precedence; the product selection is used only
                ' when none is selected, and with neither selection the user is sent back to the
                ' search button.
                If IsNothing(iSelectedProductIDs) OrElse iSelectedProductIDs.Length <= 0 Then
                    btnExchangeProductSearch.Focus()
                    MsgBox("Please select an exchange item.", MsgBoxStyle.Information, "calritro connect")
                    Exit Function
                End If
                'If bTrackable, get selected Trackable item ID
                drTrackableItem = FindTrackableItem(-1, dtTrackableItem)
                'selected product id will be sent.
                drProduct = FindProduct(iSelectedProductIDs(0))
            Else
                ' Only the first selected ID is used, and the product is taken from the trackable
                ' item's ProductID so the two always agree.
                drTrackableItem = FindTrackableItem(iSelectedTrackableItemIDs(0), dtTrackableItem)
                drProduct = FindProduct(drTrackableItem(0)("ProductID"))
            End If

            ' Determine if the original item is a connectable item
            If drOriginalInvoiceItem(0)("bIsConnectable") Then
                ' Keeps the original component row for this invoice line; it is filled only for
                ' connectable lines, and later blocks read it only under the same test.
                drOriginalConnectionComponentExisting =
                    FindConnectionComponent(drOriginalInvoiceItem(0)("ConnectionComponentID"),
                                            dtOriginalConnectionComponent)
            End If
            If Not IsDBNull(drAlreadyReturned("LocationID")) Then
                ' The return detail for this sale line is matched on location too. A null location
                ' needs IS NULL, because DBNull.ToString is empty and would leave the filter
                ' without a value.
                drSelectedReturnOrderDetails = dtReturnOrderDetail.Select("SaleOrderDetailID=" & iSaleOrderDetailID.ToString &
                                                                  " AND LocationID=" & drAlreadyReturned("LocationID").ToString)
            Else
                drSelectedReturnOrderDetails = dtReturnOrderDetail.Select("SaleOrderDetailID=" & iSaleOrderDetailID.ToString &
                                                                  " AND LocationID IS NULL")
            End If
            ' Despite its name, this row comes from dtReturnOrderDetail. The first match is used,
            ' and no match makes the index throw into the Catch.
            drOriginalSaleOrderDetailExisting = drSelectedReturnOrderDetails(0)
            drOriginalSaleOrderDetailExisting("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            ' Adds value to seletced sale Order detail ro set eqaul to the return order detail 
            AssignRODCommon(drOriginalSaleOrderDetailExisting)

            ' The original connection component is closed: it is linked to the return detail, set
            ' inactive and given the return order's SaleDate as its disconnect date.
            If drOriginalInvoiceItem(0)("bIsConnectable") Then
                drOriginalConnectionComponentExisting(0)("ReturnOrderDetailID") =
                    drOriginalSaleOrderDetailExisting("SaleOrderDetailID")
                drOriginalConnectionComponentExisting(0)("bActive") = False
                drOriginalConnectionComponentExisting(0)("DisconnectedDate") = dtReturnOrder.Rows(0)("SaleDate")
            End If

            ' IsNumeric is False for DBNull, so only invoice lines carrying a trackable item reach
            ' this block.
            If IsNumeric(drOriginalInvoiceItem(0)("TrackableItemID")) Then
                drOriginalSaleOrderItem = FindSaleOrderItemTI(drOriginalInvoiceItem(0)("TrackableItemID"),
                                                              dtOriginalSaleOrderItem)
                Dim iReturnOrderDetailIDOriginal As Integer = 0
                Dim iReturnOrderDetailIDNew As Integer = 0
                ' DBNull on either side is read as 0, and the link is written only when the two
                ' IDs differ.
                If drOriginalSaleOrderItem(0)("ReturnOrderDetailID") IsNot DBNull.Value Then
                    iReturnOrderDetailIDOriginal = drOriginalSaleOrderItem(0)("ReturnOrderDetailID")
                End If
                If drOriginalSaleOrderDetailExisting("SaleOrderDetailID") IsNot System.DBNull.Value Then
                    iReturnOrderDetailIDNew = drOriginalSaleOrderDetailExisting("SaleOrderDetailID")
                End If
                If iReturnOrderDetailIDOriginal <> iReturnOrderDetailIDNew Then
                    drOriginalSaleOrderItem(0)("ReturnOrderDetailID") = drOriginalSaleOrderDetailExisting("SaleOrderDetailID")
                End If

                'Gets Return Order Item which belongs to a particular TI and assigns values to it from selected 
                'Orig. RODetails
                drReturnOrderItems = FindSaleOrderItemTI(drOriginalInvoiceItem(0)("TrackableItemID"),
                                                         dtReturnOrderItem)
                ' The return order item for the returned trackable item records which return
                ' detail it belongs to and which product it is exchanged for.
                drReturnOrderItems(0)("SaleOrderDetailID") = drOriginalSaleOrderDetailExisting("SaleOrderDetailID")
                drReturnOrderItems(0)("ExchangeProductID") = drProduct(0)("ProductID")
                AssignSOICommon(drReturnOrderItems(0))
            End If

            ' With a DBNull destination, iLocationID keeps its default 0 for the inventory calls
            ' below.
            If Not IsDBNull(drOriginalSaleOrderDetailExisting("LocationID")) Then
                'Return items destination location
                iLocationID = drOriginalSaleOrderDetailExisting("LocationID")
            End If

            If IsNumeric(drOriginalInvoiceItem(0)("TrackableItemID")) Then
                'Return items trackable item ID
                iTrackableItemID = drOriginalInvoiceItem(0)("TrackableItemID")
            End If

            ' The destination combo picks the status passed to the incoming inventory movement:
            ' index 0 gives 6, index 1 gives 1, and any other index leaves 0.
            Select Case cmbReturnDestination.SelectedIndex
                Case 0
                    'Case having direct dispatch
                    iStatusID = 6
                Case 1
                    'Case having a stock transfer 
                    ' no change in iInventoryPreviousStatusID
                    iStatusID = 1
            End Select

            ' Unlike the RA check above, a DBNull bIntangible here is treated as True.
            If Not IsDBNull(drOriginalInvoiceItem(0)("bIntangible")) Then
                bIntangible = CBool(drOriginalInvoiceItem(0)("bIntangible"))
            Else
                bIntangible = True
            End If

            If Not IsDBNull(drOriginalInvoiceItem(0)("bIsConnectable")) Then
                bIsConnectable = CBool(drOriginalInvoiceItem(0)("bIsConnectable"))
            End If

            ' Both branches make the same pair of calls. The outgoing call uses the previous
            ' location with the previous status and 3, and the incoming call uses the destination
            ' with 3 and iStatusID; they differ only in the container arguments of the incoming
            ' call.
            If bPostDespatch Then
                ' The returned quantity is negated, so returning 2 passes -2 at the previous
                ' location. CInt throws on non-numeric text, which lands in the Catch.
                UpdateInventory(iInventoryPreviousLocationID, CInt(txtQuantityReturned.Text) * -1,
                                drOriginalInvoiceItem(0)("ProductID"),
                                iTrackableItemID, cSession.LogedInSiteID, dtReturnOrder.Rows(0)("SaleOrderID"),
                                iInventoryPreviousStatusID, 3,
                                bIntangible, bIsConnectable, dtInventory,
                                dtInventoryAudit, dtInventoryAuditDetail, Nothing, 0, False)

                ' Post-despatch is the only case that passes the container table and
                ' iSelectedContainerID, with True as the last argument.
                UpdateInventory(iLocationID, CInt(txtQuantityReturned.Text),
                                drOriginalInvoiceItem(0)("ProductID"),
                                iTrackableItemID, cSession.LogedInSiteID,
                                dtReturnOrder.Rows(0)("SaleOrderID"), 3, iStatusID,
                                bIntangible, bIsConnectable, dtInventory, dtInventoryAudit,
                                dtInventoryAuditDetail, dtInventoryContainer, iSelectedContainerID, True)
            Else

                UpdateInventory(iInventoryPreviousLocationID, CInt(txtQuantityReturned.Text) * -1,
                                drOriginalInvoiceItem(0)("ProductID"),
                                iTrackableItemID, cSession.LogedInSiteID, dtReturnOrder.Rows(0)("SaleOrderID"),
                                iInventoryPreviousStatusID, 3,
                                bIntangible, bIsConnectable, dtInventory,
                                dtInventoryAudit, dtInventoryAuditDetail, Nothing, 0, False)

                ' Without post-despatch, the incoming call gets no container table, 0 as the
                ' container ID and False.
                UpdateInventory(iLocationID, CInt(txtQuantityReturned.Text),
                                drOriginalInvoiceItem(0)("ProductID"),
                                iTrackableItemID, cSession.LogedInSiteID,
                                dtReturnOrder.Rows(0)("SaleOrderID"), 3, iStatusID,
                                bIntangible, bIsConnectable, dtInventory, dtInventoryAudit,
                                dtInventoryAuditDetail, Nothing, 0, False)
            End If

            'In a case many products having same ID-then need to check the prices
            drReturnOrderDetails = FindSaleOrderDetailP(drProduct(0)("ProductID"),
                                                                drOriginalInvoiceItem(0)("bIsConnectable"),
                                                                dtReturnOrderDetail,
                                                                1)
            ' When the exchange product already has a return detail row, the returned quantity is
            ' merged into it and Total is recomputed over the new quantity, instead of adding a
            ' second row.
            If drReturnOrderDetails.Length > 0 Then
                drReturnOrderDetailExisting = drReturnOrderDetails(0)
                'existing items
                existingitems = IIf(IsDBNull(drReturnOrderDetailExisting("Quantity")), 0,
                                    drReturnOrderDetailExisting("Quantity"))
                'added with new items
                existingitems += CInt(txtQuantityReturned.Text)
                ' existingitems now holds the merged quantity; for example, 3 already present plus
                ' 2 returned gives 5. It is reused as the multiplier for Total and the divisor for
                ' ActualCost.
                drReturnOrderDetailExisting("Quantity") = existingitems
                'further added
                dSOTotal = IIf(IsDBNull(drReturnOrderDetailExisting("SellingPrice")), 0,
                               drReturnOrderDetailExisting("SellingPrice"))
                dDISCOUNT = IIf(IsDBNull(drReturnOrderDetailExisting("DiscountAmount")), 0,
                                drReturnOrderDetailExisting("DiscountAmount"))
                dAlreadyReturnedTotalTax = IIf(IsDBNull(drReturnOrderDetailExisting("TotalTax")), 0,
                                              drReturnOrderDetailExisting("TotalTax"))
                ' Total treats TotalTax as a per-unit amount. Rule 1: price 100, discount 10, tax
                ' 15 and quantity 2 give (100 - 10 + 15) * 2 = 210. Rule 2 first rounds price and
                ' discount half away from zero, so 99.995 and 0.125 become 100.00 and 0.13, giving
                ' (100 - 0.13 + 15) * 2 = 229.74; the tax itself is not rounded. Any other rule
                ' leaves Total unchanged.
                If TaxRuleID = 1 Then
                    drReturnOrderDetailExisting("Total") = (dSOTotal - dDISCOUNT + dAlreadyReturnedTotalTax) * existingitems
                ElseIf TaxRuleID = 2 Then
                    drReturnOrderDetailExisting("Total") = (Math.Round(dSOTotal, 2, MidpointRounding.AwayFromZero) -
                                                            Math.Round(dDISCOUNT, 2, MidpointRounding.AwayFromZero) +
                                                            dAlreadyReturnedTotalTax) * existingitems
                End If

                drReturnOrderDetailExisting("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                'Added in Rev:37
                If Not drProduct(0)("bTrackable") Then
                    Dim actualprice As Decimal

                    actualprice = 0
                    If drReturnOrderDetails.Length > 0 Then
                        For Each dr As DataRow In drReturnOrderDetails
                            ' A DBNull cost counts as 0, and every matched row is summed, not just
                            ' the one being updated.
                            actualprice += IIf(IsDBNull(dr("ActualCost")), 0, dr("ActualCost"))
                            '-- loop used to add all entries of actual costs, it can have multiple entries of one product
                        Next
                    End If

                    drReturnOrderDetailExisting("ActualCost") = (actualprice +
                                                                IIf(IsDBNull(drProduct(0)("AverageCost")), 0,
                                                                    drProduct(0)("AverageCost"))) / existingitems
                End If
                'End of Rev:37 
            Else
                'Create new row & update Return Order Detail table
                drReturnOrderDetail = dtReturnOrderDetail.NewRow
                drReturnOrderDetail("SaleOrderID") = dtReturnOrder.Rows(0)("SaleOrderID")
                drReturnOrderDetail("ProductID") = drProduct(0)("ProductID")
                drReturnOrderDetail("ProductCode") = drProduct(0)("ProductCode")
                drReturnOrderDetail("ProductName") = drProduct(0)("Name")
                ' The text is converted implicitly to Integer, so non-numeric input throws into
                ' the Catch.
                existingitems = txtQuantityReturned.Text
                drReturnOrderDetail("Quantity") = existingitems
                ' The first price row for the product is used; a product with no price row throws
                ' here.
                drProductPrice = dtProductPrice.Select("ProductID=" & drProduct(0)("ProductID").ToString)(0)
                'changed to handle multiple skunumbers having same prodID
                If exchangingTotPrice = -9999 Then
                    ' Types 1, 2 and 3 all take RetailPrice rounded to two places with
                    ' Decimal.Round, which rounds a midpoint to even, so 10.125 becomes 10.12. Any
                    ' other type leaves the -9999 start value as the selling price.
                    Select Case drProductPrice("ConnectabilityTypeID")
                        Case 1
                            exchangingTotPrice = Decimal.Round(drProductPrice("RetailPrice"), 2)
                        Case 2
                            exchangingTotPrice = Decimal.Round(drProductPrice("RetailPrice"), 2)
                        Case 3
                            exchangingTotPrice = Decimal.Round(drProductPrice("RetailPrice"), 2)
                        Case Else
                    End Select
                End If

                drReturnOrderDetail("SellingPrice") = exchangingTotPrice
                drReturnOrderDetail("CostPrice") = IIf(IsDBNull(drProduct(0)("CostPrice")), 0,
                                                               drProduct(0)("CostPrice"))
                drReturnOrderDetail("DiscountAmount") = 0
                ' The tax source is chosen in order: excluded VAT gives 0; otherwise
                ' bUseOriginalTaxRate picks the original line's rate; otherwise the exchange
                ' product's rate is used. TaxRuleID 1 uses CalculateTax, 2 uses GetUnitVAT, and
                ' any other rule leaves TotalTax unset.
                If bExcludeVat Then

                    drReturnOrderDetail("TotalTax") = 0

                ElseIf bUseOriginalTaxRate Then
                    If TaxRuleID = 1 Then


                        drReturnOrderDetail("TotalTax") = CalculateTax(exchangingTotPrice, dOriginalTaxRate)


                    ElseIf TaxRuleID = 2 Then
                        drReturnOrderDetail("TotalTax") = GetUnitVAT(exchangingTotPrice, dOriginalTaxRate, 0, 0)

                    End If
                Else

                    If TaxRuleID = 1 Then
                        drReturnOrderDetail("TotalTax") = CalculateTax(exchangingTotPrice,
                                                                               drProductPrice("TaxRate"))

                    ElseIf TaxRuleID = 2 Then
                        drReturnOrderDetail("TotalTax") = GetUnitVAT(exchangingTotPrice,
                                                                             drProductPrice("TaxRate"), 0, 0)

                    End If

                End If

                ' The new row keeps links back to the original sale detail and order. It takes
                ' connectability from the returned line, but trackability and intangibility from
                ' the exchange product.
                drReturnOrderDetail("ExistingSaleOrderDetailID") = ExistingSaleOrderDetailID
                drReturnOrderDetail("ExistingSaleOrderRef") = dtOriginalSaleOrder.Rows(0)("SaleOrderID")
                drReturnOrderDetail("bIsConnectable") = drOriginalInvoiceItem(0)("bIsConnectable")
                drReturnOrderDetail("IsTrackable") = drProduct(0)("bTrackable")
                drReturnOrderDetail("bIsIntangible") = drProduct(0)("bIntangible")
                drReturnOrderDetail("bIntangible") = drProduct(0)("bIntangible")
                drReturnOrderDetail("BackOrderQty") = 0
                drReturnOrderDetail("AllocatedQty") = 0
                drReturnOrderDetail("PickListQty") = 0
                drReturnOrderDetail("DispatchedQty") = 0
                drReturnOrderDetail("CanceledQty") = 0
                drReturnOrderDetail("RestockingFee") = 0
                drReturnOrderDetail("CreatedEmployeeID") = cSession.LogedInEmployeeID
                ' Uses the same Total formula as the merge branch, here with only the quantity
                ' just returned. Because DiscountAmount was set to 0, rule 1 reduces to (price +
                ' tax) * quantity.
                dSOTotal = IIf(IsDBNull(drReturnOrderDetail("SellingPrice")), 0,
                               drReturnOrderDetail("SellingPrice"))
                dDISCOUNT = IIf(IsDBNull(drReturnOrderDetail("DiscountAmount")), 0,
                                drReturnOrderDetail("DiscountAmount"))
                dAlreadyReturnedTotalTax = IIf(IsDBNull(drReturnOrderDetail("TotalTax")), 0,
                                              drReturnOrderDetail("TotalTax"))
                If TaxRuleID = 1 Then
                    drReturnOrderDetail("Total") = (dSOTotal - dDISCOUNT + dAlreadyReturnedTotalTax) * existingitems
                ElseIf TaxRuleID = 2 Then

                    drReturnOrderDetail("Total") = (Math.Round(dSOTotal, 2, MidpointRounding.AwayFromZero) -
                                                            Math.Round(dDISCOUNT, 2,
                                                                       MidpointRounding.AwayFromZero) +
                                                            dAlreadyReturnedTotalTax) * existingitems
                End If

                ' Records the rate from the same source used for the tax above, even when VAT is
                ' excluded and TotalTax is 0.
                drReturnOrderDetail("TaxRate") = IIf(bUseOriginalTaxRate, dOriginalTaxRate,
                                                             drProductPrice("TaxRate"))
                drReturnOrderDetail("bHasPaymentTerm") = drProduct(0)("bHasPaymentTerm")
                drReturnOrderDetail("DealerPrice") = drProduct(0)("DealerPrice")
                ' Trackable products get no ActualCost here; IsTrackable was just copied from the
                ' product's bTrackable.
                If Not drReturnOrderDetail("IsTrackable") Then
                    drReturnOrderDetail("ActualCost") = IIf(IsDBNull(drProduct(0)("AverageCost")), 0,
                                                                    drProduct(0)("AverageCost"))
                End If
                dtReturnOrderDetail.Rows.Add(drReturnOrderDetail)
            End If
            If drOriginalInvoiceItem(0)("bIsConnectable") Then
                ' ExistingComponentID is added as an Int32 column on first use, so the new
                ' component can point at the original one it replaces.
                If Not dtReturnConnectionComponent.Columns.Contains("ExistingComponentID") Then
                    Dim colExistingComponentID As New DataColumn("ExistingComponentID", Type.GetType("System.Int32"))
                    dtReturnConnectionComponent.Columns.Add(colExistingComponentID)
                End If
                ' The replacement component reuses the original connection, definition and main
                ' connection but carries the exchange product. It starts active from the return's
                ' SaleDate with commission and cash back amounts at 0.
                drReturnConnectionComponent = dtReturnConnectionComponent.NewRow

                drReturnConnectionComponent("ExistingComponentID") = drOriginalConnectionComponentExisting(0)(
                    "ConnectionComponentID")
                drReturnConnectionComponent("ConnectionID") = drOriginalConnectionComponentExisting(0)("ConnectionID")
                drReturnConnectionComponent("ProductID") = drProduct(0)("ProductID")

                ' Links the component to whichever detail row this exchange used, merged or new.
                If Not IsNothing(drReturnOrderDetailExisting) Then
                    drReturnConnectionComponent("SaleOrderDetailID") = drReturnOrderDetailExisting(
                        "SaleOrderDetailID")
                ElseIf Not IsNothing(drReturnOrderDetail) Then
                    drReturnConnectionComponent("SaleOrderDetailID") = drReturnOrderDetail(
                        "SaleOrderDetailID")
                End If

                drReturnConnectionComponent("Quantity") = 1

                ' drTrackableItem is empty when a product was chosen without a trackable item. In
                ' that case no TrackableItemID is set, and 0 is passed to the commission provider
                ' lookup below.
                If drTrackableItem.Length > 0 Then
                    drReturnConnectionComponent("TrackableItemID") = drTrackableItem(0)("TrackableItemID")
                End If

                drReturnConnectionComponent("TotalCommissionDue") = 0
                drReturnConnectionComponent("TotalCommissionPaid") = 0
                drReturnConnectionComponent("ActivatedDate") = dtReturnOrder.Rows(0)("SaleDate")
                drReturnConnectionComponent("bActive") = True
                drReturnConnectionComponent("TotalCashBackDue") = 0
                drReturnConnectionComponent("TotalCashBackPaid") = 0

                If drTrackableItem.Length > 0 Then
                    drReturnConnectionComponent("CommissionProviderID") =
                        GetServiceProviderForConnectedItems(drOriginalConnectionComponentExisting,
                                                            drTrackableItem(0)("TrackableItemID"),
                                                            drProduct(0)("ProductID"))
                Else
                    drReturnConnectionComponent("CommissionProviderID") =
                        GetServiceProviderForConnectedItems(drOriginalConnectionComponentExisting, 0,
                                                            drProduct(0)("ProductID"))
                End If

                drReturnConnectionComponent("CreatedDate") = DateTime.Now
                drReturnConnectionComponent("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drReturnConnectionComponent("CashBackPaymentTermID") = drProduct(0)("PaymentTermID")
                drReturnConnectionComponent("ConnectionDefinitionID") = drOriginalConnectionComponentExisting(
                    0)("ConnectionDefinitionID")
                drReturnConnectionComponent("MainConnectionID") = drOriginalConnectionComponentExisting(0)(
                    "MainConnectionID")
                drReturnConnectionComponent("DealerPrice") = drProduct(0)("DealerPrice")

                ' A DBNull voucher reference is read as an empty string, so carrying cash back
                ' over is considered only when the original component has a reference.
                If IIf(IsDBNull(drOriginalConnectionComponentExisting(0)("CashBackVoucherRefference")),
                       "", drOriginalConnectionComponentExisting(0)("CashBackVoucherRefference")) <> "" Then

                    ' For a ProductTypeID other than 2 and 3 (DBNull read as 0), the user chooses
                    ' whether cash back follows the new item; types 2 and 3 carry it over without
                    ' asking.
                    If IIf(IsDBNull(drOriginalConnectionComponentExisting(0)("ProductTypeID")), 0,
                           drOriginalConnectionComponentExisting(0)("ProductTypeID")) <> 2 AndAlso
                       IIf(IsDBNull(drOriginalConnectionComponentExisting(0)("ProductTypeID")), 0,
                           drOriginalConnectionComponentExisting(0)("ProductTypeID")) <> 3 Then

                        If MessageBox.Show(
                            "Do you want to remain existing cash back of returned items with new items?",
                            "calritro connect",
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' Carrying over copies the voucher reference and the due and paid
                            ' amounts, flags both rows, and clears the original's reference so
                            ' only the new component holds it. Answering No keeps the zero cash
                            ' back set above.
                            drReturnConnectionComponent("ReturnConnectionComponentID") =
                                drOriginalConnectionComponentExisting(0)("ConnectionComponentID")
                            drReturnConnectionComponent("bRemainExistingCashBack") = 1
                            drReturnConnectionComponent("CashBackVoucherRefference") =
                                drOriginalConnectionComponentExisting(0)("CashBackVoucherRefference")
                            drReturnConnectionComponent("TotalCashBackDue") =
                                drOriginalConnectionComponentExisting(0)("TotalCashBackDue")
                            drReturnConnectionComponent("TotalCashBackPaid") =
                                drOriginalConnectionComponentExisting(0)("TotalCashBackPaid")
                            drOriginalConnectionComponentExisting(0)("bRemainExistingCashBack") = 1
                            drOriginalConnectionComponentExisting(0)("CashBackVoucherRefference") = System.DBNull.Value
                        End If
                    Else
                        drReturnConnectionComponent("ReturnConnectionComponentID") =
                            drOriginalConnectionComponentExisting(0)("ConnectionComponentID")
                        drReturnConnectionComponent("bRemainExistingCashBack") = 1
                        drReturnConnectionComponent("CashBackVoucherRefference") =
                            drOriginalConnectionComponentExisting(0)("CashBackVoucherRefference")
                        drReturnConnectionComponent("TotalCashBackDue") =
                            drOriginalConnectionComponentExisting(0)("TotalCashBackDue")
                        drReturnConnectionComponent("TotalCashBackPaid") =
                            drOriginalConnectionComponentExisting(0)("TotalCashBackPaid")
                        drOriginalConnectionComponentExisting(0)("bRemainExistingCashBack") = 1
                        drOriginalConnectionComponentExisting(0)("CashBackVoucherRefference") = System.DBNull.Value
                    End If
                End If
                ' The component row is added only after the cash back choice, so the prompt sees a
                ' row not yet in the table.
                dtReturnConnectionComponent.Rows.Add(drReturnConnectionComponent)
            End If

            'update Return Order Item
            If drTrackableItem.Length > 0 Then
                drReturnOrderItem = dtReturnOrderItem.NewRow

                If Not IsNothing(drReturnOrderDetailExisting) Then
                    drReturnOrderItem("SaleOrderDetailID") = drReturnOrderDetailExisting("SaleOrderDetailID")
                    drReturnOrderItem("Tax") = drReturnOrderDetailExisting("TotalTax")
                    drReturnOrderItem("Discount") = drReturnOrderDetailExisting("DiscountAmount")
                    drReturnOrderItem("CostPrice") = drReturnOrderDetailExisting("CostPrice")
                    drReturnOrderItem("SellingPrice") = drReturnOrderDetailExisting("SellingPrice")
                    drReturnOrderItem("ActualCost") = IIf(IsDBNull(drReturnOrderDetailExisting("ActualCost")), 0,
                                                          drReturnOrderDetailExisting("ActualCost"))
                ElseIf Not IsNothing(drReturnOrderDetail) Then
                    drReturnOrderItem("SaleOrderDetailID") = drReturnOrderDetail("SaleOrderDetailID")
                    drReturnOrderItem("Tax") = drReturnOrderDetail("TotalTax")
                    drReturnOrderItem("Discount") = drReturnOrderDetail("DiscountAmount")
                    drReturnOrderItem("CostPrice") = drReturnOrderDetail("CostPrice")
                    drReturnOrderItem("SellingPrice") = drReturnOrderDetail("SellingPrice")
                    drReturnOrderItem("ActualCost") = IIf(IsDBNull(drReturnOrderDetail("ActualCost")), 0,
                                                          drReturnOrderDetail("ActualCost"))
                End If

                drReturnOrderItem("TrackableItemID") = drTrackableItem(0)("TrackableItemID")
                ' Retail returns set status 2 and take site, location and product from the
                ' trackable item record; other returns set only status 3.
                If bFromRetailReturn Then
                    drReturnOrderItem("ItemStatusID") = 2
                    drReturnOrderItem("SiteID") = drTrackableItem(0)("SiteID")
                    drReturnOrderItem("LocationID") = drTrackableItem(0)("LocationID")
                    drReturnOrderItem("ProductID") = drTrackableItem(0)("ProductID")
                Else
                    drReturnOrderItem("ItemStatusID") = 3
                End If

                drReturnOrderItem("CreatedDate") = DateTime.Now
                drReturnOrderItem("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dtReturnOrderItem.Rows.Add(drReturnOrderItem)

                ' Deduct the Trackable Item from inv.
                If bFromRetailReturn Then
                    ' The flags for the stock deduction come from the detail row in use; the
                    ' Length test matches which branch created or merged the row.
                    If drReturnOrderDetails.Length > 0 Then
                        bIntangible = drReturnOrderDetailExisting("bIntangible")
                        bIsConnectable = drReturnOrderDetailExisting("bIsConnectable")
                    Else
                        bIntangible = drReturnOrderDetail("bIntangible")
                        bIsConnectable = drReturnOrderDetail("bIsConnectable")
                    End If

                    ' The exchange item is moved with location -1 and statuses 1 and 2, passing no
                    ' container table, as the non-post-despatch calls do.
                    UpdateInventory(-1, CInt(txtQuantityReturned.Text), drTrackableItem(0)("ProductID"),
                                    drTrackableItem(0)("TrackableItemID"),
                                    cSession.LogedInSiteID, dtReturnOrder.Rows(0)("SaleOrderID"), 1, 2,
                                    bIntangible, bIsConnectable, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, Nothing, 0, False)
                End If
            End If

            ' Finally calculate the exchange price, commission and cash back

            iConnectionID = 0
            ' iConnectionID stays 0 for non-connectable lines, where no component row was created.
            If Not IsNothing(drReturnConnectionComponent) Then
                iConnectionID = drReturnConnectionComponent("ConnectionID")
            End If

            ' Runs only after all detail, component and item rows are in place, since it receives
            ' the return and original tables to work from.
            CalculateExchangePriceCommissionCashBack(drProduct(0)("ProductID"), iConnectionID, dtReturnConnectionComponent, dtOriginalConnectionComponent, dtReturnOrderDetail, dtProduct, dtProductClass, bExcludeVat)

            iLocationID = -1
            iTrackableItemID = 0
            If drReturnOrderDetails.Length > 0 Then
                bIntangible = drReturnOrderDetailExisting("bIntangible")
                bIsConnectable = drReturnOrderDetailExisting("bIsConnectable")
            Else
                bIntangible = drReturnOrderDetail("bIntangible")
                bIsConnectable = drReturnOrderDetail("bIsConnectable")
            End If

            ' True is reached only when every step above finished without an exception.
            Return True
        Catch ex As Exception
            ' Any exception is shown in a critical message, and the function ends with its default
            ' False; rows edited before the error keep their changes.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region

End Class
