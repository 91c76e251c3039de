' Reprices a connection's components after a product is exchanged on a consumer return. It writes
' new price, commission, cash back and cost into the return component rows, then resets selling
' price, tax and total on each linked return order detail row. A first pass over the connection's
' return components records which row is the handset and which is the tariff or upgrade, and
' reprices an exchanged product of any other type directly. A second stage runs only when the
' exchanged product is that handset or tariff. It finds the partner product among the original
' components and fetches pricing for the pair from the web service. All tables are edited in
' place, and tax follows TaxRuleID and the mbExcludeVat flag.
Option Compare Text

Imports calritro.cardtransaction.clsCardTransactionSql_14_15_16_17
Imports System.Data.SqlClient
Imports Calritro.View.Common

Partial Public Class frmConsumerReturnOptions
    Inherits callarel.frmBase


    ''' <summary>
    ''' Results come back only as changes to rows of dtReturnConnectionComponent and
    ''' dtReturnOrderDetail; dtOriginalConnectionComponent, dtProduct and dtProductClass are used
    ''' here only for lookups. Nothing is returned, and failures are not rethrown to the caller.
    ''' </summary>
    Public Shared Sub CalculateExchangePriceCommissionCashBack(ByVal iExchangedProductID As Integer, ByVal iConnectionID As Integer, ByRef dtReturnConnectionComponent As DataTable, ByRef dtOriginalConnectionComponent As DataTable, ByRef dtReturnOrderDetail As DataTable, ByRef dtProduct As DataTable, ByRef dtProductClass As DataTable, Optional ByVal mbExcludeVat As Boolean = False)

        'input: exchanged return product id, 
        Try
            ' Holds the table returned by the handset-tariff web service lookup. Only its first
            ' row is used, so an empty result throws at Rows(0) and ends the whole method in the
            ' Catch block.
            Dim dtHandsetTariffPriceCommissionCashBack As DataTable
            Dim drHandsetTariffPriceCommissionCashBack As DataRow
            
            ' lPrice, lCommission, lCashBack and lCost are reused for every component written
            ' below, so each set must be written to its rows before the next lookup overwrites it.
            Dim lPrice As Decimal
            Dim lCashBack As Decimal
            Dim lCommission As Decimal
            Dim lCost As Decimal
            Dim dblDiscountAmount, dblLineTax As Decimal
            Dim iQuantity As Integer
            Dim drConnectionComponentHandset As DataRow
            Dim drConnectionComponentTariff As DataRow
            ' These stay 0 unless the first pass finds a handset or tariff row, and the zero
            ' checks below rely on that default to pick which branch runs.
            Dim iNewHandsetProductID As Integer
            Dim iNewTariffProductID As Integer
            ' Set from the return tariff row, or in the handset-only branch from the original
            ' tariff row, and passed to the pairing lookup.
            Dim iNewTariffCommissionProviderID As Integer
            Dim drConnectionComponent As DataRow() 'common component 
            Dim drreturnConnectionComponent As DataRow() 'Return component
            Dim drCurrentConnectionComponent As DataRow 'Current component
            Dim drSaleOrderDetail As DataRow
            Dim iExchangedTariffProductID As Integer
            Dim iExchangedHandsetProductID As Integer
            Dim drSaleOrderDetailRow() As DataRow
            ' Gets the rows of the return component table that belong to this connection. With
            ' none there is nothing to reprice, so the method leaves every table untouched.
            drreturnConnectionComponent = FindConnectionComponentC(iConnectionID, dtReturnConnectionComponent)
            'for handset product only replacement  
            If drreturnConnectionComponent.Length = 0 Then Exit Sub
            ' If the connection holds more than one handset or tariff row, the last one seen wins,
            ' because each match overwrites the product id and row reference.
            For Each drCurrentConnectionComponent In drreturnConnectionComponent
                ' The category comes from frmConsumerReturn.GetProductType using dtProduct and
                ' dtProductClass, and the branch taken depends only on that result.
                Select Case frmConsumerReturn.GetProductType(CInt(drCurrentConnectionComponent("ProductID")), dtProduct, dtProductClass)
                    Case clsCommonComponents.ProductCategory.Handset
                        iNewHandsetProductID = CInt(drCurrentConnectionComponent("ProductID"))
                        drConnectionComponentHandset = drCurrentConnectionComponent
                    ' Upgrade products are treated exactly like tariffs, both here and in the
                    ' lookup of original components below.
                    Case clsCommonComponents.ProductCategory.Tariff, clsCommonComponents.ProductCategory.Upgrade
                        iNewTariffProductID = CInt(drCurrentConnectionComponent("ProductID"))
                        iNewTariffCommissionProviderID = CInt(drCurrentConnectionComponent("CommissionProviderID"))
                        drConnectionComponentTariff = drCurrentConnectionComponent
                    Case Else
                        ' A product of any other type is repriced on its own here, and only when
                        ' it is the exchanged product; its price does not depend on a
                        ' handset-tariff pairing.
                        If drCurrentConnectionComponent("ProductID") = iExchangedProductID Then
                            ' Uses the product and its commission provider to get standalone
                            ' figures, which are then copied straight onto the component row.
                            GetProductPriceCommissionCashBack(CInt(drCurrentConnectionComponent("ProductID")), CInt(drCurrentConnectionComponent("CommissionProviderID")), lPrice, lCommission, lCashBack, lCost)
                            drCurrentConnectionComponent("Price") = lPrice
                            drCurrentConnectionComponent("Commission") = lCommission
                            drCurrentConnectionComponent("CashBack") = lCashBack
                            drCurrentConnectionComponent("Cost") = lCost
                            ' A component without a SaleOrderDetailID has no order line, so only
                            ' the component row changes.
                            If Not IsDBNull(drCurrentConnectionComponent("SaleOrderDetailID")) Then
                                'next catch the orderdetail row and replace the selling price and tax and total 
                                drSaleOrderDetailRow = FindSaleOrderDetail(CInt(drCurrentConnectionComponent("SaleOrderDetailID")), dtReturnOrderDetail)
                                For Each drSaleOrderDetail In drSaleOrderDetailRow
                                    ' The new price is written before the total is computed,
                                    ' because the total below reads SellingPrice back from the row
                                    ' rather than using lPrice.
                                    drSaleOrderDetail("SellingPrice") = lPrice
                                    ' With VAT excluded, the line tax is forced to 0 whatever
                                    ' TaxRate says, so the total is just price less discount,
                                    ' times quantity.
                                    If mbExcludeVat Then
                                        drSaleOrderDetail("TotalTax") = 0
                                    Else
                                        ' TaxRuleID 1 uses CalculateTax and 2 uses
                                        ' mCommon.GetUnitVAT. Any other value leaves TotalTax, and
                                        ' further down Total, exactly as they were.
                                        If TaxRuleID = 1 Then
                                            drSaleOrderDetail("TotalTax") = CalculateTax(lPrice, CDec(drSaleOrderDetail("TaxRate")))
                                        ElseIf TaxRuleID = 2 Then
                                            drSaleOrderDetail("TotalTax") = mCommon.GetUnitVAT(lPrice, CDec(drSaleOrderDetail("TaxRate")), 0, 0)
                                        End If
                                    End If


                                    'recalculate total
                                    iQuantity = CInt(IIf(IsDBNull(drSaleOrderDetail("Quantity")), 0, drSaleOrderDetail("Quantity")))
                                    'new change 15 nov: applying discount to unit price will result in too many decimal

                                    Dim dblSellingPrice As Decimal = CDec(IIf(IsDBNull(drSaleOrderDetail("SellingPrice")), 0, drSaleOrderDetail("SellingPrice")))
                                    ' Null discount, tax and quantity count as 0, so a line with
                                    ' no quantity ends with a total of 0.
                                    dblDiscountAmount = CDec(IIf(IsDBNull(drSaleOrderDetail("DiscountAmount")), 0, drSaleOrderDetail("DiscountAmount")))
                                    dblLineTax = CDec(IIf(IsDBNull(drSaleOrderDetail("TotalTax")), 0, drSaleOrderDetail("TotalTax")))
                                    ' Rule 1 uses the values unrounded. For example, price 100,
                                    ' discount 10, tax 18 and quantity 2 give (100 - 10 + 18) * 2
                                    ' = 216.
                                    If TaxRuleID = 1 Then
                                        drSaleOrderDetail("Total") = ((dblSellingPrice - dblDiscountAmount + dblLineTax) * iQuantity)
                                    ElseIf TaxRuleID = 2 Then
                                        ' Rule 2 rounds price and discount to two places, halves
                                        ' away from zero, but not the tax. For example, price
                                        ' 99.995, discount 4.125, tax 19.2 and quantity 1 give
                                        ' (100.00 - 4.13 + 19.2) * 1 = 115.07.
                                        drSaleOrderDetail("Total") = ((Math.Round(dblSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(dblDiscountAmount, 2, MidpointRounding.AwayFromZero) + dblLineTax) * iQuantity)

                                    End If
                                Next
                            End If
                        End If

                End Select
            Next
            'end of working with return connectioncomponent
            'next working with newconnectioncomponent for handset, commission, cashback
            If iExchangedProductID <> iNewHandsetProductID AndAlso iExchangedProductID <> iNewTariffProductID Then
                Exit Sub
            ElseIf iNewHandsetProductID > 0 AndAlso iNewTariffProductID = 0 Then
                drConnectionComponent = FindConnectionComponentC(iConnectionID, dtOriginalConnectionComponent)
                ' Stops at the first tariff or upgrade found, and takes its commission provider
                ' for the lookup.
                For Each drCurrentConnectionComponent In drConnectionComponent
                    Select Case frmConsumerReturn.GetProductType(CInt(drCurrentConnectionComponent("ProductID")), dtProduct, dtProductClass)
                        Case clsCommonComponents.ProductCategory.Tariff, clsCommonComponents.ProductCategory.Upgrade
                            iExchangedTariffProductID = CInt(drCurrentConnectionComponent("ProductID"))
                            iNewTariffCommissionProviderID = CInt(drCurrentConnectionComponent("CommissionProviderID"))
                            Exit For
                    End Select
                Next
                ' Without an original tariff no pairing price can be fetched, so the handset row
                ' and its order line keep their current values.
                If iExchangedTariffProductID > 0 Then
                    ' Looks up pricing for the new handset combined with the original tariff,
                    ' scoped by the logged-in site and dealer code.
                    dtHandsetTariffPriceCommissionCashBack = Common.oWS.HandsetTariffPriceCommissionCashBackList(cSession.LogedInSiteID, iNewHandsetProductID, iExchangedTariffProductID, iNewTariffCommissionProviderID, cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")
                    drHandsetTariffPriceCommissionCashBack = dtHandsetTariffPriceCommissionCashBack.Rows(0)
                    ' A missing pairing price becomes -1, and the handset's RetailPrice from
                    ' dtProduct is then used instead. A stored price of exactly -1 takes the same
                    ' path, and a handset absent from dtProduct throws into the Catch block.
                    lPrice = CDec(IIf(IsDBNull(dtHandsetTariffPriceCommissionCashBack.Rows(0)("HandsetTariffPrice")), -1, dtHandsetTariffPriceCommissionCashBack.Rows(0)("HandsetTariffPrice")))
                    ' why do we need to add 0 retailprice with -1 if GP
                    If lPrice = -1 Then
                        lPrice = CDec(dtProduct.Select("ProductID=" & iNewHandsetProductID)(0)("RetailPrice"))
                    End If
                    ' Handset commission prefers the country figure, then the category figure,
                    ' then 0.
                    lCommission = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetCountryCommission")), IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetCategoryCommission")), 0, drHandsetTariffPriceCommissionCashBack("HandsetCategoryCommission")), drHandsetTariffPriceCommissionCashBack("HandsetCountryCommission")))
                    lCashBack = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetCashBack")), 0, drHandsetTariffPriceCommissionCashBack("HandsetCashBack")))
                    lCost = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetCostPrice")), 0, drHandsetTariffPriceCommissionCashBack("HandsetCostPrice")))
                    drConnectionComponentHandset("Price") = lPrice
                    drConnectionComponentHandset("Commission") = lCommission
                    ' Cash back is copied only when the handset row has a voucher reference;
                    ' otherwise its existing CashBack is kept. Price, Commission and Cost are
                    ' always replaced.
                    If IIf(IsDBNull(drConnectionComponentHandset("CashBackVoucherRefference")), "", drConnectionComponentHandset("CashBackVoucherRefference")) <> "" Then
                        drConnectionComponentHandset("CashBack") = lCashBack
                    End If
                    drConnectionComponentHandset("Cost") = lCost
                    If Not IsDBNull(drConnectionComponentHandset("SaleOrderDetailID")) Then
                        'next catch the orderdetail row and replace the selling price and tax and total 
                        drSaleOrderDetailRow = FindSaleOrderDetail(CInt(drConnectionComponentHandset("SaleOrderDetailID")), dtReturnOrderDetail)
                        For Each drSaleOrderDetail In drSaleOrderDetailRow

                            ' Same selling price, tax and total recalculation as in the first
                            ' pass, applied to the handset's order line.
                            drSaleOrderDetail("SellingPrice") = lPrice
                            If mbExcludeVat Then
                                drSaleOrderDetail("TotalTax") = 0
                            Else

                                If TaxRuleID = 1 Then
                                    drSaleOrderDetail("TotalTax") = CalculateTax(lPrice, CDec(drSaleOrderDetail("TaxRate")))
                                ElseIf TaxRuleID = 2 Then
                                    drSaleOrderDetail("TotalTax") = mCommon.GetUnitVAT(lPrice, CDec(drSaleOrderDetail("TaxRate")), 0, 0)
                                End If
                            End If

                            'recalculate total
                            iQuantity = CInt(IIf(IsDBNull(drSaleOrderDetail("Quantity")), 0, drSaleOrderDetail("Quantity")))
                            Dim dblSellingPrice As Decimal = CDec(IIf(IsDBNull(drSaleOrderDetail("SellingPrice")), 0, drSaleOrderDetail("SellingPrice")))
                            dblDiscountAmount = CDec(IIf(IsDBNull(drSaleOrderDetail("DiscountAmount")), 0, drSaleOrderDetail("DiscountAmount")))
                            dblLineTax = CDec(IIf(IsDBNull(drSaleOrderDetail("TotalTax")), 0, drSaleOrderDetail("TotalTax")))
                            If TaxRuleID = 1 Then
                                drSaleOrderDetail("Total") = ((dblSellingPrice - dblDiscountAmount + dblLineTax) * iQuantity)

                            ElseIf TaxRuleID = 2 Then
                                drSaleOrderDetail("Total") = ((Math.Round(dblSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(dblDiscountAmount, 2, MidpointRounding.AwayFromZero) + dblLineTax) * iQuantity)

                            End If
                        Next
                    End If
                End If
            ElseIf iNewTariffProductID > 0 AndAlso iNewHandsetProductID = 0 Then
                ' Only a tariff was found among the return components, so the handset it pairs
                ' with is taken from the connection's original components. The commission provider
                ' stays the one on the new tariff row.
                drConnectionComponent = FindConnectionComponentC(iConnectionID, dtOriginalConnectionComponent) 'find the new connection component
                For Each drCurrentConnectionComponent In drConnectionComponent
                    Select Case frmConsumerReturn.GetProductType(CInt(drCurrentConnectionComponent("ProductID")), dtProduct, dtProductClass)
                        Case clsCommonComponents.ProductCategory.Handset
                            ' The first handset found is used and the search stops there.
                            iExchangedHandsetProductID = CType(drCurrentConnectionComponent("ProductID"), Integer)
                            Exit For
                    End Select
                Next

                ' Without an original handset no pairing data is fetched, and the tariff row is
                ' left as it was.
                If iExchangedHandsetProductID > 0 Then
                    dtHandsetTariffPriceCommissionCashBack = Common.oWS.HandsetTariffPriceCommissionCashBackList(cSession.LogedInSiteID, iExchangedHandsetProductID, iNewTariffProductID, iNewTariffCommissionProviderID, cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")
                    drHandsetTariffPriceCommissionCashBack = dtHandsetTariffPriceCommissionCashBack.Rows(0)
                    ' The tariff itself is always priced at 0. Its order line therefore gets a
                    ' selling price of 0, tax computed on 0, and a total of (0 - discount + tax) *
                    ' quantity.
                    lPrice = 0
                    ' Tariff commission prefers the handset-tariff figure, then the tariff country
                    ' figure, then the tariff category figure, then 0. Cash back likewise prefers
                    ' the handset-tariff figure over the plain tariff figure.
                    lCommission = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommission")), IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCountryCommission")), IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCategoryCommission")), 0, drHandsetTariffPriceCommissionCashBack("TariffCategoryCommission")), drHandsetTariffPriceCommissionCashBack("TariffCountryCommission")), drHandsetTariffPriceCommissionCashBack("HandsetTariffCommission")))
                    lCashBack = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCashBack")), IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCashBack")), 0, drHandsetTariffPriceCommissionCashBack("TariffCashBack")), drHandsetTariffPriceCommissionCashBack("HandsetTariffCashBack")))
                    lCost = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCostPrice")), 0, drHandsetTariffPriceCommissionCashBack("TariffCostPrice")))
                    drConnectionComponentTariff("Price") = lPrice
                    drConnectionComponentTariff("Commission") = lCommission
                    ' Unlike the handset, the tariff's cash back is replaced whether or not a
                    ' voucher reference exists.
                    drConnectionComponentTariff("CashBack") = lCashBack
                    drConnectionComponentTariff("Cost") = lCost
                    If Not IsDBNull(drConnectionComponentTariff("SaleOrderDetailID")) Then
                        'next catch the orderdetail row and replace the selling price and tax and total 
                        drSaleOrderDetailRow = FindSaleOrderDetail(CInt(drConnectionComponentTariff("SaleOrderDetailID")), dtReturnOrderDetail)
                        For Each drSaleOrderDetail In drSaleOrderDetailRow
                            ' Recalculates the tariff's order line with the same tax and total
                            ' rules as above, here starting from a selling price of 0.
                            drSaleOrderDetail("SellingPrice") = lPrice
                            If mbExcludeVat Then
                                drSaleOrderDetail("TotalTax") = 0
                            Else
                                If TaxRuleID = 1 Then
                                    drSaleOrderDetail("TotalTax") = CalculateTax(lPrice, CDec(drSaleOrderDetail("TaxRate")))
                                ElseIf TaxRuleID = 2 Then
                                    drSaleOrderDetail("TotalTax") = mCommon.GetUnitVAT(lPrice, CDec(drSaleOrderDetail("TaxRate")), 0, 0)
                                End If
                            End If

                            'recalculate total
                            iQuantity = CInt(IIf(IsDBNull(drSaleOrderDetail("Quantity")), 0, drSaleOrderDetail("Quantity")))
                            Dim dblSellingPrice As Decimal = CDec(IIf(IsDBNull(drSaleOrderDetail("SellingPrice")), 0, drSaleOrderDetail("SellingPrice")))
                            dblDiscountAmount = CDec(IIf(IsDBNull(drSaleOrderDetail("DiscountAmount")), 0, drSaleOrderDetail("DiscountAmount")))
                            dblLineTax = CDec(IIf(IsDBNull(drSaleOrderDetail("TotalTax")), 0, drSaleOrderDetail("TotalTax")))
                            If TaxRuleID = 1 Then
                                ' From a price of 0 the total is driven only by discount and tax.
                                ' For example, discount 5, tax 0 and quantity 1 give (0 - 5 + 0) *
                                ' 1 = -5.
                                drSaleOrderDetail("Total") = ((dblSellingPrice - dblDiscountAmount + dblLineTax) * iQuantity)

                            ElseIf TaxRuleID = 2 Then
                                drSaleOrderDetail("Total") = ((Math.Round(dblSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(dblDiscountAmount, 2, MidpointRounding.AwayFromZero) + dblLineTax) * iQuantity)

                            End If
                        Next
                    End If
                End If

            ElseIf iNewHandsetProductID > 0 AndAlso iNewTariffProductID > 0 Then
                ' Both a new handset and a new tariff are in the return components. One lookup for
                ' that exact pair prices both rows, handset first and tariff second.
                dtHandsetTariffPriceCommissionCashBack = Common.oWS.HandsetTariffPriceCommissionCashBackList(cSession.LogedInSiteID, iNewHandsetProductID, iNewTariffProductID, iNewTariffCommissionProviderID, cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")
                drHandsetTariffPriceCommissionCashBack = dtHandsetTariffPriceCommissionCashBack.Rows(0)
                ' Same -1 fallback to RetailPrice as in the handset-only branch.
                lPrice = CDec(IIf(IsDBNull(dtHandsetTariffPriceCommissionCashBack.Rows(0)("HandsetTariffPrice")), -1, dtHandsetTariffPriceCommissionCashBack.Rows(0)("HandsetTariffPrice")))
                ' why do we need to add 0 retailprice with -1 if GP
                If lPrice = -1 Then
                    lPrice = CDec(dtProduct.Select("ProductID=" & iNewHandsetProductID)(0)("RetailPrice"))
                End If
                lCommission = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetCountryCommission")), IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetCategoryCommission")), 0, drHandsetTariffPriceCommissionCashBack("HandsetCategoryCommission")), drHandsetTariffPriceCommissionCashBack("HandsetCountryCommission")))
                lCashBack = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetCashBack")), 0, drHandsetTariffPriceCommissionCashBack("HandsetCashBack")))
                lCost = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetCostPrice")), 0, drHandsetTariffPriceCommissionCashBack("HandsetCostPrice")))
                drConnectionComponentHandset("Price") = lPrice
                drConnectionComponentHandset("Commission") = lCommission
                If IIf(IsDBNull(drConnectionComponentHandset("CashBackVoucherRefference")), "", drConnectionComponentHandset("CashBackVoucherRefference")) <> "" Then
                    drConnectionComponentHandset("CashBack") = lCashBack
                End If

                drConnectionComponentHandset("Cost") = lCost
                ' Only this branch, where both products are new, also records the handset
                ' commission as TotalCommissionDueForGP.
                drConnectionComponentHandset("TotalCommissionDueForGP") = lCommission

                If Not IsDBNull(drConnectionComponentHandset("SaleOrderDetailID")) Then
                    'next catch the orderdetail row and replace the selling price and tax and total 
                    drSaleOrderDetailRow = FindSaleOrderDetail(CInt(drConnectionComponentHandset("SaleOrderDetailID")), dtReturnOrderDetail)
                    For Each drSaleOrderDetail In drSaleOrderDetailRow
                        ' The handset's order line is updated before lPrice is reset, because the
                        ' tariff figures below overwrite the shared variables.
                        drSaleOrderDetail("SellingPrice") = lPrice
                        If mbExcludeVat Then
                            drSaleOrderDetail("TotalTax") = 0
                        Else
                            If TaxRuleID = 1 Then
                                drSaleOrderDetail("TotalTax") = CalculateTax(lPrice, CDec(drSaleOrderDetail("TaxRate")))
                            ElseIf TaxRuleID = 2 Then
                                drSaleOrderDetail("TotalTax") = mCommon.GetUnitVAT(lPrice, CDec(drSaleOrderDetail("TaxRate")), 0, 0)
                            End If
                        End If

                        'recalculate total
                        iQuantity = CInt(IIf(IsDBNull(drSaleOrderDetail("Quantity")), 0, drSaleOrderDetail("Quantity")))
                        Dim dblSellingPrice As Decimal = CDec(IIf(IsDBNull(drSaleOrderDetail("SellingPrice")), 0, drSaleOrderDetail("SellingPrice")))
                        dblDiscountAmount = CDec(IIf(IsDBNull(drSaleOrderDetail("DiscountAmount")), 0, drSaleOrderDetail("DiscountAmount")))
                        dblLineTax = CDec(IIf(IsDBNull(drSaleOrderDetail("TotalTax")), 0, drSaleOrderDetail("TotalTax")))
                        If TaxRuleID = 1 Then
                            drSaleOrderDetail("Total") = ((dblSellingPrice - dblDiscountAmount + dblLineTax) * iQuantity)

                        ElseIf TaxRuleID = 2 Then
                            drSaleOrderDetail("Total") = ((Math.Round(dblSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(dblDiscountAmount, 2, MidpointRounding.AwayFromZero) + dblLineTax) * iQuantity)

                        End If
                    Next
                End If
                ' From here the same first row supplies the tariff figures, so the handset values
                ' above must already be stored on their rows.
                lPrice = 0
                lCommission = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommission")), IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCountryCommission")), IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCategoryCommission")), 0, drHandsetTariffPriceCommissionCashBack("TariffCategoryCommission")), drHandsetTariffPriceCommissionCashBack("TariffCountryCommission")), drHandsetTariffPriceCommissionCashBack("HandsetTariffCommission")))
                lCashBack = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCashBack")), IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCashBack")), 0, drHandsetTariffPriceCommissionCashBack("TariffCashBack")), drHandsetTariffPriceCommissionCashBack("HandsetTariffCashBack")))
                lCost = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCostPrice")), 0, drHandsetTariffPriceCommissionCashBack("TariffCostPrice")))
                drConnectionComponentTariff("Price") = lPrice
                drConnectionComponentTariff("Commission") = lCommission
                drConnectionComponentTariff("CashBack") = lCashBack
                drConnectionComponentTariff("Cost") = lCost
                ' The tariff's order line, if any, is recalculated from a selling price of 0,
                ' exactly as in the tariff-only branch.
                If Not IsDBNull(drConnectionComponentTariff("SaleOrderDetailID")) Then
                    'next catch the orderdetail row and replace the selling price and tax and total 
                    drSaleOrderDetailRow = FindSaleOrderDetail(CInt(drConnectionComponentTariff("SaleOrderDetailID")), dtReturnOrderDetail)
                    For Each drSaleOrderDetail In drSaleOrderDetailRow
                        drSaleOrderDetail("SellingPrice") = lPrice
                        If mbExcludeVat Then
                            drSaleOrderDetail("TotalTax") = 0
                        Else
                            If TaxRuleID = 1 Then
                                drSaleOrderDetail("TotalTax") = CalculateTax(lPrice, CDec(drSaleOrderDetail("TaxRate")))
                            ElseIf TaxRuleID = 2 Then
                                drSaleOrderDetail("TotalTax") = mCommon.GetUnitVAT(lPrice, CDec(drSaleOrderDetail("TaxRate")), 0, 0)
                            End If
                        End If

                        'recalculate total
                        iQuantity = CInt(IIf(IsDBNull(drSaleOrderDetail("Quantity")), 0, drSaleOrderDetail("Quantity")))
                        Dim dblSellingPrice As Decimal = CDec(IIf(IsDBNull(drSaleOrderDetail("SellingPrice")), 0, drSaleOrderDetail("SellingPrice")))
                        dblDiscountAmount = CDec(IIf(IsDBNull(drSaleOrderDetail("DiscountAmount")), 0, drSaleOrderDetail("DiscountAmount")))
                        dblLineTax = CDec(IIf(IsDBNull(drSaleOrderDetail("TotalTax")), 0, drSaleOrderDetail("TotalTax")))
                        If TaxRuleID = 1 Then
                            drSaleOrderDetail("Total") = ((dblSellingPrice - dblDiscountAmount + dblLineTax) * iQuantity)

                        ElseIf TaxRuleID = 2 Then
                            drSaleOrderDetail("Total") = ((Math.Round(dblSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(dblDiscountAmount, 2, MidpointRounding.AwayFromZero) + dblLineTax) * iQuantity)

                        End If
                    Next
                End If

            Else
                ' Return only so no caclulation

            End If

        Catch ex As Exception
            ' Any exception, such as an empty lookup result or a missing product, is shown to the
            ' user and swallowed. Rows changed before it stay changed, and the caller gets no
            ' signal.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


End Class
