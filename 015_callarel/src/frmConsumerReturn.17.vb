' Builds the return-and-exchange rows for one handset taken back from a bundle: a negative return
' line against the original sale line, and a positive exchange line for the same product. It also
' adds a new active connection component for the handset and two return order item rows.
' AutoReturnHandSet reads the original sale tables (dtOriginalSaleOrderDetail,
' dtOriginalSaleOrderItem, dtOriginalConnectionComponent) and writes into the return tables the
' form shares (dtReturnOrderDetail, dtReturnOrderItem, dtReturnConnectionComponent). It expects
' dtReturnOrder and dtOriginalSaleOrder to hold their header row at index 0. Line totals follow
' TaxRuleID, and the last step hands the filled tables to
' frmConsumerReturnOptions.CalculateExchangePriceCommissionCashBack. Option Compare Text makes the
' string comparisons here, such as the voucher reference test, case-insensitive.
Option Compare Text

Imports salestar.View.Common
Imports salestar.View
Imports salestar.View.Presenter

Partial Public Class frmConsumerReturn
    Inherits frmBase

    'creates the return order items for a single item in a bundle when hadset returned is selected for return
    Private Function AutoReturnHandSet(ByVal drHandsetCCToBeReturned As DataRow) As Boolean
        ' Any exception in the steps below jumps to the Catch, which shows the message. The
        ' function then ends without a Return, so it yields the Boolean default False. Rows
        ' already added or changed before the failure stay in the shared tables.
        Try

            Dim drExistingExchangeItem As DataRow = Nothing
            Dim drExistingExchangeItemProduct As DataRow = Nothing
            ' Holds the negative return line, whether it was found already in dtReturnOrderDetail
            ' or newly built. Its SaleOrderDetailID is what links the original sale item and the
            ' first return order item row below.
            Dim drReturnItem As DataRow = Nothing
            Dim drExchangeItem As DataRow = Nothing
            ' Filled from FindProduct for the handset's ProductID. Only a new exchange line uses
            ' it, for bHasPaymentTerm and DealerPrice; every other exchange value comes from the
            ' original sale line or the price table.
            Dim drExchangeItemProduct() As DataRow = Nothing
            Dim dSellingPriceOfExchangeProduct As Decimal
            Dim drProductPrice As DataRow = Nothing


            ' -9999 marks the exchange price as not yet looked up. Every ConnectabilityTypeID
            ' replaces it with the rounded retail price before it is written as the
            ' SellingPrice below.
            dSellingPriceOfExchangeProduct = -9999
            ' Return lines already in dtReturnOrderDetail that point at the same original sale
            ' line. Whether this array is empty decides the path at every later branch that tests
            ' its Length: adjust the existing line, or build a new one.
            Dim drExistingReturnItemtProanyhone() As DataRow
            Dim drReturnItemProducts() As DataRow
            Dim drExistingExchangeItemProducts() As DataRow

            ' A missing handset row returns False before any table is touched.
            If IsNothing(drHandsetCCToBeReturned) Then
                Return False
            End If
            'findthe original sale order detial item for the handset
            drReturnItemProducts = frmConsumerReturnOptions.FindSaleOrderDetail(CInt(drHandsetCCToBeReturned.Item("SaleOrderDetailID")), dtOriginalSaleOrderDetail)
            'find product information for the handset 
            drExchangeItemProduct = frmConsumerReturnOptions.FindProduct(CInt(drHandsetCCToBeReturned.Item("ProductID")))

            ' The filter is built by concatenating the ID's text, so it only works while
            ' SaleOrderDetailID is numeric.
            drExistingReturnItemtProanyhone = dtReturnOrderDetail.Select("ExistingSaleOrderDetailID=" & drHandsetCCToBeReturned("SaleOrderDetailID").ToString)
            ' A return line for this sale line already exists, for example from an earlier handset
            ' in the same bundle. One more unit is taken off it instead of adding a second line.
            If drExistingReturnItemtProanyhone.Length > 0 Then

                drReturnItem = drExistingReturnItemtProanyhone(0)
                ' Return quantities are negative, so one more returned unit lowers the value. For
                ' example, -1 becomes -2. A DBNull quantity counts as 0 and becomes -1.
                Dim drQuantity As Integer = CInt(IIf(IsDBNull(drReturnItem.Item("Quantity")), 0, drReturnItem.Item("Quantity")))
                drQuantity -= 1
                drReturnItem.Item("Quantity") = drQuantity
                Dim drSellingPrice As Decimal = CDec(IIf(IsDBNull(drReturnItem.Item("SellingPrice")), 0, drReturnItem.Item("SellingPrice")))
                Dim drDiscountAmount As Decimal = CDec(IIf(IsDBNull(drReturnItem.Item("DiscountAmount")), 0, drReturnItem.Item("DiscountAmount")))
                Dim drTotalTax As Decimal = CDec(IIf(IsDBNull(drReturnItem.Item("TotalTax")), 0, drReturnItem.Item("TotalTax")))
                ' TaxRuleID 1 uses the stored values as they are. TaxRuleID 2 first rounds price
                ' and discount to 2 places away from zero. Example: price 100, discount 10, tax 18
                ' and quantity -2 give (100 - 10 + 18) * -2 = -216. With any other TaxRuleID,
                ' Total is left unchanged.
                If TaxRuleID = 1 Then

                    drReturnItem.Item("Total") = ((drSellingPrice - drDiscountAmount) + drTotalTax) * drQuantity
                ElseIf TaxRuleID = 2 Then

                    ' With price 100.125, the value is rounded away from zero to 100.13 before the
                    ' discount is subtracted. The tax is added unrounded.
                    drReturnItem.Item("Total") = ((Math.Round(drSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(drDiscountAmount, 2, MidpointRounding.AwayFromZero)) + drTotalTax) * drQuantity

                End If

                drReturnItem.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ' Marks the original handset component as returned: it points at the return line,
                ' becomes inactive, and takes the return order's sale date as its disconnection
                ' date.
                drHandsetCCToBeReturned.Item("ReturnOrderDetailID") = drReturnItem.Item("SaleOrderDetailID")
                drHandsetCCToBeReturned.Item("bActive") = False
                drHandsetCCToBeReturned.Item("DisconnectedDate") = dtReturnOrder.Rows(0).Item("SaleDate")

            Else
                ' The new row is only attached to dtReturnOrderDetail by Rows.Add further down,
                ' after all its columns are filled.
                drReturnItem = dtReturnOrderDetail.NewRow
                drReturnItem.Item("SaleOrderID") = dtReturnOrder.Rows(0).Item("SaleOrderID")
                ' Assumes FindSaleOrderDetail matched at least one line. An empty result makes
                ' this index fail and ends in the Catch.
                drReturnItem.Item("ProductID") = drReturnItemProducts(0).Item("ProductID")
                drReturnItem.Item("ProductCode") = drReturnItemProducts(0).Item("ProductCode")
                drReturnItem.Item("ProductName") = drReturnItemProducts(0).Item("ProductName")
                ' Starts at -1 so that the Total computed below is negative, the refund of one
                ' unit.
                Dim drQuantity As Integer = -1
                drReturnItem.Item("Quantity") = drQuantity
                drReturnItem.Item("StaffCommission") = drReturnItemProducts(0).Item("StaffCommission")
                drReturnItem.Item("ProductTypeID") = drReturnItemProducts(0).Item("ProductTypeID")
                drReturnItem.Item("SellingPrice") = drReturnItemProducts(0).Item("SellingPrice")
                drReturnItem.Item("CostPrice") = drReturnItemProducts(0).Item("CostPrice")
                drReturnItem.Item("DiscountAmount") = drReturnItemProducts(0).Item("DiscountAmount")
                drReturnItem.Item("TotalTax") = drReturnItemProducts(0).Item("TotalTax")
                ' ExistingSaleOrderDetailID is the key that the Select at the top of the method
                ' matches on a later call. A second handset from the same sale line therefore
                ' reuses this row.
                drReturnItem.Item("ExistingSaleOrderDetailID") = drReturnItemProducts(0).Item("SaleOrderDetailID")
                drReturnItem.Item("ExistingSaleOrderRef") = dtOriginalSaleOrder.Rows(0).Item("SaleOrderID")
                drReturnItem.Item("bIsConnectable") = drReturnItemProducts(0).Item("bIsConnectable")
                ' IsTrackable is set to True here, so the ActualCost choice further down takes the
                ' ActualCost column of the sale line.
                drReturnItem.Item("IsTrackable") = True
                drReturnItem.Item("bIsIntangible") = drReturnItemProducts(0).Item("bIntangible")
                drReturnItem.Item("bIntangible") = drReturnItemProducts(0).Item("bIntangible")
                drReturnItem.Item("BackOrderQty") = 0
                drReturnItem.Item("AllocatedQty") = 0
                drReturnItem.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drReturnItem.Item("RestockingFee") = 0

                ' When the company row has bWithLargeStock set, the trackable item may not be
                ' loaded yet. It is fetched once through the web service and merged into
                ' dtTrackableItem before the location lookup. A DBNull flag counts as False.
                If IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock")) = True Then

                    If dtTrackableItem.Select("TrackableItemID = " & drHandsetCCToBeReturned.Item("TrackableItemID")).Length = 0 Then
                        Dim dsTnewrackableItems As DataSet = Calritro.View.Common.Common.oWS.ListWithNumber(CInt(drHandsetCCToBeReturned.Item("TrackableItemID")), 0, 0, 0, cSession.DealerCode)
                        dtTrackableItem.Merge(dsTnewrackableItems.Tables(0))
                    End If

                End If

                ' LocationID is copied only when the trackable item is present in dtTrackableItem.
                ' Otherwise it stays unset on the return line.
                Dim drExistingTrackableItem As DataRow() = dtTrackableItem.Select("TrackableItemID=" & drHandsetCCToBeReturned("TrackableItemID").ToString)
                If Not IsNothing(drExistingTrackableItem) AndAlso drExistingTrackableItem.Length > 0 Then

                    drReturnItem.Item("LocationID") = drExistingTrackableItem(0).Item("LocationID")

                End If

                drReturnItem.Item("PickListQty") = 0
                drReturnItem.Item("DispatchedQty") = 0
                drReturnItem.Item("CanceledQty") = 0
                Dim drSellingPrice As Decimal = CDec(IIf(IsDBNull(drReturnItem.Item("SellingPrice")), 0, drReturnItem.Item("SellingPrice")))
                Dim drDiscountAmount As Decimal = CDec(IIf(IsDBNull(drReturnItem.Item("DiscountAmount")), 0, drReturnItem.Item("DiscountAmount")))
                Dim drTotalTax As Decimal = CDec(IIf(IsDBNull(drReturnItem.Item("TotalTax")), 0, drReturnItem.Item("TotalTax")))

                ' Same total rule as for an existing line, here with quantity -1. For example,
                ' price 100, discount 10 and tax 18 give -108 under TaxRuleID 1.
                If TaxRuleID = 1 Then

                    drReturnItem.Item("Total") = ((drSellingPrice - drDiscountAmount) + drTotalTax) * drQuantity

                ElseIf TaxRuleID = 2 Then

                    drReturnItem.Item("Total") = ((Math.Round(drSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(drDiscountAmount, 2, MidpointRounding.AwayFromZero)) + drTotalTax) * drQuantity

                End If

                ' TaxRate falls back to 0 when the sale line's value is not numeric.
                drReturnItem.Item("TaxRate") = IIf(drReturnItemProducts.Length > 0 AndAlso IsNumeric(drReturnItemProducts(0).Item("TaxRate")), drReturnItemProducts(0).Item("TaxRate"), 0)
                drReturnItem.Item("bHasPaymentTerm") = drReturnItemProducts(0).Item("bHasPaymentTerm")
                drReturnItem.Item("DealerPrice") = drReturnItemProducts(0).Item("DealerPrice")
                If CBool(drReturnItem.Item("IsTrackable")) Then
                    drReturnItem.Item("ActualCost") = IIf(IsDBNull(drReturnItemProducts(0).Item("ActualCost")), 0, drReturnItemProducts(0).Item("ActualCost"))
                Else
                    drReturnItem.Item("ActualCost") = IIf(IsDBNull(drReturnItemProducts(0).Item("AverageCost")), 0, drReturnItemProducts(0).Item("AverageCost"))
                End If

                ' The handset component is linked only after the row is added. The same three
                ' updates follow as in the branch that adjusts an existing line.
                dtReturnOrderDetail.Rows.Add(drReturnItem)
                drHandsetCCToBeReturned.Item("ReturnOrderDetailID") = drReturnItem.Item("SaleOrderDetailID")
                drHandsetCCToBeReturned.Item("bActive") = False
                drHandsetCCToBeReturned.Item("DisconnectedDate") = dtReturnOrder.Rows(0).Item("SaleDate")


            End If

            ' The original sale order item row for this handset's serial-tracked unit is looked up
            ' by TrackableItemID. Index 0 is used without a length check, so no match ends in the
            ' Catch.
            Dim drExistingSaleOrderItemTI() As DataRow = frmConsumerReturnOptions.FindSaleOrderItemTI(CInt(drHandsetCCToBeReturned.Item("TrackableItemID")), dtOriginalSaleOrderItem)

            ' Both branches write the SaleOrderDetailID of the return line used above, so the
            ' original item records which return line took it back.
            If drExistingReturnItemtProanyhone.Length > 0 Then
                drExistingSaleOrderItemTI(0).Item("ReturnOrderDetailID") = drExistingReturnItemtProanyhone(0).Item("SaleOrderDetailID")
            Else
                drExistingSaleOrderItemTI(0).Item("ReturnOrderDetailID") = drReturnItem.Item("SaleOrderDetailID")
            End If

            ' First return order item: a copy of the original sold item's prices, tax, note, site
            ' and location, attached to the return line. ExchangeProductID names the same product
            ' as the one returned.
            Dim drReturnItemsItem As DataRow = dtReturnOrderItem.NewRow

            If drExistingReturnItemtProanyhone.Length > 0 Then
                drReturnItemsItem.Item("SaleOrderDetailID") = drExistingReturnItemtProanyhone(0).Item("SaleOrderDetailID")
            Else
                drReturnItemsItem.Item("SaleOrderDetailID") = drReturnItem.Item("SaleOrderDetailID")
            End If
            drReturnItemsItem.Item("TrackableItemID") = drExistingSaleOrderItemTI(0).Item("TrackableItemID")
            drReturnItemsItem.Item("RepairItemID") = drExistingSaleOrderItemTI(0).Item("RepairItemID")
            drReturnItemsItem.Item("CostPrice") = drExistingSaleOrderItemTI(0).Item("CostPrice")
            drReturnItemsItem.Item("SellingPrice") = drExistingSaleOrderItemTI(0).Item("SellingPrice")

            drReturnItemsItem.Item("Discount") = drExistingSaleOrderItemTI(0).Item("Discount")
            drReturnItemsItem.Item("Tax") = drExistingSaleOrderItemTI(0).Item("Tax")
            drReturnItemsItem.Item("Note") = drExistingSaleOrderItemTI(0).Item("Note")
            drReturnItemsItem.Item("CreatedDate") = drExistingSaleOrderItemTI(0).Item("CreatedDate")
            drReturnItemsItem.Item("CreatedEmployeeID") = drExistingSaleOrderItemTI(0).Item("CreatedEmployeeID")
            drReturnItemsItem.Item("SiteID") = drExistingSaleOrderItemTI(0).Item("SiteID")
            drReturnItemsItem.Item("LocationID") = drExistingSaleOrderItemTI(0).Item("LocationID")
            drReturnItemsItem.Item("ItemStatusID") = 1 'awaiting picking
            drReturnItemsItem.Item("ExchangeProductID") = drReturnItemProducts(0).Item("ProductID")
            ' ActualCost comes from the original item's CostPrice, with 0 when it is DBNull.
            drReturnItemsItem.Item("ActualCost") = IIf(IsDBNull(drExistingSaleOrderItemTI(0).Item("CostPrice")), 0, drExistingSaleOrderItemTI(0).Item("CostPrice"))
            dtReturnOrderItem.Rows.Add(drReturnItemsItem)

            ' if an existing handset exists in connection , add the new item to that , if not create a new line.
            drExistingExchangeItemProducts = frmConsumerReturnOptions.FindSaleOrderDetailP(CInt(drReturnItemProducts(0).Item("ProductID")), CBool(drReturnItemProducts(0).Item("bIsConnectable")), dtReturnOrderDetail, 1)

            ' A positive line for the same product already exists in the return order, so the
            ' exchange unit is added to it rather than getting a new line.
            If drExistingExchangeItemProducts.Length > 0 Then
                drExistingExchangeItemProduct = drExistingExchangeItemProducts(0)

                ' Exchange quantities are positive. For example, 1 becomes 2, and Total is
                ' recomputed with the new quantity under the same TaxRuleID rule.
                Dim drQuantity As Integer = CInt(IIf(IsDBNull(drExistingExchangeItemProduct.Item("Quantity")), 0, drExistingExchangeItemProduct.Item("Quantity")))
                drQuantity += 1
                drExistingExchangeItemProduct.Item("Quantity") = drQuantity
                Dim drSellingPrice As Decimal = CDec(IIf(IsDBNull(drExistingExchangeItemProduct.Item("SellingPrice")), 0, drExistingExchangeItemProduct.Item("SellingPrice")))
                Dim drDiscountAmount As Decimal = CDec(IIf(IsDBNull(drExistingExchangeItemProduct.Item("DiscountAmount")), 0, drExistingExchangeItemProduct.Item("DiscountAmount")))
                Dim drTotalTax As Decimal = CDec(IIf(IsDBNull(drExistingExchangeItemProduct.Item("TotalTax")), 0, drExistingExchangeItemProduct.Item("TotalTax")))

                If TaxRuleID = 1 Then

                    drExistingExchangeItemProduct.Item("Total") = ((drSellingPrice - drDiscountAmount) + drTotalTax) * drQuantity

                ElseIf TaxRuleID = 2 Then

                    drExistingExchangeItemProduct.Item("Total") = ((Math.Round(drSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(drDiscountAmount, 2, MidpointRounding.AwayFromZero)) + drTotalTax) * drQuantity

                End If
                drExistingExchangeItemProduct.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                If CBool(drExistingExchangeItemProduct.Item("IsTrackable")) Then
                    Dim totalActualCosting As Decimal = 0D
                    ' Chooses what is added to the line's own ActualCost before the average. If a
                    ' return line already existed for this sale line, the ActualCost of every
                    ' matched exchange line is summed. Otherwise only the returned unit's
                    ' ActualCost is used.
                    If drExistingReturnItemtProanyhone.Length > 0 Then
                        For Each drExistingProduct As DataRow In drExistingExchangeItemProducts
                            totalActualCosting += IIf(IsDBNull(drExistingProduct.Item("ActualCost")), 0, drExistingProduct.Item("ActualCost"))
                        Next
                    Else
                        totalActualCosting += CDec(IIf(IsDBNull(drReturnItemProducts(0).Item("ActualCost")), 0, drReturnItemProducts(0).Item("ActualCost")))
                    End If

                    ' The divisor is the quantity after the increment. Example: one matched line
                    ' at ActualCost 300, an earlier return line for this sale detail, and new
                    ' quantity 2 give (300 + 300) / 2 = 300. With no earlier return line the
                    ' returned unit's ActualCost of 300 is added instead, so (300 + 300) / 2 = 300.
                    drExistingExchangeItemProduct.Item("ActualCost") = (totalActualCosting + IIf(IsDBNull(drExistingExchangeItemProduct.Item("ActualCost")), 0, drExistingExchangeItemProduct.Item("ActualCost"))) / drQuantity


                End If

            Else
                ' No exchange line exists yet for this product, so a new one is built with
                ' quantity 1, priced from dtProductPrice rather than from the original sale line.
                drExchangeItem = dtReturnOrderDetail.NewRow
                drExchangeItem.Item("SaleOrderID") = dtReturnOrder.Rows(0).Item("SaleOrderID")
                drExchangeItem.Item("ProductID") = drReturnItemProducts(0).Item("ProductID")
                drExchangeItem.Item("ProductCode") = drReturnItemProducts(0).Item("ProductCode")
                drExchangeItem.Item("ProductName") = drReturnItemProducts(0).Item("ProductName")
                Dim drQuantity As Integer = 1
                drExchangeItem.Item("Quantity") = drQuantity

                drExchangeItem.Item("StaffCommission") = drReturnItemProducts(0).Item("StaffCommission")
                drExchangeItem.Item("ProductTypeID") = drReturnItemProducts(0).Item("ProductTypeID")
                ' Takes the first price row for the product. When dtProductPrice has none,
                ' indexing the empty result fails and ends in the Catch.
                drProductPrice = dtProductPrice.Select("ProductID=" & drReturnItemProducts(0).Item("ProductID").ToString)(0)


                If dSellingPriceOfExchangeProduct = -9999 Then

                    ' Every case uses the retail price rounded with Decimal.Round to 2 places,
                    ' which rounds midpoints to even. For example, 12.345 becomes 12.34 here,
                    ' while the away-from-zero rounding used for Total would give 12.35.
                    Select Case drProductPrice.Item("ConnectabilityTypeID")
                        Case 1
                            dSellingPriceOfExchangeProduct = Decimal.Round((CType(drProductPrice.Item("RetailPrice"), Decimal)), 2)
                        Case 2
                            dSellingPriceOfExchangeProduct = Decimal.Round((CType(drProductPrice.Item("RetailPrice"), Decimal)), 2)
                        Case 3
                            dSellingPriceOfExchangeProduct = Decimal.Round((CType(drProductPrice.Item("RetailPrice"), Decimal)), 2)
                        Case Else
                            dSellingPriceOfExchangeProduct = Decimal.Round((CType(drProductPrice.Item("RetailPrice"), Decimal)), 2)
                    End Select
                End If
                drExchangeItem.Item("SellingPrice") = dSellingPriceOfExchangeProduct
                drExchangeItem.Item("CostPrice") = drReturnItemProducts(0).Item("CostPrice")
                ' The exchange unit carries no discount, so under both tax rules Total is the
                ' rounded price plus tax, times 1.
                drExchangeItem.Item("DiscountAmount") = 0
                ' With bExcludeVat the exchange line has zero tax. Otherwise TaxRuleID 1 uses
                ' CalculateTax and TaxRuleID 2 uses mCommon.GetUnitVAT on the new selling price
                ' and the price row's TaxRate. Any other rule leaves TotalTax unset, so it counts
                ' as 0 in the Total.
                If bExcludeVat Then
                    drExchangeItem.Item("TotalTax") = 0
                Else
                    If TaxRuleID = 1 Then
                        drExchangeItem.Item("TotalTax") = frmConsumerReturnOptions.CalculateTax(dSellingPriceOfExchangeProduct, CDec(drProductPrice.Item("TaxRate")))
                    ElseIf TaxRuleID = 2 Then
                        drExchangeItem.Item("TotalTax") = mCommon.GetUnitVAT(dSellingPriceOfExchangeProduct, CDec(drProductPrice.Item("TaxRate")), Decimal.Zero, Decimal.Zero)
                    End If
                End If

                ' The exchange line points at the same original sale line as the return line. The
                ' +1 and -1 lines can therefore be traced back to one sold unit.
                drExchangeItem.Item("ExistingSaleOrderDetailID") = drReturnItemProducts(0).Item("SaleOrderDetailID")
                drExchangeItem.Item("ExistingSaleOrderRef") = dtOriginalSaleOrder.Rows(0).Item("SaleOrderID")
                drExchangeItem.Item("bIsConnectable") = drReturnItemProducts(0).Item("bIsConnectable")
                drExchangeItem.Item("IsTrackable") = True
                drExchangeItem.Item("bIsIntangible") = drReturnItemProducts(0).Item("bIntangible")
                drExchangeItem.Item("bIntangible") = drReturnItemProducts(0).Item("bIntangible")
                drExchangeItem.Item("BackOrderQty") = 0
                drExchangeItem.Item("AllocatedQty") = 0
                drExchangeItem.Item("PickListQty") = 0
                drExchangeItem.Item("DispatchedQty") = 0
                drExchangeItem.Item("CanceledQty") = 0
                drExchangeItem.Item("RestockingFee") = 0
                drExchangeItem.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                Dim drSellingPrice As Decimal = CDec(IIf(IsDBNull(drExchangeItem.Item("SellingPrice")), 0, drExchangeItem.Item("SellingPrice")))
                Dim drDiscountAmount As Decimal = CDec(IIf(IsDBNull(drExchangeItem.Item("DiscountAmount")), 0, drExchangeItem.Item("DiscountAmount")))
                Dim drTotalTax As Decimal = CDec(IIf(IsDBNull(drExchangeItem.Item("TotalTax")), 0, drExchangeItem.Item("TotalTax")))

                If TaxRuleID = 1 Then

                    drExchangeItem.Item("Total") = ((drSellingPrice - drDiscountAmount) + drTotalTax) * drQuantity

                ElseIf TaxRuleID = 2 Then

                    drExchangeItem.Item("Total") = ((Math.Round(drSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(drDiscountAmount, 2, MidpointRounding.AwayFromZero)) + drTotalTax) * drQuantity

                End If

                ' TaxRate comes from the price row used for the tax above, not from the original
                ' sale line.
                drExchangeItem.Item("TaxRate") = drProductPrice.Item("TaxRate")
                drExchangeItem.Item("bHasPaymentTerm") = drExchangeItemProduct(0).Item("bHasPaymentTerm")
                drExchangeItem.Item("DealerPrice") = drExchangeItemProduct(0).Item("DealerPrice")
                If CBool(drExchangeItem.Item("IsTrackable")) Then
                    ' IsTrackable was just set to True, so the cost comes from the sale line's
                    ' ActualCost, with 0 when it is DBNull.
                    drExchangeItem.Item("ActualCost") = IIf(IsDBNull(drReturnItemProducts(0).Item("ActualCost")), 0, drReturnItemProducts(0).Item("ActualCost"))
                Else
                    drExchangeItem.Item("ActualCost") = IIf(IsDBNull(drReturnItemProducts(0).Item("AverageCost")), 0, drReturnItemProducts(0).Item("AverageCost"))
                End If

                dtReturnOrderDetail.Rows.Add(drExchangeItem)
            End If

            If bRetailReturn = True Then
                ' The ExistingComponentID column is added only for retail returns. It must exist
                ' before NewRow below so that the new component row can take a value for it.
                If dtReturnConnectionComponent.Columns.Contains("ExistingComponentID") = False Then
                    Dim column As DataColumn = New DataColumn("ExistingComponentID", Type.GetType("System.Int32"))
                    dtReturnConnectionComponent.Columns.Add(column)
                End If
            End If

            Dim drExchangeConnectionComponent As DataRow = dtReturnConnectionComponent.NewRow

            If bRetailReturn = True Then
                ' Links the new component to the original connection component of the same sale
                ' line. 0 means the original sale had none.
                Dim drExistingConnectionComponent() As DataRow = dtOriginalConnectionComponent.Select("SaleOrderDetailID=" & drReturnItemProducts(0).Item("SaleOrderDetailID"))
                If drExistingConnectionComponent.Length > 0 Then
                    drExchangeConnectionComponent.Item("ExistingComponentID") = drExistingConnectionComponent(0).Item("ConnectionComponentID")
                Else
                    drExchangeConnectionComponent.Item("ExistingComponentID") = 0
                End If
            End If
            ' The new component stays on the same connection as the returned handset. It starts
            ' active on the return order's sale date, with commission and cash-back totals at
            ' zero.
            drExchangeConnectionComponent.Item("ConnectionID") = drHandsetCCToBeReturned.Item("ConnectionID")

            drExchangeConnectionComponent.Item("ProductID") = drReturnItemProducts(0).Item("ProductID")

            ' The component is tied to whichever exchange line received the unit, either the
            ' existing one that was increased or the new one.
            If Not IsNothing(drExistingExchangeItemProduct) Then
                drExchangeConnectionComponent.Item("SaleOrderDetailID") = drExistingExchangeItemProduct.Item("SaleOrderDetailID")
            ElseIf Not IsNothing(drExchangeItem) Then
                drExchangeConnectionComponent.Item("SaleOrderDetailID") = drExchangeItem.Item("SaleOrderDetailID")
            End If

            drExchangeConnectionComponent.Item("Quantity") = 1
            drExchangeConnectionComponent.Item("TrackableItemID") = drHandsetCCToBeReturned.Item("TrackableItemID")
            drExchangeConnectionComponent.Item("TotalCommissionDue") = 0
            drExchangeConnectionComponent.Item("TotalCommissionPaid") = 0
            drExchangeConnectionComponent.Item("ActivatedDate") = dtReturnOrder.Rows(0).Item("SaleDate")
            drExchangeConnectionComponent.Item("bActive") = True
            drExchangeConnectionComponent.Item("TotalCashBackDue") = 0
            drExchangeConnectionComponent.Item("TotalCashBackPaid") = 0
            drExchangeConnectionComponent.Item("CommissionProviderID") = drHandsetCCToBeReturned.Item("CommissionProviderID")
            drExchangeConnectionComponent.Item("CreatedDate") = Date.Now
            drExchangeConnectionComponent.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drExchangeConnectionComponent.Item("CashBackPaymentTermID") = drHandsetCCToBeReturned.Item("CashBackPaymentTermID")
            drExchangeConnectionComponent.Item("ConnectionDefinitionID") = drHandsetCCToBeReturned.Item("ConnectionDefinitionID")
            drExchangeConnectionComponent.Item("MainConnectionID") = drHandsetCCToBeReturned.Item("MainConnectionID")
            drExchangeConnectionComponent.Item("DealerPrice") = drHandsetCCToBeReturned.Item("DealerPrice")


            ' Only when the returned handset carries a cash-back voucher reference is the user
            ' asked whether to keep it. Answering No leaves the new component with the zero
            ' cash-back totals set above.
            If IIf(IsDBNull(drHandsetCCToBeReturned.Item("CashBackVoucherRefference")), "", drHandsetCCToBeReturned.Item("CashBackVoucherRefference")) <> ("") Then
                If MessageBox.Show("Do you want to remain existing cash back of returned items with new items?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    ' On Yes the voucher, cash back and amount paid move to the new component, and
                    ' the amount due is set to the full CashBack. Both rows are flagged, and the
                    ' new one records the returned component's ID. Clearing the old reference
                    ' leaves the voucher on the new component only.
                    drExchangeConnectionComponent.Item("CashBackVoucherRefference") = drHandsetCCToBeReturned("CashBackVoucherRefference")
                    drExchangeConnectionComponent.Item("TotalCashBackPaid") = drHandsetCCToBeReturned("TotalCashBackPaid")
                    drExchangeConnectionComponent.Item("CashBack") = drHandsetCCToBeReturned("CashBack")
                    drExchangeConnectionComponent.Item("TotalCashBackDue") = drHandsetCCToBeReturned("CashBack")
                    drExchangeConnectionComponent.Item("ReturnConnectionComponentID") = drHandsetCCToBeReturned.Item("ConnectionComponentID")
                    drExchangeConnectionComponent.Item("bRemainExistingCashBack") = 1
                    drHandsetCCToBeReturned.Item("bRemainExistingCashBack") = 1

                    drHandsetCCToBeReturned.Item("CashBackVoucherRefference") = DBNull.Value
                End If

            End If
            ' The gross-profit commission figures are copied as they stand from the returned
            ' component.
            drExchangeConnectionComponent.Item("TotalCommissionDueForGP") = drHandsetCCToBeReturned.Item("TotalCommissionDueForGP")
            drExchangeConnectionComponent.Item("TotalNonSaleStaffCommissionForGP") = drHandsetCCToBeReturned.Item("TotalNonSaleStaffCommissionForGP")

            ' Rows.Find looks up dtProduct by its primary key. Cost is set only when the product
            ' is found, and is otherwise left unset.
            Dim drExchangeProduct As DataRow = dtProduct.Rows.Find(drReturnItemProducts(0).Item("ProductID"))
            If drExchangeProduct IsNot Nothing AndAlso drExchangeProduct.ItemArray.Length > 0 Then
                drExchangeConnectionComponent.Item("Cost") = drExchangeProduct.Item("CostPrice")
            End If
            dtReturnConnectionComponent.Rows.Add(drExchangeConnectionComponent)

            ' Second return order item, for the exchange unit. Its prices, tax and discount come
            ' from the exchange line that received the unit, while repair item, note, site and
            ' location come from the original sold item.
            Dim drReturnExchangeItems As DataRow = dtReturnOrderItem.NewRow
            If Not IsNothing(drExistingExchangeItemProduct) Then
                drReturnExchangeItems.Item("SaleOrderDetailID") = drExistingExchangeItemProduct.Item("SaleOrderDetailID")
                drReturnExchangeItems.Item("Tax") = drExistingExchangeItemProduct.Item("TotalTax")
                drReturnExchangeItems.Item("Discount") = drExistingExchangeItemProduct.Item("DiscountAmount")
                drReturnExchangeItems.Item("CostPrice") = drExistingExchangeItemProduct.Item("CostPrice")
                drReturnExchangeItems.Item("SellingPrice") = drExistingExchangeItemProduct.Item("SellingPrice")
                drReturnExchangeItems.Item("ActualCost") = IIf(IsDBNull(drExistingExchangeItemProduct.Item("ActualCost")), 0, drExistingExchangeItemProduct.Item("ActualCost"))

            ElseIf Not IsNothing(drExchangeItem) Then
                drReturnExchangeItems.Item("SaleOrderDetailID") = drExchangeItem.Item("SaleOrderDetailID")
                drReturnExchangeItems.Item("Tax") = drExchangeItem.Item("TotalTax")
                drReturnExchangeItems.Item("Discount") = drExchangeItem.Item("DiscountAmount")
                drReturnExchangeItems.Item("CostPrice") = drExchangeItem.Item("CostPrice")
                drReturnExchangeItems.Item("SellingPrice") = drExchangeItem.Item("SellingPrice")
                drReturnExchangeItems.Item("ActualCost") = IIf(IsDBNull(drExchangeItem.Item("ActualCost")), 0, drExchangeItem.Item("ActualCost"))

            End If


            drReturnExchangeItems.Item("TrackableItemID") = drHandsetCCToBeReturned.Item("TrackableItemID")
            drReturnExchangeItems.Item("ItemStatusID") = 3 'ReturnInProcess
            drReturnExchangeItems.Item("CreatedDate") = Date.Now
            drReturnExchangeItems.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drReturnExchangeItems.Item("RepairItemID") = drExistingSaleOrderItemTI(0).Item("RepairItemID")
            drReturnExchangeItems.Item("Note") = drExistingSaleOrderItemTI(0).Item("Note")
            drReturnExchangeItems.Item("SiteID") = drExistingSaleOrderItemTI(0).Item("SiteID")
            drReturnExchangeItems.Item("LocationID") = drExistingSaleOrderItemTI(0).Item("LocationID")
            dtReturnOrderItem.Rows.Add(drReturnExchangeItems)

            Dim connectionID As Integer = 0
            ' The ID is taken from the component just built, so it matches the connection of the
            ' returned handset.
            If Not IsNothing(drExchangeConnectionComponent) Then connectionID = CInt(drExchangeConnectionComponent.Item("ConnectionID"))

            ' Runs last, after the exchange line, the component and both item rows are in the
            ' tables it receives.
            frmConsumerReturnOptions.CalculateExchangePriceCommissionCashBack(CInt(drReturnItemProducts(0).Item("ProductID")), connectionID, dtReturnConnectionComponent, dtOriginalConnectionComponent, dtReturnOrderDetail, dtProduct, dtProductClass, bExcludeVat)


            Return True
        Catch ex As Exception
            ' After the message the function returns False, which callers can take as failure.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
End Class
