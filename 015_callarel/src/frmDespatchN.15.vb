' Builds, prices and saves an invoice for a completed despatch, working on the form's shared
' tables and session values. Each despatched line is matched to its sale order detail for price,
' discount, tax and restocking fee, and its total is computed under tax rule 1 or 2. Its cost
' comes from the order's cost price, the service's country average cost or a trackable item's cost
' price. For sale order type 2, order lines with negative quantity are added as well. The detail
' rows are then summed into the header, an invoice type and reference are chosen, and the new rows
' are sent to InvoiceSave, whose result is kept in dsSavedInvoice.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports System.Management

Imports System.Math
Imports System.Web.Mail

Partial Public Class frmDespatchN
    Inherits callarel.frmBase

#Region " Private Methods "


    ''' <summary>
    ''' Work happens only when iSaleChannelID is not 5, blSaveComplete is set, some line has
    ''' QtyDespatched above zero and the despatch status equals the Completed entry. Otherwise the
    ''' method returns and changes nothing. Any exception is caught at the end and shown as a
    ''' message, so rows already added to dtInvoice and dtInvoiceDetail stay there until the next
    ''' call clears them.
    ''' </summary>
    Private Sub IfNeededCreateAndPrintInvoice()
        Try
            Dim drSale, drSaleDetail, drSaleItemD, drProduct, drProductClass As DataRow
            Dim arSaleDetail(), arProductClass(), arSaleItemD() As DataRow
            Dim drInvoice, drInvoiceDetail As DataRow
            Dim dsInvoice As DataSet
            Dim decPrice, decTotalTax, decDiscountAmount, decRestockingFee As Decimal
            Dim decCostPrice, decActualCost As Decimal
            Dim dsTrackableItemCost As DataSet
            Dim decTrackableItemCost As Decimal
            Dim iWorkFlowTypeID As Integer

            ' Sale channel 5 never gets an invoice from this method.
            If iSaleChannelID = 5 Then
                Exit Sub
            End If

            If blSaveComplete Then

                ' A despatch where no line ships a positive quantity produces no invoice.
                If dtDespatchDetail.Select("QtyDespatched > 0").Length <= 0 Then
                    Exit Sub
                End If

                ' Only the first row of tblDespatch is checked. Its status ID is compared with the
                ' ID that lstDespatchStatusType holds under Completed.
                If dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID") = lstDespatchStatusType.item("Completed") Then
                    ' Clearing and then calling AcceptChanges leaves both tables empty, with no
                    ' pending deletions. GetChanges further down therefore returns only the rows
                    ' added in this call.
                    dtInvoice.Clear()
                    dtInvoiceDetail.Clear()
                    dtInvoice.AcceptChanges()
                    dtInvoiceDetail.AcceptChanges()
                    drInvoice = dtInvoice.NewRow
                    ' The date comes from the despatch date picker and the time of day from the
                    ' clock. They are formatted as dd/MMM/yyyy plus a short time and then passed
                    ' through addTimeFormat.
                    drInvoice.Item("InvoiceDate") = addTimeFormat(Format(dtpDespatchDate.Value.Date, "dd/MMM/yyyy ") & TimeOfDay.ToShortTimeString)
                    drInvoice.Item("SaleOrderID") = iSaleID
                    drInvoice.Item("CustomerID") = dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("CustomerID")
                    ' A numeric address ID of 0 is stored as DBNull instead of 0. Any other value,
                    ' including a non-numeric one, is copied unchanged. For example, 0 becomes
                    ' DBNull and 17 stays 17.
                    If (IsNumeric(dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("InvoiceAddressID"))) = True AndAlso dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("InvoiceAddressID") = 0 Then
                        drInvoice.Item("InvoiceAddressID") = System.DBNull.Value
                    Else
                        drInvoice.Item("InvoiceAddressID") = dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("InvoiceAddressID")
                    End If
                    ' A null address on the order becomes an empty string on the invoice.
                    drInvoice.Item("InvoiceAddress") = IIf(IsDBNull(dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("InvoiceAddress")) = True, "", dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("InvoiceAddress"))
                    drInvoice.Item("DeliveryAddress") = IIf(IsDBNull(dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddress")) = True, "", dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddress"))
                    If (IsNumeric(dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressID"))) = True AndAlso dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressID") = 0 Then
                        drInvoice.Item("DeliveryAddressID") = System.DBNull.Value
                    Else
                        drInvoice.Item("DeliveryAddressID") = dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressID")
                    End If
                    drInvoice.Item("ContactPerson") = GetEmployeeFullName(dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("EmployeeID"))
                    drInvoice.Item("Note") = dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("Note").ToString
                    drInvoice.Item("CurrencyID") = dsSaleLocal.Tables("tblSaleOrder").Rows(0).Item("CurrencyID")
                    ' All header totals start at zero, and the loop over dtInvoiceDetail adds each
                    ' line's share to them.
                    drInvoice.Item("InvoiceDiscount") = 0
                    drInvoice.Item("InvoiceTax") = 0
                    drInvoice.Item("InvoiceAmount") = 0
                    drInvoice.Item("InvoiceTotal") = 0
                    drInvoice.Item("PaidAmount") = 0
                    drInvoice.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    ' The status is 2 whenever CheckCompleteInvoiceWithourPrint returns true.
                    ' Otherwise it is 2 if bThisStagePrintInvoice is set and 1 if not.
                    If CheckCompleteInvoiceWithourPrint() Then
                        iWorkFlowTypeID = 2
                    Else
                        iWorkFlowTypeID = IIf(bThisStagePrintInvoice, 2, 1)
                    End If
                    drInvoice.Item("InvoiceStatusID") = iWorkFlowTypeID
                    drInvoice.Item("DespatchID") = dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchID")

                    ' The header is added before any detail exists. Its totals are filled in later
                    ' through the same drInvoice reference.
                    dtInvoice.Rows.Add(drInvoice)

                    ' Each despatch line with a positive quantity becomes one invoice line. Its
                    ' values come from the first sale order detail that FindSaleDetail returns, so
                    ' an empty match throws and ends up in the Catch.
                    For Each drSale In dsDespatch.Tables("tblDespatchDetail").Select("QtyDespatched > 0")
                        arSaleDetail = frmDespatchNSimple.FindSaleDetail(drSale.Item("ProductID"), drSale.Item("SaleOrderDetailID"), dtSaleOrderDetail)
                        ' Rows.Find needs dtProduct to have a primary key on ProductID.
                        drProduct = dtProduct.Rows.Find(drSale.Item("ProductID"))
                        arProductClass = frmDespatchNSimple.FindProductClass(drProduct.Item("ProductClassID"), dtProductClass)

                        drInvoiceDetail = dtInvoiceDetail.NewRow
                        drInvoiceDetail.Item("SaleOrderDetailID") = arSaleDetail(0).Item("SaleOrderDetailID")
                        drInvoiceDetail.Item("ProductID") = arSaleDetail(0).Item("ProductID")
                        drInvoiceDetail.Item("ProductCode") = arSaleDetail(0).Item("ProductCode")
                        drInvoiceDetail.Item("ProductDescription") = arSaleDetail(0).Item("ProductName")
                        ' The invoiced quantity is the quantity despatched, not the quantity
                        ' ordered.
                        drInvoiceDetail.Item("Quantity") = drSale.Item("QtyDespatched")

                        ' A null price, discount, tax or fee counts as 0.
                        decPrice = IIf(IsDBNull(arSaleDetail(0).Item("SellingPrice")) = True, 0, arSaleDetail(0).Item("SellingPrice"))
                        decDiscountAmount = IIf(IsDBNull(arSaleDetail(0).Item("DiscountAmount")) = True, 0, arSaleDetail(0).Item("DiscountAmount"))
                        decTotalTax = IIf(IsDBNull(arSaleDetail(0).Item("TotalTax")) = True, 0, arSaleDetail(0).Item("TotalTax"))
                        decRestockingFee = IIf(IsDBNull(arSaleDetail(0).Item("RestockingFee")) = True, 0, arSaleDetail(0).Item("RestockingFee"))

                        drInvoiceDetail.Item("Price") = decPrice
                        drInvoiceDetail.Item("Discount") = decDiscountAmount
                        drInvoiceDetail.Item("Tax") = decTotalTax
                        drInvoiceDetail.Item("RestockingFee") = decRestockingFee

                        ' Under tax rule 1, each component is multiplied by the quantity and then
                        ' rounded to 2 places, halves away from zero. Example: price 10.005, tax
                        ' 1.5 and quantity 3 give 30.015, rounded to 30.02, plus 4.50, so 34.52.
                        ' Any rule other than 1 or 2 leaves Total unset.
                        If TaxRuleID = 1 Then   'Tax Exclusive
                            drInvoiceDetail.Item("Total") = Round(decPrice * CDec(drSale.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero) - Round(decDiscountAmount * CDec(drSale.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero) + Round(decTotalTax * CDec(drSale.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero) - Round(decRestockingFee * CDec(drSale.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero)
                        ElseIf TaxRuleID = 2 Then  ' Tax Inclusive
                            ' Under tax rule 2, each unit value is rounded first and then
                            ' multiplied. With the same numbers this gives (10.01 + 1.50) × 3 =
                            ' 34.53, which is one cent more than rule 1.
                            drInvoiceDetail.Item("Total") = (Round(decPrice, 2, MidpointRounding.AwayFromZero) - Round(decDiscountAmount, 2, MidpointRounding.AwayFromZero) + Round(decTotalTax, 2, MidpointRounding.AwayFromZero) - Round(decRestockingFee, 2, MidpointRounding.AwayFromZero)) * CDec(drSale.Item("QtyDespatched"))
                        End If

                        ' In this loop the foreign-currency total uses exactly the same formula as
                        ' Total, with no exchange rate applied.
                        If TaxRuleID = 1 Then   'Tax Exclusive
                            drInvoiceDetail.Item("TotalinForiegnCurrency") = Round(decPrice * CDec(drSale.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero) - Round(decDiscountAmount * CDec(drSale.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero) + Round(decTotalTax * CDec(drSale.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero) - Round(decRestockingFee * CDec(drSale.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero)
                        ElseIf TaxRuleID = 2 Then  ' Tax Inclusive
                            drInvoiceDetail.Item("TotalinForiegnCurrency") = (Round(decPrice, 2, MidpointRounding.AwayFromZero) - Round(decDiscountAmount, 2, MidpointRounding.AwayFromZero) + Round(decTotalTax, 2, MidpointRounding.AwayFromZero) - Round(decRestockingFee, 2, MidpointRounding.AwayFromZero)) * CDec(drSale.Item("QtyDespatched"))
                        End If
                        drInvoiceDetail.Item("DespatchDetailID") = drSale.Item("DespatchDetailID")
                        ' The cost starts as the order line's CostPrice, with null read as 0. It
                        ' is replaced by the first AverageCost the service returns, provided that
                        ' row exists and the value is not null.
                        decCostPrice = IIf(IsDBNull(arSaleDetail(0).Item("CostPrice")) = True, 0, arSaleDetail(0).Item("CostPrice"))
                        decActualCost = decCostPrice
                        dsTrackableItemCost = Nothing
                        ' The service is called once for every invoiced line, passing the product,
                        ' the session's country and the dealer code.
                        dsTrackableItemCost = oWS.ProductCountryAverageCostList(drSale.Item("ProductID"), cSession.CountryID, cSession.DealerCode)
                        If Not IsNothing(dsTrackableItemCost) Then
                            If dsTrackableItemCost.Tables(0).Rows.Count > 0 AndAlso IsDBNull(dsTrackableItemCost.Tables(0).Rows(0).Item("AverageCost")) = False Then
                                decActualCost = dsTrackableItemCost.Tables(0).Rows(0).Item("AverageCost")
                            End If
                        End If

                        drInvoiceDetail.Item("AverageCost") = decActualCost
                        decTrackableItemCost = 0.0
                        ' This finds the sale item rows linked to this despatch line. For each
                        ' one, the matching trackable item despatch row is looked up, and the last
                        ' non-null CostPrice found wins.
                        arSaleItemD = frmDespatchNSimple.FindSaleItemD(drSale.Item("DespatchDetailID"), dtSaleOrderItem)

                        If arSaleItemD.Length > 0 Then
                            For Each drSaleItemD In arSaleItemD
                                ' Reassigning arSaleItemD here does not change what the outer For
                                ' Each walks. The array it loops over was fixed when the loop
                                ' began.
                                arSaleItemD = frmDespatchNSimple.FindTrackableItemDespatch(drSaleItemD.Item("TrackableItemID"), dtTrackableItemDespatch)
                                If arSaleItemD.Length > 0 AndAlso IsDBNull(arSaleItemD(0).Item("CostPrice")) = False Then
                                    decTrackableItemCost = arSaleItemD(0).Item("CostPrice")
                                End If
                            Next
                        End If

                        ' A cost of zero is treated as "no trackable cost found", so it falls back
                        ' to the average or order cost. A genuine trackable cost of 0 falls back
                        ' the same way.
                        If Decimal.Equals(decTrackableItemCost, 0D) Then
                            decTrackableItemCost = decActualCost
                        End If
                        drInvoiceDetail.Item("ActualCost") = decTrackableItemCost

                        dtInvoiceDetail.Rows.Add(drInvoiceDetail)
                    Next

                    ' For sale order type 2, every order line with a negative Quantity is also
                    ' invoiced. It uses its full order quantity, whether or not any of it appears
                    ' on the despatch.
                    If iSaleOrderTypeID = 2 Then
                        For Each drSaleDetail In dtSaleOrderDetail.Select("Quantity < 0")
                            drProduct = dtProduct.Rows.Find(drSaleDetail.Item("ProductID"))
                            arProductClass = frmDespatchNSimple.FindProductClass(drProduct.Item("ProductClassID"), dtProductClass)
                            drInvoiceDetail = dtInvoiceDetail.NewRow
                            drInvoiceDetail.Item("SaleOrderDetailID") = drSaleDetail.Item("SaleOrderDetailID")
                            drInvoiceDetail.Item("ProductID") = drSaleDetail.Item("ProductID")
                            drInvoiceDetail.Item("ProductCode") = drSaleDetail.Item("ProductCode")
                            drInvoiceDetail.Item("ProductDescription") = drSaleDetail.Item("ProductName")
                            ' A negative quantity makes the line totals negative. For example,
                            ' price 20 and quantity -2 give a Total of -40 under either tax rule.
                            drInvoiceDetail.Item("Quantity") = drSaleDetail.Item("Quantity")

                            decPrice = IIf(IsDBNull(drSaleDetail.Item("SellingPrice")) = True, 0, drSaleDetail.Item("SellingPrice"))
                            decDiscountAmount = IIf(IsDBNull(drSaleDetail.Item("DiscountAmount")) = True, 0, drSaleDetail.Item("DiscountAmount"))
                            decTotalTax = IIf(IsDBNull(drSaleDetail.Item("TotalTax")) = True, 0, drSaleDetail.Item("TotalTax"))
                            decRestockingFee = IIf(IsDBNull(drSaleDetail.Item("RestockingFee")) = True, 0, drSaleDetail.Item("RestockingFee"))

                            drInvoiceDetail.Item("Price") = decPrice
                            drInvoiceDetail.Item("Discount") = decDiscountAmount
                            drInvoiceDetail.Item("Tax") = decTotalTax
                            drInvoiceDetail.Item("RestockingFee") = decRestockingFee

                            If TaxRuleID = 1 Then   'Tax Exclusive
                                drInvoiceDetail.Item("Total") = Round(decPrice * CDec(drSaleDetail.Item("Quantity")), 2, MidpointRounding.AwayFromZero) - Round(decDiscountAmount * CDec(drSaleDetail.Item("Quantity")), 2, MidpointRounding.AwayFromZero) + Round(decTotalTax * CDec(drSaleDetail.Item("Quantity")), 2, MidpointRounding.AwayFromZero) - Round(decRestockingFee * CDec(drSaleDetail.Item("Quantity")), 2, MidpointRounding.AwayFromZero)
                                ' Here the foreign total multiplies each component by the line's
                                ' ExchangeRate before rounding, with a null rate read as 1. For
                                ' example, price 20, quantity -2 and rate 1.5 give -60.
                                drInvoiceDetail.Item("TotalinForiegnCurrency") = Round(decPrice * CDec(drSaleDetail.Item("Quantity")) * IIf(IsDBNull(drSaleDetail.Item("ExchangeRate")) = True, 1, drSaleDetail.Item("ExchangeRate")), 2, MidpointRounding.AwayFromZero) - Round(decDiscountAmount * CDec(drSaleDetail.Item("Quantity")) * IIf(IsDBNull(drSaleDetail.Item("ExchangeRate")) = True, 1, drSaleDetail.Item("ExchangeRate")), 2, MidpointRounding.AwayFromZero) + Round(decTotalTax * CDec(drSaleDetail.Item("Quantity")) * IIf(IsDBNull(drSaleDetail.Item("ExchangeRate")) = True, 1, drSaleDetail.Item("ExchangeRate")), 2, MidpointRounding.AwayFromZero) - Round(decRestockingFee * CDec(drSaleDetail.Item("Quantity")) * IIf(IsDBNull(drSaleDetail.Item("ExchangeRate")) = True, 1, drSaleDetail.Item("ExchangeRate")), 2, MidpointRounding.AwayFromZero)
                            ElseIf TaxRuleID = 2 Then  ' Tax Inclusive
                                ' This inclusive Total and the foreign total below both multiply
                                ' by the row's Quantity.
                                drInvoiceDetail.Item("Total") = (Round(decPrice, 2, MidpointRounding.AwayFromZero) - Round(decDiscountAmount, 2, MidpointRounding.AwayFromZero) + Round(decTotalTax, 2, MidpointRounding.AwayFromZero) - Round(decRestockingFee, 2, MidpointRounding.AwayFromZero)) * CDec(drSaleDetail.Item("Quantity"))
                                ' Under tax rule 2, the rounded unit total is multiplied by the
                                ' quantity and then by the exchange rate, and the product is not
                                ' rounded again.
                                drInvoiceDetail.Item("TotalinForiegnCurrency") = (Round(decPrice, 2, MidpointRounding.AwayFromZero) - Round(decDiscountAmount, 2, MidpointRounding.AwayFromZero) + Round(decTotalTax, 2, MidpointRounding.AwayFromZero) - Round(decRestockingFee, 2, MidpointRounding.AwayFromZero)) * CDec(drSaleDetail.Item("Quantity")) * IIf(IsDBNull(drSaleDetail.Item("ExchangeRate")) = True, 1, drSaleDetail.Item("ExchangeRate"))
                            End If
                            ' This is the same cost fallback as for despatched lines: order cost
                            ' first, then the service's average cost.
                            decCostPrice = IIf(IsDBNull(drSaleDetail.Item("CostPrice")) = True, 0, drSaleDetail.Item("CostPrice"))
                            decActualCost = decCostPrice
                            dsTrackableItemCost = Nothing
                            dsTrackableItemCost = oWS.ProductCountryAverageCostList(drSaleDetail.Item("ProductID"), cSession.CountryID, cSession.DealerCode)
                            If Not IsNothing(dsTrackableItemCost) Then
                                If dsTrackableItemCost.Tables(0).Rows.Count > 0 AndAlso IsDBNull(dsTrackableItemCost.Tables(0).Rows(0).Item("AverageCost")) = False Then
                                    decActualCost = dsTrackableItemCost.Tables(0).Rows(0).Item("AverageCost")
                                End If
                            End If

                            drInvoiceDetail.Item("AverageCost") = decActualCost
                            decTrackableItemCost = 0
                            ' Items are matched by SaleOrderDetailID. The first one whose
                            ' FindActualCostOfTrackableItem result is above zero supplies the cost
                            ' and ends the loop, whereas the earlier loop keeps the last match.
                            arSaleItemD = dtSaleOrderItem.Select("SaleOrderDetailID = " & drSaleDetail.Item("SaleOrderDetailID").ToString)

                            If arSaleItemD.Length > 0 Then
                                For Each drSaleItemD In arSaleItemD
                                    If FindActualCostOfTrackableItem(drSaleItemD.Item("TrackableItemID")) > 0 Then
                                        decTrackableItemCost = FindActualCostOfTrackableItem(drSaleItemD.Item("TrackableItemID"))
                                        Exit For
                                    End If
                                Next
                            End If

                            If Decimal.Equals(decTrackableItemCost, 0D) Then
                                decTrackableItemCost = decActualCost
                            End If
                            drInvoiceDetail.Item("ActualCost") = decTrackableItemCost

                            dtInvoiceDetail.Rows.Add(drInvoiceDetail)
                        Next
                    End If

                    ' Every detail row is summed into the header, including the negative lines.
                    ' Rule 1 rounds each line's quantity product, and rule 2 rounds the unit value
                    ' and then multiplies.
                    For Each drInvoiceDetail In dtInvoiceDetail.Rows
                        If TaxRuleID = 1 Then   'Tax Exclusive
                            drInvoice.Item("InvoiceDiscount") = Round(CDec(drInvoiceDetail.Item("Discount")) * CDec(drInvoiceDetail.Item("Quantity")), 2, MidpointRounding.AwayFromZero) + drInvoice.Item("InvoiceDiscount")
                            drInvoice.Item("InvoiceTax") = Round(CDec(drInvoiceDetail.Item("Tax")) * CDec(drInvoiceDetail.Item("Quantity")), 2, MidpointRounding.AwayFromZero) + drInvoice.Item("InvoiceTax")
                            drInvoice.Item("InvoiceAmount") = Round(CDec(drInvoiceDetail.Item("Price")) * CDec(drInvoiceDetail.Item("Quantity")), 2, MidpointRounding.AwayFromZero) + drInvoice.Item("InvoiceAmount")
                        ElseIf TaxRuleID = 2 Then  ' Tax Inclusive
                            drInvoice.Item("InvoiceDiscount") = Round(CDec(drInvoiceDetail.Item("Discount")), 2, MidpointRounding.AwayFromZero) * CDec(drInvoiceDetail.Item("Quantity")) + drInvoice.Item("InvoiceDiscount")
                            drInvoice.Item("InvoiceTax") = Round(CDec(drInvoiceDetail.Item("Tax")), 2, MidpointRounding.AwayFromZero) * CDec(drInvoiceDetail.Item("Quantity")) + drInvoice.Item("InvoiceTax")
                            drInvoice.Item("InvoiceAmount") = Round(CDec(drInvoiceDetail.Item("Price")), 2, MidpointRounding.AwayFromZero) * CDec(drInvoiceDetail.Item("Quantity")) + drInvoice.Item("InvoiceAmount")
                        End If

                        ' InvoiceTotal is the sum of each line's Total rounded again to 2 places.
                        ' It is the figure that decides the invoice type below.
                        drInvoice.Item("InvoiceTotal") = Round(drInvoiceDetail.Item("Total"), 2, MidpointRounding.AwayFromZero) + drInvoice.Item("InvoiceTotal")
                        drInvoice.Item("TotalinForiegnCurrency") = Round(drInvoiceDetail.Item("TotalinForiegnCurrency"), 2, MidpointRounding.AwayFromZero) + drInvoice.Item("TotalinForiegnCurrency")
                        If TaxRuleID = 1 Then   'Tax Exclusive
                            ' The foreign-currency tax, amount and discount are read from the
                            ' invoice detail row's own ExchangeRate column, not from the sale
                            ' order detail.
                            drInvoice.Item("InvoiceTaxinForiegnCurrency") = Round(CDec(drInvoiceDetail.Item("Tax")) * CDec(drInvoiceDetail.Item("Quantity")) * CDec(drInvoiceDetail.Item("ExchangeRate")), 2, MidpointRounding.AwayFromZero) + drInvoice.Item("InvoiceTaxinForiegnCurrency")
                            drInvoice.Item("InvoiceAmountinForiegnCurrency") = Round(CDec(drInvoiceDetail.Item("Price")) * CDec(drInvoiceDetail.Item("Quantity")) * CDec(drInvoiceDetail.Item("ExchangeRate")), 2, MidpointRounding.AwayFromZero) + drInvoice.Item("InvoiceAmountinForiegnCurrency")
                            drInvoice.Item("InvoiceDiscountinForiegnCurrency") = Round(CDec(drInvoiceDetail.Item("Discount")) * CDec(drInvoiceDetail.Item("Quantity")) * CDec(drInvoiceDetail.Item("ExchangeRate")), 2, MidpointRounding.AwayFromZero) + drInvoice.Item("InvoiceDiscountinForiegnCurrency")
                        ElseIf TaxRuleID = 2 Then  ' Tax Inclusive
                            drInvoice.Item("InvoiceTaxinForiegnCurrency") = Round(CDec(drInvoiceDetail.Item("Tax")), 2, MidpointRounding.AwayFromZero) * CDec(drInvoiceDetail.Item("Quantity")) * CDec(drInvoiceDetail.Item("ExchangeRate")) + drInvoice.Item("InvoiceTaxinForiegnCurrency")
                            drInvoice.Item("InvoiceAmountinForiegnCurrency") = Round(CDec(drInvoiceDetail.Item("Price")), 2, MidpointRounding.AwayFromZero) * CDec(drInvoiceDetail.Item("Quantity")) * CDec(drInvoiceDetail.Item("ExchangeRate")) + drInvoice.Item("InvoiceAmountinForiegnCurrency")
                            drInvoice.Item("InvoiceDiscountinForiegnCurrency") = Round(CDec(drInvoiceDetail.Item("Discount")), 2, MidpointRounding.AwayFromZero) * CDec(drInvoiceDetail.Item("Quantity")) * CDec(drInvoiceDetail.Item("ExchangeRate")) + drInvoice.Item("InvoiceDiscountinForiegnCurrency")
                        End If
                        ' The header's foreign restocking fee is set to 0 on every pass, so it
                        ' always ends as 0.
                        drInvoice.Item("InvoiceRestockingFeeinForiegnCurrency") = 0
                    Next
                    ' For order type 1, a total below zero gives type 2 and anything else gives
                    ' type 1. For order type 2, a total of zero or below gives type 2, so a
                    ' zero-value return is type 2. Other order types leave InvoiceTypeID unset.
                    If iSaleOrderTypeID = 1 Then
                        drInvoice.Item("InvoiceTypeID") = IIf(drInvoice.Item("InvoiceTotal") < 0, 2, 1)
                    End If
                    If iSaleOrderTypeID = 2 Then
                        drInvoice.Item("InvoiceTypeID") = IIf(drInvoice.Item("InvoiceTotal") <= 0, 2, 1)
                    End If
                    ' Type 2 draws its reference from sequence 33 and all other types from
                    ' sequence 12. When a fulfilment site is set, the reference is drawn for
                    ' iSaleSiteID while SiteID records iFulfillmentSiteID. Otherwise both use the
                    ' logged-in site.
                    If drInvoice.Item("InvoiceTypeID") = 2 Then
                        If iFulfillmentSiteID > 0 Then
                            drInvoice.Item("InvoiceReference") = oWS.GetNextReference(iSaleSiteID, cSession.LogedInWorkstationID, 33, cSession.DealerCode)
                            drInvoice.Item("SiteID") = iFulfillmentSiteID
                        Else
                            drInvoice.Item("InvoiceReference") = oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 33, cSession.DealerCode)
                            drInvoice.Item("SiteID") = cSession.LogedInSiteID
                        End If
                    Else
                        If iFulfillmentSiteID > 0 Then
                            drInvoice.Item("InvoiceReference") = oWS.GetNextReference(iSaleSiteID, cSession.LogedInWorkstationID, 12, cSession.DealerCode)
                            drInvoice.Item("SiteID") = iFulfillmentSiteID
                        Else
                            drInvoice.Item("InvoiceReference") = oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 12, cSession.DealerCode)
                            drInvoice.Item("SiteID") = cSession.LogedInSiteID
                        End If
                    End If
                    dsInvoice = New DataSet
                    ' Only the rows added in this call are sent. If no detail rows changed, an
                    ' empty clone is merged so the dataset still carries the detail table's
                    ' schema.
                    dsInvoice.Merge(dtInvoice.GetChanges)
                    If Not dtInvoiceDetail.GetChanges Is Nothing Then
                        dsInvoice.Merge(dtInvoiceDetail.GetChanges)
                    Else
                        dsInvoice.Merge(dtInvoiceDetail.Clone)
                    End If
                    ' The service's returned dataset replaces dsInvoice and is copied into a new
                    ' dsSavedInvoice, discarding whatever dsSavedInvoice held before.
                    dsInvoice = oWS.InvoiceSave(dsInvoice, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode)

                    dsSavedInvoice = New DataSet
                    dsSavedInvoice.Merge(dsInvoice)

                End If
            End If
        Catch ex As Exception
            ' Errors are only shown, never rethrown, so the caller cannot tell a failed save from
            ' one that was skipped. If the failure happens before the copy, dsSavedInvoice keeps
            ' its previous contents.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
#End Region
End Class
