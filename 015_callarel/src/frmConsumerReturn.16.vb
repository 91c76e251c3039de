' Automatically exchanges a returned tariff during a consumer return. The connection component
' being returned becomes a negative-quantity return line, a matching positive line for the same
' tariff product is added or incremented, and a new active connection component is attached to
' that positive line. The method reads and writes form-level tables shared with the rest of the
' return form, such as dtReturnOrderDetail, dtReturnConnectionComponent and
' dtOriginalSaleOrderDetail. It needs dtReturnOrder and dtOriginalSaleOrder to already hold their
' header row. After the rows are built, price, commission and cash back for the exchange are
' recalculated by frmConsumerReturnOptions.CalculateExchangePriceCommissionCashBack, and
' bTariffAutoExchanged is raised.
Option Compare Text
Imports Calritro.View.Utility.Patterns.BillingFactory

Imports calritro.cardtransaction
Imports salestarselraro.logs
Imports salestarselraro.Model
Imports Calritro.View.Common
Imports callarel.RuleEngine
Imports salestar.RuleEngine.BusinesRules.ConnectionRule
Imports callarel.My.Resources
Imports System.Web.Services.Protocols
Imports CrystalDecisions.CrystalReports.Engine
Imports callarel.NewWebReference
Imports Calritro.View.Common.ControlHelper
Imports Calritro.View.Utility.Patterns.TaxFactory
Partial Public Class frmConsumerReturn
    Inherits frmBase
#Region "Tariff Auto Exchange"
    ''' <summary>
    ''' Returns True once the exchange rows are in place. It returns False when the argument is
    ''' Nothing, when no original sale detail can be found, or when any step throws; in that last
    ''' case the error text is shown in a message box and rows already changed stay changed, since
    ''' nothing is rolled back.
    ''' </summary>
    Private Function AutoReturnTariff(ByVal drTariffCCToBeReturned As DataRow) As Boolean

        Dim drReturnOrderDetail As DataRow
        ' decNewTariffPrice starts at the sentinel -9999, which the new-line branch further down
        ' tests to know that no price has been chosen yet.
        Dim decDiscountAmount As Decimal, decNewTariffPrice As Decimal = -9999
        Try
            Dim dr As DataRow, drReturnConnectionComponent As DataRow
            Dim drReturnNewTariffProduct As DataRow
            Dim drtmp As DataRow
            Dim drSaleOrderDetails(), drProducts(), drExistingReturnProducts(), drNewTariffSaleOrderDetails(),
                drExistingComponents() As DataRow
            Dim decSellingPrice, decTotalTax As Decimal, intReturnQuantity As Integer
            Dim intConnectionID As Integer
            If IsNothing(drTariffCCToBeReturned) Then Exit Function
            ' The already loaded original details are searched first; the web service is called
            ' only when nothing matches, and its result replaces dsOriginalSaleOrderDetail
            ' entirely.
            drSaleOrderDetails = frmConsumerReturnOptions.FindSaleOrderDetail(drTariffCCToBeReturned("SaleOrderDetailID"), dtOriginalSaleOrderDetail)
            If drSaleOrderDetails.Length = 0 Then
                dsOriginalSaleOrderDetail = New DataSet
                dsOriginalSaleOrderDetail.Merge(oWS.GetSaleOrderDetailList(drTariffCCToBeReturned("SaleOrderDetailID"), False, cSession.DealerCode))
                If Not dsOriginalSaleOrderDetail Is Nothing AndAlso dsOriginalSaleOrderDetail.Tables(0).Rows.Count > 0 Then
                    drSaleOrderDetails = frmConsumerReturnOptions.FindSaleOrderDetail(drTariffCCToBeReturned("SaleOrderDetailID"), dsOriginalSaleOrderDetail.Tables(0))
                End If
            End If
            ' Without the original sale line there is nothing to copy product and price data from,
            ' so the exchange stops here before any table is touched.
            If drSaleOrderDetails.Length = 0 Then Return False
            ' drProducts is read only in the branch that inserts a new positive tariff line; if
            ' the product is not found there, indexing element 0 throws and the Catch reports it.
            drProducts = frmConsumerReturnOptions.FindProduct(drTariffCCToBeReturned("ProductID"))

            ' A return line is matched to its original through ExistingSaleOrderDetailID, so the
            ' same tariff returned twice accumulates on one line instead of adding a second.
            drExistingReturnProducts = dtReturnOrderDetail.Select("ExistingSaleOrderDetailID=" & drTariffCCToBeReturned("SaleOrderDetailID").ToString)
            'find existing product to be returned
            If drExistingReturnProducts.Length > 0 Then
                drReturnOrderDetail = drExistingReturnProducts(0)
                intReturnQuantity = IIf(IsDBNull(drReturnOrderDetail("Quantity")), 0, drReturnOrderDetail("Quantity"))
                ' Return lines carry negative quantities, so returning one more unit moves the
                ' quantity down, for example from -1 to -2.
                intReturnQuantity -= 1
                drReturnOrderDetail("Quantity") = intReturnQuantity
                decSellingPrice = IIf(IsDBNull(drReturnOrderDetail("SellingPrice")), 0, drReturnOrderDetail("SellingPrice"))
                decDiscountAmount = IIf(IsDBNull(drReturnOrderDetail("DiscountAmount")), 0, drReturnOrderDetail("DiscountAmount"))
                decTotalTax = IIf(IsDBNull(drReturnOrderDetail("TotalTax")), 0, drReturnOrderDetail("TotalTax"))
                If TaxRuleID = 1 Then
                    ' Total is unit price less discount plus tax, times the signed quantity: with
                    ' SellingPrice 20, DiscountAmount 2, TotalTax 3.6 and quantity -2 this gives
                    ' (20 - 2 + 3.6) * -2 = -43.2. For a TaxRuleID other than 1 or 2, Total is
                    ' left as it was.
                    drReturnOrderDetail("Total") = (decSellingPrice - decDiscountAmount + decTotalTax) * intReturnQuantity
                ElseIf TaxRuleID = 2 Then
                    ' Rule 2 rounds price and discount to two places away from zero before
                    ' combining them, so 10.005 becomes 10.01; the tax term is used unrounded.
                    drReturnOrderDetail("Total") = (Math.Round(decSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(decDiscountAmount, 2, MidpointRounding.AwayFromZero) + decTotalTax) * intReturnQuantity
                End If
                drReturnOrderDetail("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ' The returned component is tied to the return line, deactivated, and dated with
                ' the return order's sale date, read from row 0 of dtReturnOrder.
                drTariffCCToBeReturned("ReturnOrderDetailID") = drReturnOrderDetail("SaleOrderDetailID")
                drTariffCCToBeReturned("bActive") = False
                drTariffCCToBeReturned("DisconnectedDate") = dtReturnOrder.Rows(0)("SaleDate")
            Else
                'otherwise insert new line
                drReturnOrderDetail = dtReturnOrderDetail.NewRow()
                drReturnOrderDetail("SaleOrderID") = dtReturnOrder.Rows(0)("SaleOrderID")
                drReturnOrderDetail("ProductID") = drSaleOrderDetails(0)("ProductID")
                drReturnOrderDetail("ProductCode") = drSaleOrderDetails(0)("ProductCode")
                drReturnOrderDetail("ProductName") = drSaleOrderDetails(0)("ProductName")
                drReturnOrderDetail("StaffCommission") = drSaleOrderDetails(0)("StaffCommission")
                drReturnOrderDetail("ProductTypeID") = drSaleOrderDetails(0)("ProductTypeID")
                ' A fresh return line starts at -1 for one unit, with price, cost, discount and
                ' tax copied unchanged from the original sale line.
                intReturnQuantity = -1
                drReturnOrderDetail("Quantity") = intReturnQuantity
                drReturnOrderDetail("SellingPrice") = drSaleOrderDetails(0)("SellingPrice")
                drReturnOrderDetail("CostPrice") = drSaleOrderDetails(0)("CostPrice")
                drReturnOrderDetail("DiscountAmount") = drSaleOrderDetails(0)("DiscountAmount")
                drReturnOrderDetail("TotalTax") = drSaleOrderDetails(0)("TotalTax")
                drReturnOrderDetail("ExistingSaleOrderDetailID") = drSaleOrderDetails(0)("SaleOrderDetailID")
                drReturnOrderDetail("ExistingSaleOrderRef") = dtOriginalSaleOrder.Rows(0)("SaleOrderID")
                drReturnOrderDetail("bIsConnectable") = drSaleOrderDetails(0)("bIsConnectable")
                drReturnOrderDetail("IsTrackable") = False
                drReturnOrderDetail("bIsIntangible") = drSaleOrderDetails(0)("bIntangible")
                drReturnOrderDetail("bIntangible") = drSaleOrderDetails(0)("bIntangible")
                drReturnOrderDetail("BackOrderQty") = 0
                drReturnOrderDetail("AllocatedQty") = 0
                drReturnOrderDetail("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drReturnOrderDetail("RestockingFee") = 0

                drReturnOrderDetail("PickListQty") = 0
                drReturnOrderDetail("DispatchedQty") = 0
                drReturnOrderDetail("CanceledQty") = 0

                decSellingPrice = IIf(IsDBNull(drReturnOrderDetail("SellingPrice")), 0, drReturnOrderDetail("SellingPrice"))
                decDiscountAmount = IIf(IsDBNull(drReturnOrderDetail("DiscountAmount")), 0, drReturnOrderDetail("DiscountAmount"))
                decTotalTax = IIf(IsDBNull(drReturnOrderDetail("TotalTax")), 0, drReturnOrderDetail("TotalTax"))
                If TaxRuleID = 1 Then
                    drReturnOrderDetail("Total") = (decSellingPrice - decDiscountAmount + decTotalTax) * intReturnQuantity
                ElseIf TaxRuleID = 2 Then
                    drReturnOrderDetail("Total") = (Math.Round(decSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(decDiscountAmount, 2, MidpointRounding.AwayFromZero) + decTotalTax) * intReturnQuantity
                End If

                ' TaxRate falls back to 0 when the original value is not numeric, which includes
                ' DBNull.
                drReturnOrderDetail("TaxRate") = IIf(drSaleOrderDetails.Length > 0 AndAlso IsNumeric(drSaleOrderDetails(0)("TaxRate")), drSaleOrderDetails(0)("TaxRate"), 0)
                drReturnOrderDetail("bHasPaymentTerm") = drSaleOrderDetails(0)("bHasPaymentTerm")
                drReturnOrderDetail("DealerPrice") = drSaleOrderDetails(0)("DealerPrice")

                ' IsTrackable was set False a few lines above, so ActualCost is always filled
                ' here, from the original CostPrice or 0 when that is null.
                If Not drReturnOrderDetail("IsTrackable") Then
                    drReturnOrderDetail("ActualCost") = IIf(IsDBNull(drSaleOrderDetails(0)("CostPrice")), 0, drSaleOrderDetails(0)("CostPrice"))
                End If
                dtReturnOrderDetail.Rows.Add(drReturnOrderDetail)

                'remove link to connection component record
                drTariffCCToBeReturned("ReturnOrderDetailID") = drReturnOrderDetail("SaleOrderDetailID")
                ' Same unlinking as in the existing-line branch, here pointing to the return row
                ' just added.
                drTariffCCToBeReturned("bActive") = False
                drTariffCCToBeReturned("DisconnectedDate") = dtReturnOrder.Rows(0)("SaleDate")
            End If

            'find existing product that is selected for exchanged with the returned tariff
            drNewTariffSaleOrderDetails = frmConsumerReturnOptions.FindSaleOrderDetailP(drSaleOrderDetails(0)("ProductID"),
                                                          drSaleOrderDetails(0)("bIsConnectable"),
                                                          dtReturnOrderDetail, 1)


            'Find existing product within the selected sale order details
            If drNewTariffSaleOrderDetails.Length > 0 Then
                ' When the lookup finds a matching line in dtReturnOrderDetail, that line is
                ' incremented by one, for example from 1 to 2, and its Total is recomputed with
                ' the same tax rules.
                drReturnNewTariffProduct = drNewTariffSaleOrderDetails(0)
                intReturnQuantity = IIf(IsDBNull(drReturnNewTariffProduct("Quantity")), 0, drReturnNewTariffProduct("Quantity"))
                intReturnQuantity = intReturnQuantity + 1
                drReturnNewTariffProduct("Quantity") = intReturnQuantity
                decSellingPrice = IIf(IsDBNull(drReturnNewTariffProduct("SellingPrice")), 0, drReturnNewTariffProduct("SellingPrice"))
                decDiscountAmount = IIf(IsDBNull(drReturnNewTariffProduct("DiscountAmount")), 0, drReturnNewTariffProduct("DiscountAmount"))
                decTotalTax = IIf(IsDBNull(drReturnNewTariffProduct("TotalTax")), 0, drReturnNewTariffProduct("TotalTax"))
                If TaxRuleID = 1 Then
                    drReturnNewTariffProduct("Total") = (decSellingPrice - decDiscountAmount + decTotalTax) * intReturnQuantity
                ElseIf TaxRuleID = 2 Then
                    drReturnNewTariffProduct("Total") = (Math.Round(decSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(decDiscountAmount, 2, MidpointRounding.AwayFromZero) + decTotalTax) * intReturnQuantity
                End If

                drReturnNewTariffProduct("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            Else
                'Insert new line when product is not selected in order details 
                drReturnOrderDetail = dtReturnOrderDetail.NewRow()
                drReturnOrderDetail("SaleOrderID") = dtReturnOrder.Rows(0)("SaleOrderID")
                drReturnOrderDetail("ProductID") = drSaleOrderDetails(0)("ProductID")
                drReturnOrderDetail("ProductCode") = drSaleOrderDetails(0)("ProductCode")
                drReturnOrderDetail("ProductName") = drSaleOrderDetails(0)("ProductName")
                drReturnOrderDetail("ProductTypeID") = drSaleOrderDetails(0)("ProductTypeID")
                drReturnOrderDetail("StaffCommission") = drSaleOrderDetails(0)("StaffCommission")
                intReturnQuantity = 1
                drReturnOrderDetail("Quantity") = intReturnQuantity

                ' The first price row for the product is taken; if dtProductPrice has none,
                ' indexing the empty result throws and the Catch ends the exchange.
                drtmp = dtProductPrice.Select("ProductID=" & drSaleOrderDetails(0)("ProductID").ToString)(0)

                ' The new line is priced at the current retail price rounded to two places, not at
                ' the original selling price. For a ConnectabilityTypeID outside 1 to 3 no case
                ' matches and the price stays at -9999.
                If decNewTariffPrice = -9999 Then

                    Select Case drtmp("ConnectabilityTypeID")
                        Case 1
                            decNewTariffPrice = Decimal.Round(drtmp("RetailPrice"), 2)
                        Case 2
                            decNewTariffPrice = Decimal.Round(drtmp("RetailPrice"), 2)
                        Case 3
                            decNewTariffPrice = Decimal.Round(drtmp("RetailPrice"), 2)
                    End Select

                End If

                drReturnOrderDetail("SellingPrice") = decNewTariffPrice

                drReturnOrderDetail("CostPrice") = drSaleOrderDetails(0)("CostPrice")
                ' The exchanged line carries no discount, so its Total is simply price plus unit
                ' tax, times 1.
                drReturnOrderDetail("DiscountAmount") = 0

                ' With VAT excluded the unit tax is zero; otherwise rules 1 and 2 each apply their
                ' own calculation to the rounded price and the product's current TaxRate. For any
                ' other rule TotalTax is not set here, and if it is still null it is read back as
                ' 0 below.
                If bExcludeVat Then
                    drReturnOrderDetail("TotalTax") = 0
                Else
                    If TaxRuleID = 1 Then
                        drReturnOrderDetail("TotalTax") = frmConsumerReturnOptions.CalculateTax(decNewTariffPrice, drtmp("TaxRate"))
                    ElseIf TaxRuleID = 2 Then
                        drReturnOrderDetail("TotalTax") = GetUnitVAT(decNewTariffPrice, drtmp("TaxRate"), 0, 0)
                    End If
                End If

                drReturnOrderDetail("ExistingSaleOrderDetailID") = drSaleOrderDetails(0)("SaleOrderDetailID")
                drReturnOrderDetail("ExistingSaleOrderRef") = dtOriginalSaleOrder.Rows(0)("SaleOrderID")
                drReturnOrderDetail("bIsConnectable") = drSaleOrderDetails(0)("bIsConnectable")
                drReturnOrderDetail("IsTrackable") = False
                drReturnOrderDetail("bIsIntangible") = drSaleOrderDetails(0)("bIntangible")
                drReturnOrderDetail("bIntangible") = drSaleOrderDetails(0)("bIntangible")
                drReturnOrderDetail("BackOrderQty") = 0
                drReturnOrderDetail("AllocatedQty") = 0
                drReturnOrderDetail("PickListQty") = 0
                drReturnOrderDetail("DispatchedQty") = 0
                drReturnOrderDetail("CanceledQty") = 0
                drReturnOrderDetail("RestockingFee") = 0

                drReturnOrderDetail("CreatedEmployeeID") = cSession.LogedInEmployeeID
                decSellingPrice = IIf(IsDBNull(drReturnOrderDetail("SellingPrice")), 0, drReturnOrderDetail("SellingPrice"))
                decDiscountAmount = IIf(IsDBNull(drReturnOrderDetail("DiscountAmount")), 0, drReturnOrderDetail("DiscountAmount"))
                decTotalTax = IIf(IsDBNull(drReturnOrderDetail("TotalTax")), 0, drReturnOrderDetail("TotalTax"))
                If TaxRuleID = 1 Then
                    drReturnOrderDetail("Total") = (decSellingPrice - decDiscountAmount + decTotalTax) * intReturnQuantity
                ElseIf TaxRuleID = 2 Then
                    drReturnOrderDetail("Total") = (Math.Round(decSellingPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(decDiscountAmount, 2, MidpointRounding.AwayFromZero) + decTotalTax) * intReturnQuantity
                End If

                drReturnOrderDetail("TaxRate") = drtmp("TaxRate")
                ' bHasPaymentTerm and DealerPrice come from the product record here, whereas the
                ' negative line took them from the original sale line.
                drReturnOrderDetail("bHasPaymentTerm") = drProducts(0)("bHasPaymentTerm")
                drReturnOrderDetail("DealerPrice") = drProducts(0)("DealerPrice")

                If Not drReturnOrderDetail("IsTrackable") Then
                    drReturnOrderDetail("ActualCost") = IIf(IsDBNull(drSaleOrderDetails(0)("CostPrice")), 0, drSaleOrderDetails(0)("CostPrice"))
                End If
                dtReturnOrderDetail.Rows.Add(drReturnOrderDetail)
            End If
            ' The ExistingComponentID column is added on demand and must exist before NewRow
            ' below, because a row only gets the columns its table has when it is created.
            If bRetailReturn Then
                If Not dtReturnConnectionComponent.Columns.Contains("ExistingComponentID") Then
                    Dim dtc As New DataColumn("ExistingComponentID", System.Type.GetType("System.Int32"))
                    dtReturnConnectionComponent.Columns.Add(dtc)
                End If
            End If

            drReturnConnectionComponent = dtReturnConnectionComponent.NewRow

            If bRetailReturn Then
                ' This records which original connection component belonged to the sold tariff
                ' line, found by the original SaleOrderDetailID, or 0 when there is none.
                drExistingComponents = dtOriginalConnectionComponent.Select("SaleOrderDetailID=" & drSaleOrderDetails(0)("SaleOrderDetailID"))
                If drExistingComponents.Length > 0 Then

                    drReturnConnectionComponent("ExistingComponentID") = drExistingComponents(0)("ConnectionComponentID")

                Else
                    drReturnConnectionComponent("ExistingComponentID") = 0
                End If
            End If

            drReturnConnectionComponent("ConnectionID") = drTariffCCToBeReturned("ConnectionID")
            drReturnConnectionComponent("ProductID") = drSaleOrderDetails(0)("ProductID")
            ' The new component attaches to the positive tariff line: the existing one if it was
            ' incremented, otherwise the row inserted above, which drReturnOrderDetail now points
            ' to.
            If Not IsNothing(drReturnNewTariffProduct) Then
                drReturnConnectionComponent("SaleOrderDetailID") = drReturnNewTariffProduct("SaleOrderDetailID")
            ElseIf Not IsNothing(drReturnOrderDetail) Then
                drReturnConnectionComponent("SaleOrderDetailID") = drReturnOrderDetail("SaleOrderDetailID")
            End If

            drReturnConnectionComponent("Quantity") = 1
            drReturnConnectionComponent("TotalCommissionDue") = 0
            drReturnConnectionComponent("TotalCommissionPaid") = 0
            ' The replacement component becomes active on the same date the old one was
            ' disconnected, with its commission and cash back totals starting at zero.
            drReturnConnectionComponent("ActivatedDate") = dtReturnOrder.Rows(0)("SaleDate")
            drReturnConnectionComponent("bActive") = True

            drReturnConnectionComponent("TotalCashBackDue") = 0
            drReturnConnectionComponent("TotalCashBackPaid") = 0

            drReturnConnectionComponent("CommissionProviderID") = drTariffCCToBeReturned("CommissionProviderID")


            drReturnConnectionComponent("CreatedDate") = Date.Now
            drReturnConnectionComponent("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drReturnConnectionComponent("CashBackPaymentTermID") = drTariffCCToBeReturned("CashBackPaymentTermID")
            drReturnConnectionComponent("ConnectionDefinitionID") = drTariffCCToBeReturned("ConnectionDefinitionID")
            drReturnConnectionComponent("MainConnectionID") = drTariffCCToBeReturned("MainConnectionID")

            drReturnConnectionComponent("DealerPrice") = drTariffCCToBeReturned("DealerPrice")

            ' A cash back voucher moves to the new component. The due amount is set from CashBack
            ' and the paid amount is carried over, while the old component keeps only the flag and
            ' loses the reference, so exactly one row holds the voucher.
            If IIf(IsDBNull(drTariffCCToBeReturned("CashBackVoucherRefference")), "", drTariffCCToBeReturned("CashBackVoucherRefference")) <> "" Then
                drReturnConnectionComponent("bRemainExistingCashBack") = 1
                drReturnConnectionComponent("CashBackVoucherRefference") = drTariffCCToBeReturned("CashBackVoucherRefference")
                drReturnConnectionComponent("TotalCashBackDue") = drTariffCCToBeReturned("CashBack")
                drReturnConnectionComponent("CashBack") = drTariffCCToBeReturned("CashBack")
                drReturnConnectionComponent("TotalCashBackPaid") = drTariffCCToBeReturned("TotalCashBackPaid")
                drReturnConnectionComponent("ReturnConnectionComponentID") = drTariffCCToBeReturned("ConnectionComponentID")
                drTariffCCToBeReturned("CashBackVoucherRefference") = DBNull.Value
                drTariffCCToBeReturned("bRemainExistingCashBack") = 1
            End If
            drReturnConnectionComponent("TotalCommissionDueForGP") = drTariffCCToBeReturned("TotalCommissionDueForGP")
            drReturnConnectionComponent("TotalNonSaleStaffCommissionForGP") = drTariffCCToBeReturned("TotalNonSaleStaffCommissionForGP")
            ' Rows.Find searches dtProduct by its primary key; Cost is left unset when the product
            ' is not found.
            dr = dtProduct.Rows.Find(drSaleOrderDetails(0)("ProductID"))
            If Not IsNothing(dr) AndAlso dr.ItemArray.Length > 0 Then
                drReturnConnectionComponent("Cost") = dr("CostPrice")
            End If
            ' KitFundAmount is copied only when dtReturnConnectionComponent has that column;
            ' otherwise the value is skipped.
            If dtReturnConnectionComponent.Columns.Contains("KitFundAmount") Then

                drReturnConnectionComponent("KitFundAmount") = drTariffCCToBeReturned("KitFundAmount")
            End If

            ' The row must be in dtReturnConnectionComponent before the recalculation, which
            ' receives the whole table along with the connection ID to work on.
            dtReturnConnectionComponent.Rows.Add(drReturnConnectionComponent)

            intConnectionID = 0
            If Not IsNothing(drReturnConnectionComponent) Then intConnectionID = drReturnConnectionComponent("ConnectionID")
            frmConsumerReturnOptions.CalculateExchangePriceCommissionCashBack(drSaleOrderDetails(0)("ProductID"),
                                                     intConnectionID,
                                                 dtReturnConnectionComponent,
                                                 dtOriginalConnectionComponent,
                                                 dtReturnOrderDetail,
                                                dtProduct,
                                                dtProductClass, bExcludeVat)

            ' The flag is raised only after every step has succeeded; a failure before this point
            ' leaves it as it was.
            bTariffAutoExchanged = True

            Return True
        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

#End Region
End Class
