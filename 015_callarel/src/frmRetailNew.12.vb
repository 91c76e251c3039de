' Adds one or more products to the current retail sale's detail table, either as a new line or by
' changing the quantity of a matching line. For each product ID it refreshes the product cache,
' picks a price from the connectability type or from deposit, deal, buyback or return inputs, and
' applies any connection-component upgrade premium and free-of-charge deduction. It then derives
' quantity, cost, tax, restocking fee and line total. Connection components, sale order items and
' buyback records are linked to the line through SaleOrderDetailID, and totals, gross profit and
' average cost are recalculated after the loop. Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports calritro.Reports
Imports Calritro.View
Imports Calritro.View.Presenter
Imports System.Drawing.Printing
Imports System.IO.Directory
Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Sale Item Related Functions"

    ''' <summary>
    ''' Every product in ProductIDs is added with the same options. With bReturn, dPrice, dTax,
    ''' dDiscount, dRestockingFee, dCostPrice and dDealerPrice carry values from the line being
    ''' returned. bDepositItem treats dPrice as a tax-inclusive amount. IsBuyBackProduct prices the
    ''' line from the tracked item's ActualCost. A lookup on ProductID, the connection flag, the
    ''' return flag and usually SellingPrice decides whether a new row is inserted or matching rows
    ''' get their quantity changed. Repeated calls for the same product at the same price therefore
    ''' build up quantity on one line.
    ''' </summary>
    Public Sub AddItem(ByVal ProductIDs() As Integer, Optional ByVal bReturn As Boolean = False, Optional ByVal TrackableItemID As Integer = 0, Optional ByVal iReturnQty As Integer = 1, Optional ByVal bConnectable As Boolean = False, Optional ByVal dDiscount As Decimal = 0, Optional ByVal dRestockingFee As Decimal = 0, Optional ByVal dPrice As Decimal = 0, Optional ByVal dTax As Decimal = 0, Optional ByVal ConnectionComponentID As Integer = 0, Optional ByVal iReturnReasonID As Object = Nothing, Optional ByVal sReturnComment As Object = Nothing, Optional ByVal bDepositItem As Boolean = False, Optional ByVal dCostPrice As Decimal = 0, Optional ByVal bDeal As Boolean = False, Optional ByVal bDealNonConnectableItem As Boolean = False, Optional ByVal dDealerPrice As Decimal = 0, Optional ByVal iExistingSaleOrderDetailID As Integer = 0, Optional ByVal IsBuyBackProduct As Boolean = False)

        Dim dtEBusinessProcessList As DataTable
        dtEBusinessProcessList = cSession.EBusinessProcessList.Tables("tblEbusinessProcess")
        ' Declared outside the loop because the existing-line branch sets it while looking up the
        ' tracked item and reads it again later in the same iteration when stamping ActualCost on
        ' sale order items.
        Dim datarowTrackableItem As DataRow = Nothing

        Try
            If iFullfilmentSiteID <> 0 Then
                ' If the cache refresh reports failure, the method returns before any row is
                ' touched. A non-zero fulfilment site selects the site-specific refresh.
                If Not mCommon.UpdateProductCacheFulfillmentSite(ProductIDs, iFullfilmentSiteID) Then Return
            Else
                'Go to Common function to update cached product table
                If Not mCommon.UpdateProductCache(ProductIDs) Then Return
            End If

            'Go to Common function to get necessary information
            GetBaseInfo()

            ' The three decimal columns are added on demand because the row code below writes to
            ' them. Writing a missing column on a DataRow throws, so these checks must run before
            ' the loop.
            If Not dtSaleOrderDetail.Columns.Contains("FOCAmountForSale") Then
                Dim pFOCAmountForSaleColumn As New DataColumn("FOCAmountForSale")
                pFOCAmountForSaleColumn.DataType = Type.GetType("System.Decimal")
                dtSaleOrderDetail.Columns.Add(pFOCAmountForSaleColumn)
            End If

            If Not dtSaleOrderDetail.Columns.Contains("UpgradePremiumForSale") Then
                Dim UpgradePremiumForSaleColumn As New DataColumn("UpgradePremiumForSale")
                UpgradePremiumForSaleColumn.DataType = Type.GetType("System.Decimal")
                dtSaleOrderDetail.Columns.Add(UpgradePremiumForSaleColumn)
            End If

            If Not dtSaleOrderDetail.Columns.Contains("FOCAmountBeforeDeductMargin") Then
                Dim FOCAmountBeforeDeductMarginColumn As New DataColumn("FOCAmountBeforeDeductMargin")
                FOCAmountBeforeDeductMarginColumn.DataType = Type.GetType("System.Decimal")
                dtSaleOrderDetail.Columns.Add(FOCAmountBeforeDeductMarginColumn)
            End If

            ' Reused across products and overwritten on each new-row pass, so its value carries no
            ' meaning between products.
            Dim dSellingPrice As Decimal
            ' Keeps the caller's gross deposit amount, because dPrice itself is replaced by the
            ' net figure inside the loop.
            Dim dDepositGrossPrice As Decimal = dPrice
            For Each iProductID As Integer In ProductIDs
                'Retrieve Product Data Row
                Dim dataRowProduct As DataRow = dtProduct.Select("ProductID=" & iProductID)(0)
                Dim dCostPriceWithoutTax As Decimal
                If bDepositItem Then
                    dCostPriceWithoutTax = dDepositGrossPrice
                    ' Strips tax from the gross deposit amount, treating a DBNull rate as 0.
                    ' Example: gross 120 at rate 20 gives 120 / 120 * 100 = 100.
                    ' dCostPriceWithoutTax keeps the gross 120 for the cost and tax steps later.
                    dPrice = dDepositGrossPrice / (IIf(IsDBNull(dataRowProduct("TaxRate")), 0, dataRowProduct("TaxRate")) + 100) * 100
                End If
                'Check if the new item to be added has already exists in the Sale item List
                'If so, Qty will only be increased by 1
                Dim arrExistingProduct As DataRow()
                ' The match includes SellingPrice, so one product at two different prices stays on
                ' two lines. Deposits match on the net dPrice worked out just above.
                If bDepositItem Then
                    arrExistingProduct = dtSaleOrderDetail.Select("ProductID=" & iProductID & " and  bIsConnectable=" & bIsConnection & " and bIsReturn=" & bReturn & " and SellingPrice=" & dPrice)
                ElseIf IsBuyBackProduct Then
                    ' For buybacks, the tracked item's ActualCost becomes the price to match when
                    ' it is non-zero. Otherwise the match ignores price and any buyback line of
                    ' this product with the same flags is reused.
                    Dim decCostPrice As Decimal = 0
                    If TrackableItemID <> 0 Then
                        If dtTrackableItem IsNot Nothing Then
                            If dtTrackableItem.Rows.Count > 0 Then
                                datarowTrackableItem = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)(0)
                                decCostPrice = IIf(IsDBNull(datarowTrackableItem("ActualCost")), 0, datarowTrackableItem("ActualCost"))
                            End If
                        End If
                    End If
                    If decCostPrice <> 0 Then
                        arrExistingProduct = dtSaleOrderDetail.Select("ProductID=" & iProductID & " and bIsConnectable=" & bIsConnection & " and bIsReturn=" & bReturn & " and bBuyback=" & IsBuyBackProduct & " and SellingPrice=" & decCostPrice)
                    Else
                        arrExistingProduct = dtSaleOrderDetail.Select("ProductID=" & iProductID & " and bIsConnectable=" & bIsConnection & " and bIsReturn=" & bReturn & " and bBuyback=" & IsBuyBackProduct)
                    End If
                Else
                    ' The expected price follows the same order as the pricing below. On a return,
                    ' the caller's dPrice is used. With a connection, GetSellingPrice is used;
                    ' without one, the product's RetailPrice. Building the filter calls
                    ' GetSellingPrice even on returns, because IIf evaluates both arguments.
                    arrExistingProduct = dtSaleOrderDetail.Select("ProductID=" & iProductID & " and bIsConnectable=" & bIsConnection & " and bIsReturn=" & bReturn & " and bBuyback=" & IsBuyBackProduct & " and SellingPrice=" & IIf(bIsConnection, IIf(bReturn, dPrice, GetSellingPrice(iProductID)), IIf(bReturn, dPrice, dataRowProduct("RetailPrice"))))
                End If
                Dim iConnectabilityTypeID As Integer = dataRowProduct("ConnectabilityTypeID")
                ' No matching line, so a new detail row is built in full and added to
                ' dtSaleOrderDetail near the end of this branch.
                If arrExistingProduct.Length = 0 Then

                    'If the new item hasn't existed in the Sale item List, retrieve the Product informatin
                    Dim dataRowSaleOrderDetail As DataRow = dtSaleOrderDetail.NewRow
                    With dataRowSaleOrderDetail
                        .Item("SaleOrderID") = iSaleOrderID
                        .Item("ProductID") = dataRowProduct("ProductID")
                        .Item("ProductCode") = dataRowProduct("ProductCode")
                        .Item("ProductName") = dataRowProduct("Name")
                        ' Appending an empty string turns a DBNull supplier code into an empty
                        ' string.
                        .Item("SupplierProductCode") = dataRowProduct("SupplierProductCode") & ""
                        .Item("bIsReturn") = bReturn
                        .Item("MRC") = dataRowProduct("MonthlyCharge")
                        .Item("ProductTypeID") = dataRowProduct("ProductTypeID")
                        'Check if the Product is normal/ free/ connectable    
                        'Connectable products price will need to be retrieved based on Connection
                        'Other products price will retrieved from the price in the product table
                        If iConnectabilityTypeID = 1 Then
                            ' The price comes from the connectability type. Type 1 uses
                            ' RetailPrice rounded to 8 places, type 2 uses GetSellingPrice, and
                            ' type 3 uses GetSellingPrice only while a connection is in progress.
                            ' Any other type leaves dSellingPrice at its value from the previous
                            ' product or at zero.
                            dSellingPrice = Decimal.Round(dataRowProduct("RetailPrice"), 8)
                        ElseIf iConnectabilityTypeID = 2 Then
                            dSellingPrice = GetSellingPrice(dataRowProduct("ProductID"))
                        ElseIf iConnectabilityTypeID = 3 Then
                            If bIsConnection Then
                                dSellingPrice = GetSellingPrice(dataRowProduct("ProductID"))
                            Else
                                dSellingPrice = Decimal.Round(dataRowProduct("RetailPrice"), 8)
                            End If
                        End If

                        ' Overrides apply in this order: deposit, deal, deal non-connectable item,
                        ' buyback, then return. The first flag that is set wins. On a plain sale
                        ' the connectability price above is kept.
                        If bDepositItem Then
                            dSellingPrice = dPrice
                        ElseIf bDeal Then
                            dSellingPrice = GetDealPrice(iProductID)
                        ElseIf bDealNonConnectableItem Then
                            dSellingPrice = dPrice
                        ElseIf IsBuyBackProduct Then
                            If TrackableItemID <> 0 Then
                                If dtTrackableItem IsNot Nothing Then
                                    If dtTrackableItem.Rows.Count > 0 Then
                                        datarowTrackableItem = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)(0)
                                        ' Without a TrackableItemID or loaded tracked items, a
                                        ' buyback keeps the connectability price from above.
                                        dSellingPrice = IIf(IsDBNull(datarowTrackableItem("ActualCost")), 0, datarowTrackableItem("ActualCost"))
                                    End If
                                End If
                            End If

                        Else
                            dSellingPrice = IIf(bReturn, dPrice, dSellingPrice)
                        End If

                        ' Only products that have a component row on the current connection get
                        ' the premium and free-of-charge adjustments. All others take the computed
                        ' price unchanged.
                        If dtConnectionComponent.Select("ConnectionID=" & miConnectionID & "AND ProductID =" & dataRowProduct("ProductID")).Length > 0 Then
                            If (dtConnectionComponent.Columns.Contains("UpgradePremiumForSale")) AndAlso (Not IsDBNull((dtConnectionComponent.Select("ConnectionID=" & miConnectionID & "AND ProductID =" & dataRowProduct("ProductID"))(0)("UpgradePremiumForSale")))) Then

                                Dim iUpgradePremiumForSale As Decimal = Decimal.Round(dtConnectionComponent.Select("ConnectionID=" & miConnectionID & "AND ProductID =" & dataRowProduct("ProductID"))(0)("UpgradePremiumForSale"), 8)
                                Dim dataRowConnectionComponent As Data.DataRow = dtConnectionComponent.Select("ConnectionID=" & miConnectionID & "AND ProductID =" & dataRowProduct("ProductID"))(0)
                                .Item("UpgradePremiumForSale") = iUpgradePremiumForSale
                                ' The upgrade premium is added on top of the price and written
                                ' back to the component's Price so both tables agree. Example: 100
                                ' plus a premium of 25 gives 125.
                                dSellingPrice = dSellingPrice + iUpgradePremiumForSale
                                .Item("SellingPrice") = dSellingPrice
                                dataRowConnectionComponent.Item("Price") = dSellingPrice
                            End If

                            If (dtConnectionComponent.Columns.Contains("FOCAmountForSale")) AndAlso (Not IsDBNull((dtConnectionComponent.Select("ConnectionID=" & miConnectionID & "AND ProductID =" & dataRowProduct("ProductID"))(0)("FOCAmountForSale")))) Then
                                Dim dFOCAmountForSale As Decimal = Decimal.Round(dtConnectionComponent.Select("ConnectionID=" & miConnectionID & "AND ProductID =" & dataRowProduct("ProductID"))(0)("FOCAmountForSale"), 8)
                                Dim dataRowConnectionComponent As Data.DataRow = dtConnectionComponent.Select("ConnectionID=" & miConnectionID & "AND ProductID =" & dataRowProduct("ProductID"))(0)
                                ' The free-of-charge amount is always deducted from the price. The
                                ' threshold test below only decides whether the connection's
                                ' FOCAmount is also changed.
                                .Item("FOCAmountForSale") = dFOCAmountForSale
                                'If it is FOC item with margin then remove FOC amount from sell price
                                Dim dFOCAmountBeforeDeductMargin As Decimal = 0
                                If dtConnection.Select("ConnectionID=" & miConnectionID & "AND SaleOrderID =" & iSaleOrderID).Length > 0 Then
                                    Dim dataRowConnection As Data.DataRow = dtConnection.Select("ConnectionID=" & miConnectionID & "AND SaleOrderID =" & iSaleOrderID)(0)
                                    If dtConnection.Columns.Contains("FOCAmountBeforeDeductMargin") Then
                                        ' The pre-margin amount is read from the connection row
                                        ' for this sale. It stays 0 when there is no such row or
                                        ' column, and then the threshold test below never
                                        ' succeeds.
                                        dFOCAmountBeforeDeductMargin = IIf(IsDBNull(dataRowConnection("FOCAmountBeforeDeductMargin")), 0, dataRowConnection("FOCAmountBeforeDeductMargin"))
                                    End If
                                    .Item("FOCAmountBeforeDeductMargin") = dFOCAmountBeforeDeductMargin
                                End If
                                ' When the pre-margin amount exceeds the current price, the
                                ' connection's FOCAmount is capped at the price before deduction.
                                ' Example: price 50, FOC for sale 20, pre-margin 80. FOCAmount
                                ' becomes 50 and SellingPrice becomes 30.
                                If dFOCAmountBeforeDeductMargin > dSellingPrice Then
                                    If dtConnection.Select("ConnectionID=" & miConnectionID & "AND SaleOrderID =" & iSaleOrderID).Length > 0 Then
                                        Dim dataRowConnection As Data.DataRow = dtConnection.Select("ConnectionID=" & miConnectionID & "AND SaleOrderID =" & iSaleOrderID)(0)
                                        If dtConnection.Columns.Contains("FOCAmount") Then
                                            dataRowConnection.Item("FOCAmount") = dSellingPrice
                                        End If
                                    End If

                                    .Item("SellingPrice") = dSellingPrice - dFOCAmountForSale
                                    dSellingPrice = .Item("SellingPrice")
                                Else
                                    dSellingPrice = dSellingPrice - dFOCAmountForSale
                                    .Item("SellingPrice") = dSellingPrice
                                End If
                                ' Keeps the component's Price equal to the reduced line price.
                                dataRowConnectionComponent.Item("Price") = dSellingPrice

                            Else

                                .Item("SellingPrice") = dSellingPrice
                            End If
                        Else

                            .Item("SellingPrice") = dSellingPrice
                        End If

                        If bReturn Then
                            'Qty = -1 for Return Item
                            'Get Trackbable Item Qty for sell item             
                            .Item("Quantity") = -IIf(GetTrackableQty(dataRowProduct("ProductID"), dSellingPrice, bReturn) = 0, iReturnQty, GetTrackableQty(dataRowProduct("ProductID"), dSellingPrice, bReturn))

                        Else
                            'Qty = 1 for New Product
                            'Get Trackbable Item Qty for sell item
                            .Item("Quantity") = IIf(GetTrackableQty(dataRowProduct("ProductID"), dSellingPrice, False) = 0, 1, GetTrackableQty(dataRowProduct("ProductID"), dSellingPrice, False))

                        End If
                        If IsBuyBackProduct Then
                            ' Buybacks flip the sign, so a buyback sale line starts at -1 and a
                            ' buyback return flips the negated return quantity back to positive.
                            .Item("Quantity") = .Item("Quantity") * -1
                            .Item("bBuyback") = 1
                        Else
                            .Item("bBuyback") = 0
                        End If
                        If bDepositItem Then
                            ' Deposit cost is the gross deposit net of the product's tax rate.
                            ' Example: 120 at rate 20 gives 100.
                            .Item("CostPrice") = dCostPriceWithoutTax / (IIf(IsDBNull(dataRowProduct("TaxRate")), 0, dataRowProduct("TaxRate")) + 100) * 100
                        ElseIf IsBuyBackProduct Then
                            If TrackableItemID <> 0 Then
                                If dtTrackableItem IsNot Nothing Then
                                    If dtTrackableItem.Rows.Count > 0 Then
                                        datarowTrackableItem = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)(0)
                                        .Item("CostPrice") = IIf(IsDBNull(datarowTrackableItem("ActualCost")), 0, datarowTrackableItem("ActualCost"))
                                    End If
                                End If
                            End If
                        Else
                            ' Returns reuse the caller's cost and dealer prices, while sales take
                            ' them from the product. DealerPrice is set only in this branch.
                            .Item("CostPrice") = IIf(bReturn, dCostPrice, dataRowProduct("CostPrice"))
                            .Item("DealerPrice") = IIf(bReturn, dDealerPrice, dataRowProduct("DealerPrice"))
                        End If

                        ' While a connection is being edited, the component's recorded Cost
                        ' replaces any cost set above.
                        If bIsConnectionEdit Then
                            If dtConnectionComponent.Select("ConnectionID=" & miConnectionID & "AND ProductID =" & dataRowProduct("ProductID")).Length > 0 Then
                                Dim dCost As Decimal = dtConnectionComponent.Select("ConnectionID=" & miConnectionID & "AND ProductID =" & dataRowProduct("ProductID"))(0)("Cost")
                                .Item("CostPrice") = dCost
                            End If
                        End If

                        '20080522 Hotfix AS400 1490: In RETAIL, non-tax exempted customers are charged with VAT erroneously
                        If bUseOriginalTaxRate Then
                            ' When bUseOriginalTaxRate is set, dOriginalTaxRate replaces the
                            ' product's rate in every tax figure. A known customer marked VAT
                            ' exempt always gets zero tax.
                            If bDepositItem Then
                                If iCustomerID <> 0 AndAlso bMarkAsVatExempt Then
                                    .Item("TotalTax") = 0
                                Else
                                    ' The tax part of a gross deposit is gross / (rate + 100) *
                                    ' rate. Example: 120 at rate 20 gives 120 / 120 * 20 = 20.
                                    .Item("TotalTax") = (dCostPriceWithoutTax / (dOriginalTaxRate + 100)) * dOriginalTaxRate
                                End If
                            Else
                                If iCustomerID <> 0 AndAlso bMarkAsVatExempt Then
                                    .Item("TotalTax") = 0
                                Else
                                    ' On returns, the caller's dTax is reduced by the tax
                                    ' contained in the gross restocking fee. Example: dTax 4, fee
                                    ' 12, rate 20 gives 4 - 12 * (100 / 120) * 0.2 = 2. Sales take
                                    ' per-unit VAT from mCommon.GetUnitVAT on the line price.
                                    .Item("TotalTax") = IIf(bReturn, dTax + (dRestockingFee * (100 / (dOriginalTaxRate + 100)) * (dOriginalTaxRate / 100) * (-1)), mCommon.GetUnitVAT(dSellingPrice, dOriginalTaxRate, 0, 0))
                                End If
                            End If
                        Else
                            If bDepositItem Then
                                If iCustomerID <> 0 AndAlso bMarkAsVatExempt Then
                                    .Item("TotalTax") = 0
                                Else
                                    .Item("TotalTax") = dCostPriceWithoutTax / (IIf(IsDBNull(dataRowProduct("TaxRate")), 0, dataRowProduct("TaxRate")) + 100) * (IIf(IsDBNull(dataRowProduct("TaxRate")), 0, dataRowProduct("TaxRate")))
                                End If
                            Else
                                If iCustomerID <> 0 AndAlso bMarkAsVatExempt Then
                                    .Item("TotalTax") = 0
                                Else
                                    ' Same calculation as above, using the product's own TaxRate.
                                    ' asdad on the next line receives an identical copy of the
                                    ' value.
                                    .Item("TotalTax") = IIf(bReturn, dTax + (dRestockingFee * (100 / (dataRowProduct("TaxRate") + 100)) * (dataRowProduct("TaxRate") / 100) * (-1)), mCommon.GetUnitVAT(dSellingPrice, dataRowProduct("TaxRate"), 0, 0))
                                    asdad = IIf(bReturn, dTax + (dRestockingFee * (100 / (dataRowProduct("TaxRate") + 100)) * (dataRowProduct("TaxRate") / 100) * (-1)), mCommon.GetUnitVAT(dSellingPrice, dataRowProduct("TaxRate"), 0, 0))
                                End If

                            End If
                        End If

                        ' The stored rate treats DBNull as 0, while the tax and restocking-fee
                        ' formulas read the column directly.
                        .Item("TaxRate") = IIf(IsDBNull(dataRowProduct("TaxRate")), 0, dataRowProduct("TaxRate"))
                        ' Discounts are carried only from a returned line. New sale lines start at
                        ' 0, which leaves room for promotions to set them later.
                        .Item("DiscountAmount") = IIf(bReturn, dDiscount, 0.0)

                        .Item("UnitCashBackRedemptionDiscount") = 0

                        ' The restocking fee is stored net of tax. Example: 12 at rate 20 gives 12
                        ' * 100 / 120 = 10.
                        .Item("Restockingfee") = IIf(bReturn, dRestockingFee * 100 / (100 + dataRowProduct("TaxRate")), 0.0)
                        ' Each money field except tax is rounded to 2 places with midpoint away
                        ' from zero, then multiplied by quantity. Example: price 100, fee 10, tax
                        ' 2, quantity -1 gives -92.
                        .Item("Total") = (Math.Round(.Item("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(.Item("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(.Item("RestockingFee"), 2, MidpointRounding.AwayFromZero) + .Item("TotalTax")) * .Item("Quantity")
                        .Item("IsTrackable") = dataRowProduct("bTrackable")
                        .Item("bIsIntangible") = dataRowProduct("bIntangible")
                        ' A return keeps the caller's connectable flag. A sale takes the form's
                        ' current connection state.
                        .Item("bIsConnectable") = IIf(bReturn, bConnectable, bIsConnection)
                        .Item("bHasPaymentTerm") = dataRowProduct("bHasPaymentTerm")
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        ' Either Nothing or DBNull for the reason or comment is stored as DBNull.
                        .Item("ReturnReasonID") = IIf(IsDBNull(iReturnReasonID) Or iReturnReasonID Is Nothing, DBNull.Value, iReturnReasonID)
                        .Item("ReturnComment") = IIf(IsDBNull(sReturnComment) Or sReturnComment Is Nothing, DBNull.Value, sReturnComment)
                        If iExistingSaleOrderDetailID <> 0 Then
                            .Item("ExistingSaleOrderDetailID") = iExistingSaleOrderDetailID
                        End If
                        ' The new row's SaleOrderDetailID is read here, before the row is added to
                        ' the table, so the value must already be set once NewRow has run.
                        If bReturn Then
                            Dim rowsConnectionComponent As DataRow()
                            rowsConnectionComponent = dtConnectionComponent.Select("ConnectionComponentID=" & ConnectionComponentID)
                            For Each rowConnectionComponentExist As DataRow In rowsConnectionComponent
                                'Update the Sale OrderDetailID for return item  
                                rowConnectionComponentExist.Item("ReturnOrderDetailID") = dataRowSaleOrderDetail.Item("SaleOrderDetailID")
                                rowConnectionComponentExist.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                ' Component rows with a negative ConnectionComponentID have
                                ' ReturnOrderDetailID cleared again right after being linked.
                                If rowConnectionComponentExist.Item("ConnectionComponentID") < 0 Then
                                    rowConnectionComponentExist.Item("ReturnOrderDetailID") = DBNull.Value
                                End If
                            Next
                        Else
                            ' Only component rows added in this session, not yet linked to a
                            ' detail line and for this product, are claimed by the new line.
                            Dim rowsConnectionCom As DataRow() = dtConnectionComponent.Select("SaleOrderDetailID is null and ProductID=" & iProductID, Nothing, DataViewRowState.Added)
                            For Each rowConnectionComponentNew As DataRow In rowsConnectionCom
                                'Update the Sale OrderDetailID for Sale item       
                                rowConnectionComponentNew.Item("SaleOrderDetailID") = dataRowSaleOrderDetail.Item("SaleOrderDetailID")
                                rowConnectionComponentNew.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                If rowConnectionComponentNew.Item("ConnectionComponentID") < 0 Then
                                    rowConnectionComponentNew.Item("ReturnOrderDetailID") = DBNull.Value
                                End If
                            Next
                        End If
                        ' With a tracked item, ActualCost comes from that item. Otherwise it
                        ' copies CostPrice, including any connection-edit cost set above.
                        If TrackableItemID <> 0 Then
                            If dtTrackableItem IsNot Nothing Then
                                If dtTrackableItem.Rows.Count > 0 Then
                                    datarowTrackableItem = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)(0)
                                    If datarowTrackableItem.ItemArray.Length > 0 Then
                                        .Item("ActualCost") = IIf(IsDBNull(datarowTrackableItem("ActualCost")), 0, datarowTrackableItem("ActualCost"))
                                    End If
                                End If
                            End If
                        Else
                            .Item("ActualCost") = .Item("CostPrice")
                        End If

                        'Update the Sale OrderDetailID for the trackable sale item
                        If dataRowProduct("bTrackable") Then
                            If bReturn = False Then
                                ' Tracked sale order items for this TrackableItemID that have no
                                ' detail line yet are attached to this line and given its price,
                                ' tax, discount and cost.
                                Dim drSaleOrderItems() As DataRow = dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID & " and SaleOrderDetailID is null")
                                For Each dataRowSaleOrderItem As DataRow In drSaleOrderItems
                                    dataRowSaleOrderItem.Item("SaleOrderDetailID") = dataRowSaleOrderDetail.Item("SaleOrderDetailID")
                                    dataRowSaleOrderItem.Item("CostPrice") = dataRowSaleOrderDetail.Item("CostPrice")
                                    dataRowSaleOrderItem.Item("SellingPrice") = dataRowSaleOrderDetail.Item("SellingPrice")
                                    dataRowSaleOrderItem.Item("Tax") = dataRowSaleOrderDetail.Item("TotalTax")
                                    dataRowSaleOrderItem.Item("Discount") = dataRowSaleOrderDetail.Item("DiscountAmount")
                                    dataRowSaleOrderItem.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    dataRowSaleOrderItem.Item("ActualCost") = dataRowSaleOrderDetail.Item("ActualCost")
                                Next
                            Else
                                ' On returns, tracked items already linked to a detail line are
                                ' moved onto the return line.
                                Dim drSaleOrderItems() As DataRow = dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID & " and SaleOrderDetailID>0")
                                For Each dataRowSaleOrderItem As DataRow In drSaleOrderItems
                                    dataRowSaleOrderItem.Item("SaleOrderDetailID") = dataRowSaleOrderDetail.Item("SaleOrderDetailID")
                                    dataRowSaleOrderItem.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                Next
                            End If
                            If IsBuyBackProduct Then

                                ' Buyback records in the session cache are pointed at this line
                                ' and given its ActualCost, when that cache table exists.
                                If cSession.dsCache.Tables("tblTrackableItemBuyBack") IsNot Nothing Then
                                    Dim drowsTrackableItemBuyBack As DataRow() = cSession.dsCache.Tables("tblTrackableItemBuyBack").Select("TrackableItemID=" & TrackableItemID)
                                    For Each drowTrackableItemBuyBack As DataRow In drowsTrackableItemBuyBack
                                        drowTrackableItemBuyBack.Item("SaleOrderDetailID") = dataRowSaleOrderDetail.Item("SaleOrderDetailID")
                                        drowTrackableItemBuyBack.Item("ActualCost") = dataRowSaleOrderDetail.Item("ActualCost")
                                    Next
                                End If
                            End If
                        End If
                    End With

                    ' Returns carry the form's current PromotionID and PromotionDiscount onto the
                    ' line before promotions are applied.
                    If bReturn Then
                        dataRowSaleOrderDetail.Item("PromotionID") = PromotionID
                        dataRowSaleOrderDetail.Item("PromotionDiscount") = PromotionDiscount
                    End If
                    ' Promotions run before the row is added to the table and before
                    ' CalculateTotal, so any change they make to the line is included in the
                    ' totals.
                    ApplyPromotions(dataRowSaleOrderDetail, False)
                    Dim bIsStandAloneSale As Boolean = False
                    If Not dtSaleOrder Is Nothing Then
                        If dtSaleOrder.Rows.Count > 0 Then
                            ' When the first sale order row has type 2, the welcome-letter step
                            ' below is skipped.
                            If dtSaleOrder.Rows(0)("SaleOrderTypeID") = 2 Then
                                bIsStandAloneSale = True
                            End If
                        End If
                    End If
                    'Code Added to Attach Welcome letter with sale item----------------------
                    If bIsStandAloneSale = False Then
                        AttachWelcomeLetterTemplateToSaleOrder(dataRowSaleOrderDetail("ProductID"), dataRowSaleOrderDetail("SaleOrderDetailID"))
                    End If
                    ' Ordinary sale lines have CostPrice reset to the product's cost after
                    ' promotions and the welcome-letter step. Deposit, buyback, return and
                    ' connection-edit lines keep the cost worked out earlier.
                    If Not (bDepositItem OrElse IsBuyBackProduct OrElse bReturn OrElse bIsConnectionEdit) Then
                        dataRowSaleOrderDetail.Item("CostPrice") = dataRowProduct("CostPrice")
                    End If
                    ' Only now does the row join dtSaleOrderDetail. Anything above that selects
                    ' from this table cannot see it yet.
                    dtSaleOrderDetail.Rows.Add(dataRowSaleOrderDetail)

                    Dim iSaleOrderDetailID As Integer = CInt(dataRowSaleOrderDetail.Item("SaleOrderDetailID"))
                    ' tempProductTypeId is a form-level field, so the last product processed
                    ' leaves its type there for other code.
                    tempProductTypeId = CInt(cSession.dsCache.Tables("tblProduct").Select("ProductID = " & iProductID)(0)("ProductTypeId"))
                    Dim bTrackable As Boolean = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & iProductID)(0)("btrackable")

                    If IsVoucherMeAllowed Then
                        ' For product type 20, with vouchers allowed, the print option is shown
                        ' and checked, and a voucher placeholder is added against the new detail
                        ' line.
                        If tempProductTypeId = 20 Then
                            chkboxVoucherPrint.Visible = True
                            chkboxVoucherPrint.Checked = True
                            PnlVoucherPrint.Visible = True
                            AddEmptySaleOrderTrackableItemVoucherMe(iProductID, iSaleOrderDetailID)
                        End If
                    End If
                Else
                    ' For an existing line, the voucher placeholder is tied to the first matching
                    ' row.
                    Dim iSaleOrderDetailID As Integer = CInt(arrExistingProduct(0)("SaleOrderDetailID"))
                    tempProductTypeId = CInt(cSession.dsCache.Tables("tblProduct").Select("ProductID = " & iProductID)(0)("ProductTypeId"))
                    Dim bTrackable As Boolean = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & iProductID)(0)("btrackable")

                    If IsVoucherMeAllowed Then
                        If tempProductTypeId = 20 Then
                            chkboxVoucherPrint.Visible = True
                            chkboxVoucherPrint.Checked = True
                            PnlVoucherPrint.Visible = True
                            AddEmptySaleOrderTrackableItemVoucherMe(iProductID, iSaleOrderDetailID)
                        End If

                    End If
                    ' Every row that matched the filter is adjusted, not just the first.
                    For Each dataRowSaleOrderDetail As DataRow In arrExistingProduct

                        'Item already exists in the Sale item list, Qty +1 (If Any)
                        If bReturn Then
                            ' A return adds -iReturnQty, a buyback subtracts 1, and a sale adds 1.
                            ' The total below is recomputed with the new quantity.
                            dataRowSaleOrderDetail.Item("Quantity") += (iReturnQty * -1)
                        ElseIf IsBuyBackProduct Then
                            dataRowSaleOrderDetail.Item("Quantity") -= 1
                        Else
                            dataRowSaleOrderDetail.Item("Quantity") += 1
                        End If

                        If TrackableItemID <> 0 Then
                            If dtTrackableItem IsNot Nothing Then
                                If dtTrackableItem.Rows.Count > 0 Then
                                    Dim decActualCost As Decimal = 0
                                    datarowTrackableItem = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)(0)
                                    ' The new unit ActualCost averages the costs of the items
                                    ' already linked to this line plus the newly tracked item,
                                    ' over the updated quantity. Example: linked costs 50 and 60,
                                    ' new item 70, quantity 3 gives 60.
                                    Dim arrSaleOrderItems As DataRow() = dtSaleOrderItem.Select("SaleOrderDetailID=" & dataRowSaleOrderDetail("SaleOrderDetailID"))
                                    If arrSaleOrderItems.Length > 0 Then
                                        For Each drwSaleOrderItem As DataRow In arrSaleOrderItems
                                            decActualCost += IIf(IsDBNull(drwSaleOrderItem("ActualCost")), 0, drwSaleOrderItem("ActualCost"))
                                        Next
                                    End If
                                    If datarowTrackableItem.ItemArray.Length > 0 Then
                                        dataRowSaleOrderDetail.Item("ActualCost") = (decActualCost + IIf(IsDBNull(datarowTrackableItem("ActualCost")), 0, datarowTrackableItem("ActualCost"))) / Math.Abs(CDec(dataRowSaleOrderDetail("Quantity")))
                                    End If
                                    ' Buyback lines also set SellingPrice to that same average
                                    ' cost.
                                    If IsBuyBackProduct Then
                                        dataRowSaleOrderDetail.Item("SellingPrice") = (decActualCost + IIf(IsDBNull(datarowTrackableItem("ActualCost")), 0, datarowTrackableItem("ActualCost"))) / Math.Abs(CDec(dataRowSaleOrderDetail("Quantity")))
                                    End If
                                End If
                            End If
                        Else
                            ' Without a tracked item, ActualCost becomes the midpoint of the
                            ' line's current cost and the product's CostPrice. Example: 10 and 14
                            ' give 12. DBNull counts as 0.
                            dataRowSaleOrderDetail.Item("ActualCost") = (IIf(IsDBNull(dataRowSaleOrderDetail("ActualCost")), 0, dataRowSaleOrderDetail("ActualCost")) + IIf(IsDBNull(dataRowProduct("CostPrice")), 0, dataRowProduct("CostPrice"))) / 2
                        End If

                        '20080522 Hotfix AS400 1490: In RETAIL, non-tax exempted customers are charged with VAT erroneously
                        If iCustomerID <> 0 AndAlso bMarkAsVatExempt Then
                            ' On returns, the restocking fee adds to any fee already on the line.
                            ' For a VAT-exempt customer the gross fee is added; otherwise its net
                            ' part is added, so 12 at rate 20 adds 10.
                            dataRowSaleOrderDetail.Item("Restockingfee") += IIf(bReturn, dRestockingFee, 0.0)
                        Else
                            dataRowSaleOrderDetail.Item("Restockingfee") += IIf(bReturn, dRestockingFee * 100 / (100 + dataRowProduct("TaxRate")), 0.0)
                        End If
                        ' TotalTax stays a per-unit amount, so it is multiplied by the new
                        ' quantity just like the price.
                        dataRowSaleOrderDetail.Item("Total") = (Math.Round(dataRowSaleOrderDetail.Item("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(dataRowSaleOrderDetail.Item("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(dataRowSaleOrderDetail.Item("Restockingfee"), 2, MidpointRounding.AwayFromZero) + dataRowSaleOrderDetail.Item("TotalTax")) * dataRowSaleOrderDetail.Item("Quantity")
                        If bReturn Then
                            Dim rowsConnectionComponent As DataRow()
                            ' Components for the returned item are linked to this line. Unlike the
                            ' new-row path, negative component IDs keep the link here.
                            rowsConnectionComponent = dtConnectionComponent.Select("ConnectionComponentID=" & ConnectionComponentID)
                            For Each rowConnectionComponentExist As DataRow In rowsConnectionComponent
                                'Update the Sale OrderDetailID for return item  
                                rowConnectionComponentExist.Item("ReturnOrderDetailID") = dataRowSaleOrderDetail.Item("SaleOrderDetailID")
                                rowConnectionComponentExist.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            Next
                        Else
                            ' Unlinked components added for this product in this session are
                            ' attached to the existing line.
                            Dim rowsConnectionCom As DataRow() = dtConnectionComponent.Select("SaleOrderDetailID is null and ProductID=" & iProductID, Nothing, DataViewRowState.Added)
                            For Each rowConnectionComponentNew As DataRow In rowsConnectionCom
                                'Update the Sale OrderDetailID for Sale item       
                                rowConnectionComponentNew.Item("SaleOrderDetailID") = dataRowSaleOrderDetail.Item("SaleOrderDetailID")
                                rowConnectionComponentNew.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            Next
                        End If

                        'Update the Sale OrderDetailID for the trackable sale item
                        If dataRowProduct("bTrackable") Then
                            If bReturn = False Then
                                ' Newly tracked, unlinked items take this line's price fields.
                                ' ActualCost comes from the tracked item found earlier in this
                                ' iteration.
                                Dim drSaleOrderItems() As DataRow = dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID & " and SaleOrderDetailID is null")
                                For Each dataRowSaleOrderItem As DataRow In drSaleOrderItems
                                    dataRowSaleOrderItem.Item("SaleOrderDetailID") = dataRowSaleOrderDetail.Item("SaleOrderDetailID")
                                    dataRowSaleOrderItem.Item("CostPrice") = dataRowSaleOrderDetail.Item("CostPrice")
                                    dataRowSaleOrderItem.Item("SellingPrice") = dataRowSaleOrderDetail.Item("SellingPrice")
                                    dataRowSaleOrderItem.Item("Tax") = dataRowSaleOrderDetail.Item("TotalTax")
                                    dataRowSaleOrderItem.Item("Discount") = dataRowSaleOrderDetail.Item("DiscountAmount")
                                    dataRowSaleOrderItem.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    If TrackableItemID <> 0 Then
                                        If dtTrackableItem IsNot Nothing Then
                                            If dtTrackableItem.Rows.Count > 0 Then
                                                If datarowTrackableItem.ItemArray.Length > 0 Then
                                                    dataRowSaleOrderItem.Item("ActualCost") = IIf(IsDBNull(datarowTrackableItem("ActualCost")), 0, datarowTrackableItem("ActualCost"))
                                                End If
                                            End If
                                        End If
                                    End If

                                Next
                            Else
                                ' On returns, tracked items already linked to a detail line are
                                ' moved onto this line.
                                Dim drSaleOrderItems() As DataRow = dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID & " and SaleOrderDetailID>0")
                                For Each dataRowSaleOrderItem As DataRow In drSaleOrderItems
                                    dataRowSaleOrderItem.Item("SaleOrderDetailID") = dataRowSaleOrderDetail.Item("SaleOrderDetailID")
                                    dataRowSaleOrderItem.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                Next
                            End If
                            If IsBuyBackProduct Then
                                If cSession.dsCache.Tables("tblTrackableItemBuyBack") IsNot Nothing Then
                                    ' Buyback cache records for the tracked item are linked to
                                    ' this line, and their ActualCost is refreshed from the
                                    ' tracked item.
                                    Dim drowsTrackableItemBuyBack As DataRow() = cSession.dsCache.Tables("tblTrackableItemBuyBack").Select("TrackableItemID=" & TrackableItemID)
                                    For Each drowTrackableItemBuyBack As DataRow In drowsTrackableItemBuyBack
                                        drowTrackableItemBuyBack.Item("SaleOrderDetailID") = dataRowSaleOrderDetail.Item("SaleOrderDetailID")
                                        If TrackableItemID <> 0 Then
                                            If dtTrackableItem IsNot Nothing Then
                                                If dtTrackableItem.Rows.Count > 0 Then
                                                    datarowTrackableItem = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)(0)
                                                    drowTrackableItemBuyBack.Item("ActualCost") = IIf(IsDBNull(datarowTrackableItem("ActualCost")), 0, datarowTrackableItem("ActualCost"))
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        End If

                    Next
                End If
            Next
            ' A non-zero kit fund discount is spread across lines again now that quantities and
            ' prices have changed.
            If dDecKitFundDiscountAmount <> 0 Then AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, False)
            ' The order matters: totals are recomputed first, then gross profit from them, then
            ' average cost.
            CalculateTotal()
            CalculateGP()
            InitializeAverageCost()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

End Class
