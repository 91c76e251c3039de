' Turns a loaded sale order into an unsaved credit invoice inside the form's dsInvoice data set.
' SetInvoiceData writes one header row with the placeholder InvoiceID -1, then adds one detail row
' for each live order line. Each detail row stores negated amounts, and the same loop adds them
' onto the header totals. The method reads the first tblSaleOrder row and each tblSaleOrderDetail
' row of SaleData, plus the customer currency radio button's Tag, the dealer tax fields and
' cSession.
Option Compare Text

#Region "IMPORTS"

Imports Calritro.View.Common
Imports callarel.Library.Enum

#End Region

Partial Public Class frmDealerReturnReceiveNew
    Inherits frmBase


#Region "METHODS"

#Region "Populate data on form"

    ''' <summary>
    ''' SaleData must hold at least one tblSaleOrder row; Rows(0) supplies the order, customer and
    ''' addresses. IscompleteInvoice only matters when bCompleteInvWithoutPrint is False.
    ''' </summary>
    Private Sub SetInvoiceData(ByVal SaleData As DataSet, Optional ByVal IscompleteInvoice As Boolean = False)
        Try
            Dim rowNew As DataRow
            rowNew = dsInvoice.Tables("tblInvoice").NewRow() : rowNew.Item("InvoiceID") = -1 : rowNew.Item("InvoiceDate") = addTimeFormat(DateTime.Now)
            rowNew.Item("SiteID") = cSession.LogedInSiteID : rowNew.Item("InvoiceTypeID") = Invoicetype.Credit : rowNew.Item("SaleOrderID") = SaleData.Tables("tblSaleOrder").Rows(0)("SaleorderID") : rowNew.Item("CustomerID") = SaleData.Tables("tblSaleOrder").Rows(0).Item("CustomerID")
            ' InvoiceTax and InvoiceTotal start at zero, and the loop adds the
            ' negative line amounts onto them.
            rowNew.Item("ChannelID") = Channel.Retail : rowNew.Item("InvoiceAmount") = 0 : rowNew.Item("InvoiceTax") = 0 : rowNew.Item("InvoiceTotal") = 0

            rowNew.Item("TotalinForiegnCurrency") = 0
            rowNew.Item("InvoiceTaxinForiegnCurrency") = 0
            rowNew.Item("InvoiceAmountinForiegnCurrency") = 0
            rowNew.Item("InvoiceDiscountinForiegnCurrency") = 0
            rowNew.Item("InvoiceRestockingFeeinForiegnCurrency") = 0
            ' InvoiceDiscount is not zeroed here like the other totals. The loop instead reads it
            ' through Val(... & ""), so a DBNull start value becomes text that Val can parse.
            rowNew.Item("PaidAmount") = 0 : rowNew.Item("CreatedDate") = Date.Today : rowNew.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID : rowNew.Item("ContactPerson") = cSession.UserFullName

            rowNew.Item("CurrencyID") = cSession.CurrencyID
            ' When bCompleteInvWithoutPrint is set, the status is Printed whatever
            ' IscompleteInvoice says. Otherwise the flag chooses between Printed and NotPaid.
            If bCompleteInvWithoutPrint Then
                rowNew.Item("InvoiceStatusID") = InvoiceStatus.Printed
            Else
                rowNew.Item("InvoiceStatusID") = CInt(IIf(IscompleteInvoice, InvoiceStatus.Printed, InvoiceStatus.NotPaid))
            End If
            rowNew.Item("DeliveryAddress") = SaleData.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddress")
            rowNew.Item("InvoiceAddress") = SaleData.Tables("tblSaleOrder").Rows(0).Item("InvoiceAddress")

            ' The header is added to the table before the loop. Every later change to rowNew's
            ' totals therefore updates the row that is already in tblInvoice.
            dsInvoice.Tables("tblInvoice").Rows.Add(rowNew)

            Dim returnQty As Integer = 0
            Dim dblCExchangeRate As Decimal
            ' Currency Customer exchange rate
            dblCExchangeRate = If(rdoCurrecyCustomer.Tag Is Nothing, 1, CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate)

            For Each row As DataRow In SaleData.Tables("tblSaleOrderDetail").Rows
                ' Deleted and detached order lines are skipped, so they get no detail row and add
                ' nothing to the totals.
                If row.RowState <> DataRowState.Deleted And row.RowState <> DataRowState.Detached Then
                    ' returnQty only counts down, giving each new detail row a temporary unique
                    ' negative ID: -1, -2, -3 and so on.
                    returnQty -= 1

                    Dim rowDetNew As DataRow = dsInvoice.Tables("tblInvoiceDetail").NewRow()
                    rowDetNew.Item("InvoiceDetailID") = returnQty
                    ' Each detail row points at the header's placeholder ID -1 so the two stay
                    ' linked before saving.
                    rowDetNew.Item("InvoiceID") = -1

                    rowDetNew.Item("SaleOrderDetailID") = row.Item("SaleOrderDetailID")
                    ' The line's own tax group wins if it is positive. Otherwise the dealer tax
                    ' group is used when one is available, else 0.
                    If Val(row.Item("TaxGroupID") & "") > 0 Then
                        rowDetNew.Item("TaxGroupID") = row.Item("TaxGroupID")
                    ElseIf bDealerTaxAvaialble Then
                        rowDetNew.Item("TaxGroupID") = iDealerTaxGroupID
                    Else
                        rowDetNew.Item("TaxGroupID") = 0
                    End If
                    rowDetNew.Item("ProductID") = row.Item("ProductID")
                    rowDetNew.Item("ProductCode") = row.Item("ProductCode")
                    rowDetNew.Item("ProductDescription") = row.Item("ProductName")
                    ' Taking Abs before negating makes the sign of the source irrelevant: a
                    ' quantity of 3 or -3 both become -3.
                    rowDetNew.Item("Quantity") = Math.Abs(row.Item("Quantity")) * -1 ' POS return qty in negative value
                    rowDetNew.Item("Price") = row.Item("SellingPrice")

                    ' Delivery-cost lines never get SoldPrice or ExchangeRateDifference set. Other
                    ' lines fall back to OrginalPrice when SoldPrice is blank.
                    If Val(row.Item("IsDeliveryCost") & "") = 0 Then
                        rowDetNew.Item("SoldPrice") = IIf(row.Item("SoldPrice") & "" = "", row.Item("OrginalPrice"), row.Item("SoldPrice"))
                        rowDetNew.Item("ExchangeRateDifference") = 0
                    End If

                    rowDetNew.Item("RestockingFee") = row.Item("RestockingFee")
                    rowDetNew.Item("ExchangeRate") = dblCExchangeRate
                    rowDetNew.Item("Tax") = row.Item("TotalTax")
                    rowDetNew.Item("Discount") = row.Item("DiscountAmount")
                    ' Each line's discount times quantity is rounded to 2 places before it is
                    ' added. For example, DiscountAmount 1 with quantity 2 adds -2.
                    rowNew.Item("InvoiceDiscount") = (Val(rowNew.Item("InvoiceDiscount") & "")) + (Math.Round(Val(row.Item("DiscountAmount") & "") * Math.Abs(row.Item("Quantity")), 2, MidpointRounding.AwayFromZero) * -1)
                    ' A blank bAppliedReverseVATRule counts as "False". When the rule applies,
                    ' TotalTax is taken as the whole line's tax. Otherwise TotalTax is per unit
                    ' and is multiplied by the quantity.
                    If (IIf(row.Item("bAppliedReverseVATRule") & "" = "", "False", row.Item("bAppliedReverseVATRule"))) Then
                        rowNew.Item("InvoiceTax") = (Val(rowNew.Item("InvoiceTax") & "")) + (Math.Round(IIf(IsDBNull(row.Item("TotalTax")), 0, row.Item("TotalTax")), 2, MidpointRounding.AwayFromZero) * -1)
                    Else
                        rowNew.Item("InvoiceTax") = (Val(rowNew.Item("InvoiceTax") & "")) + (Math.Round(IIf(IsDBNull(row.Item("TotalTax")), 0, row.Item("TotalTax")) * Math.Abs(row.Item("Quantity")), 2, MidpointRounding.AwayFromZero) * -1)
                    End If
                    If (IIf(row.Item("bAppliedReverseVATRule") & "" = "", "False", row.Item("bAppliedReverseVATRule"))) Then
                        ' Total is the negated sum of price, tax and discount, plus the restocking
                        ' fee kept positive. Example: SellingPrice 10, Quantity 2, TotalTax 2 per
                        ' unit, DiscountAmount 1 and RestockingFee 0.5 give (20 + 4 - 2) * -1 + 1
                        ' = -21.
                        rowDetNew.Item("Total") = (Math.Round(row.Item("SellingPrice") * Math.Abs(row.Item("Quantity")), 2, MidpointRounding.AwayFromZero) + Math.Round(IIf(IsDBNull(row.Item("TotalTax")), 0, row.Item("TotalTax")), 2, MidpointRounding.AwayFromZero) - Math.Round(row.Item("DiscountAmount") * Math.Abs(row.Item("Quantity")), 2, MidpointRounding.AwayFromZero)) * -1 + Math.Round(Val(IIf(IsDBNull(rowDetNew.Item("RestockingFee")), 0, rowDetNew.Item("RestockingFee")) * Math.Abs(row.Item("Quantity")) & ""), 2, MidpointRounding.AwayFromZero)
                    Else
                        rowDetNew.Item("Total") = (Math.Round(row.Item("SellingPrice") * Math.Abs(row.Item("Quantity")), 2, MidpointRounding.AwayFromZero) + Math.Round(IIf(IsDBNull(row.Item("TotalTax")), 0, row.Item("TotalTax")) * Math.Abs(row.Item("Quantity")), 2, MidpointRounding.AwayFromZero) - Math.Round(row.Item("DiscountAmount") * Math.Abs(row.Item("Quantity")), 2, MidpointRounding.AwayFromZero)) * -1 + Math.Round(Val(IIf(IsDBNull(rowDetNew.Item("RestockingFee")), 0, rowDetNew.Item("RestockingFee")) * Math.Abs(row.Item("Quantity")) & ""), 2, MidpointRounding.AwayFromZero)
                    End If

                    If (IIf(row.Item("bAppliedReverseVATRule") & "" = "", "False", row.Item("bAppliedReverseVATRule"))) Then
                        ' This repeats the Total formula with each rounded part multiplied by
                        ' dblCExchangeRate first. With a rate of 1.5, the example above gives (30
                        ' + 6 - 3) * -1 + 1.5 = -31.5.
                        rowDetNew.Item("TotalinForiegnCurrency") = (Math.Round(row.Item("SellingPrice") * Math.Abs(row.Item("Quantity")) * dblCExchangeRate, 2, MidpointRounding.AwayFromZero) + Math.Round(IIf(IsDBNull(row.Item("TotalTax")), 0, row.Item("TotalTax")) * dblCExchangeRate, 2, MidpointRounding.AwayFromZero) - Math.Round(row.Item("DiscountAmount") * Math.Abs(row.Item("Quantity")) * dblCExchangeRate, 2, MidpointRounding.AwayFromZero)) * -1 + Math.Round(Val(IIf(IsDBNull(rowDetNew.Item("RestockingFee")), 0, rowDetNew.Item("RestockingFee")) * Math.Abs(row.Item("Quantity")) & "") * dblCExchangeRate, 2, MidpointRounding.AwayFromZero)
                    Else
                        rowDetNew.Item("TotalinForiegnCurrency") = (Math.Round(row.Item("SellingPrice") * Math.Abs(row.Item("Quantity")) * dblCExchangeRate, 2, MidpointRounding.AwayFromZero) + Math.Round(IIf(IsDBNull(row.Item("TotalTax")), 0, row.Item("TotalTax")) * Math.Abs(row.Item("Quantity")) * dblCExchangeRate, 2, MidpointRounding.AwayFromZero) - Math.Round(row.Item("DiscountAmount") * Math.Abs(row.Item("Quantity")) * dblCExchangeRate, 2, MidpointRounding.AwayFromZero)) * -1 + Math.Round(Val(IIf(IsDBNull(rowDetNew.Item("RestockingFee")), 0, rowDetNew.Item("RestockingFee")) * Math.Abs(row.Item("Quantity")) & "") * dblCExchangeRate, 2, MidpointRounding.AwayFromZero)
                    End If

                    'Invoice total calculation
                    rowNew.Item("InvoiceTotal") += Val(rowDetNew.Item("Total") & "")
                    ' InvoiceAmount takes price minus restocking fee for each line, with no tax or
                    ' discount. The example line adds (20 - 1) * -1 = -19.
                    rowNew.Item("InvoiceAmount") += (Math.Round(row.Item("SellingPrice") * Math.Abs(row.Item("Quantity")), 2, MidpointRounding.AwayFromZero) - Math.Round(row.Item("RestockingFee") * (Math.Abs(row.Item("Quantity"))), 2, MidpointRounding.AwayFromZero)) * -1
                    rowNew.Item("TotalinForiegnCurrency") += Val(rowDetNew.Item("TotalinForiegnCurrency") & "")
                    If (IIf(row.Item("bAppliedReverseVATRule") & "" = "", "False", row.Item("bAppliedReverseVATRule"))) Then
                        ' Uses the same reverse-VAT split as the base-currency InvoiceTax, with
                        ' the rate applied before rounding.
                        rowNew.Item("InvoiceTaxinForiegnCurrency") += (Math.Round(IIf(IsDBNull(row.Item("TotalTax")), 0, row.Item("TotalTax")) * dblCExchangeRate, 2, MidpointRounding.AwayFromZero) * -1)
                    Else
                        rowNew.Item("InvoiceTaxinForiegnCurrency") += (Math.Round(IIf(IsDBNull(row.Item("TotalTax")), 0, row.Item("TotalTax")) * Math.Abs(row.Item("Quantity")) * dblCExchangeRate, 2, MidpointRounding.AwayFromZero) * -1)
                    End If
                    ' The foreign-currency amount is price times rate only, rounded and negated.
                    ' The example line adds -30.
                    rowNew.Item("InvoiceAmountinForiegnCurrency") += Math.Round(row.Item("SellingPrice") * Math.Abs(row.Item("Quantity")) * dblCExchangeRate, 2, MidpointRounding.AwayFromZero) * -1
                    rowNew.Item("InvoiceDiscountinForiegnCurrency") += (Math.Round(Val(row.Item("DiscountAmount") & "") * Math.Abs(row.Item("Quantity")) * dblCExchangeRate, 2, MidpointRounding.AwayFromZero) * -1)
                    rowNew.Item("InvoiceRestockingFeeinForiegnCurrency") += 0 ' Restock income is already included
                    rowDetNew.Item("AverageCost") = row.Item("AvgCost")
                    ' The detail row stores the reverse-VAT flag as a real Boolean, with a blank
                    ' source read as false.
                    rowDetNew.Item("bAppliedReverseVATRule") = CBool(IIf(row.Item("bAppliedReverseVATRule") & "" = "", "false", row.Item("bAppliedReverseVATRule")))
                    ' A null ActualCost is stored as 0, while AverageCost is copied exactly as it
                    ' is.
                    rowDetNew.Item("ActualCost") = IIf(IsDBNull(row.Item("ActualCost")), 0, row.Item("ActualCost"))
                    dsInvoice.Tables("tblInvoiceDetail").Rows.Add(rowDetNew)
                End If
            Next
        Catch ex As Exception
            ' Any failure goes back to the caller. The header row and any detail rows added before
            ' the failure stay in dsInvoice.
            Throw ex
        End Try
    End Sub

#End Region


#End Region


End Class
