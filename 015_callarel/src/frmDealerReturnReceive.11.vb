' Builds a negative-amount invoice for a dealer return from the sale order held in
' dsDealerReturnReceive. It creates one invoice header row and one detail row per row of
' tblSaleOrderDetailMerge, adding each line's rounded totals into the header as it goes. It then
' merges the invoice, invoice detail and payment tables back into dsDealerReturnReceive. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Salestar.Reports
Imports Calritro.View.Common
Imports System.Security
Imports System.Web.Services.Protocols
Imports System.Management
Imports System.Math
Imports System.Web
Imports System.Web.UI

Partial Public Class frmDealerReturnReceive
    Inherits frmBase

    Private Sub InvoiceAdd(Optional IscompleteInvoice As Boolean = False)
        Dim dsInvoice As DataSet
        Dim xRowInvoice, xRowInvoiceDetail As DataRow
        ' The returned dataset supplies the tblInvoice and tblInvoiceDetail tables that the new
        ' rows are created in and added to.
        dsInvoice = oWS.InvoiceList(-1, cSession.DealerCode)
        xRowInvoice = dsInvoice.Tables("tblInvoice").NewRow()
        ' Every detail row copies this -1 into its own InvoiceID, which keeps the header and its
        ' lines linked inside the dataset.
        xRowInvoice("InvoiceID") = -1
        xRowInvoice("InvoiceReference") = oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, Reference.Invoice, cSession.DealerCode)
        xRowInvoice("InvoiceDate") = addTimeFormat(Date.Now)
        xRowInvoice("SiteID") = cSession.LogedInSiteID
        xRowInvoice("InvoiceTypeID") = 2
        ' This reads Rows(0), so tblSaleOrder must hold at least one row; otherwise the indexer
        ' throws.
        xRowInvoice("SaleOrderID") = dsDealerReturnReceive.Tables("tblSaleOrder").Rows(0).Item("SaleorderID")
        xRowInvoice("CustomerID") = dsDealerReturnReceive.Tables("tblSaleOrder").Rows(0).Item("DealerID")
        xRowInvoice("ChannelID") = 4
        ' These totals start at 0 because the loop adds to them with +=. InvoiceDiscount is not
        ' set here, so it is read through Val(... & "") instead, which gives 0 on the first pass.
        xRowInvoice("InvoiceAmount") = 0
        xRowInvoice("InvoiceTax") = 0
        xRowInvoice("InvoiceTotal") = 0
        xRowInvoice("TotalinForiegnCurrency") = 0
        xRowInvoice("InvoiceTaxinForiegnCurrency") = 0
        xRowInvoice("InvoiceAmountinForiegnCurrency") = 0
        xRowInvoice("InvoiceDiscountinForiegnCurrency") = 0
        xRowInvoice("InvoiceRestockingFeeinForiegnCurrency") = 0
        xRowInvoice("PaidAmount") = 0
        xRowInvoice("CreatedDate") = Date.Today
        xRowInvoice("CreatedEmployeeID") = cSession.LogedInEmployeeID
        xRowInvoice("ContactPerson") = cSession.UserFullName
        xRowInvoice("CurrencyID") = cSession.CurrencyID

        Dim CompleteInvoice As Integer

        ' The status is Complete when CheckCompleteInvoiceWithourPrint returns True. Otherwise it
        ' is Pending_Payment when the caller passes True, and Incomplete by default.
        If CheckCompleteInvoiceWithourPrint() Then
            CompleteInvoice = Invoice.Complete
        Else
            CompleteInvoice = IIf(IscompleteInvoice = True, Invoice.Pending_Payment, Invoice.Incomplete)
        End If
        xRowInvoice("InvoiceStatusID") = CompleteInvoice
        xRowInvoice("DeliveryAddress") = dsDealerReturnReceive.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddress")
        xRowInvoice("InvoiceAddress") = dsDealerReturnReceive.Tables("tblSaleOrder").Rows(0).Item("InvoiceAddress")
        dsInvoice.Tables("tblInvoice").Rows.Add(xRowInvoice)
        Dim iInvoiceID As Integer
        iInvoiceID = Nothing

        ' When rdoCurrecyCustomer has no Tag the rate is 1, so every foreign-currency figure
        ' equals its base-currency figure.
        Dim Exchangerate As Decimal = If(rdoCurrecyCustomer.Tag Is Nothing, 1, CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate)
        For Each xRow As DataRow In dsDealerReturnReceive.Tables("tblSaleOrderDetailMerge").Rows
            iInvoiceID = iInvoiceID - 1


            xRowInvoiceDetail = dsInvoice.Tables("tblInvoiceDetail").NewRow()
            xRowInvoiceDetail("InvoiceID") = xRowInvoice("InvoiceID")

            ' A null or negative source detail ID is stored as DBNull, so the line carries no
            ' SaleOrderDetailID reference.
            If IsDBNull(xRow("SaleOrderDetailID")) OrElse xRow("SaleOrderDetailID") < 0 Then
                xRowInvoiceDetail("SaleOrderDetailID") = DBNull.Value
            Else
                xRowInvoiceDetail("SaleOrderDetailID") = xRow("SaleOrderDetailID")
            End If

            ' The tax group is taken from the line when it is positive, then from the dealer's
            ' group when bDealerTaxAvaialble is set, and is 0 otherwise.
            If (Val(xRow("TaxGroupID") & "") > 0) Then
                xRowInvoiceDetail("TaxGroupID") = xRow("TaxGroupID")
            ElseIf bDealerTaxAvaialble Then
                xRowInvoiceDetail("TaxGroupID") = iDealerTaxGroupID
            Else
                xRowInvoiceDetail("TaxGroupID") = 0
            End If

            xRowInvoiceDetail("ProductID") = xRow("ProductID")
            xRowInvoiceDetail("ProductCode") = xRow("ProductCode")
            xRowInvoiceDetail("ProductDescription") = xRow("name")
            ' The quantity is always stored negative, whatever its source sign: both 3 and -3
            ' become -3.
            xRowInvoiceDetail("Quantity") = Math.Abs(xRow("Quantity")) * -1

            xRowInvoiceDetail("Price") = xRow("SellingPrice")
            ' Delivery-cost lines skip these two fields. For other lines, a blank SoldPrice falls
            ' back to OrginalPrice. Example: SoldPrice 12, Price 10, quantity 3 gives a difference
            ' of (12 - 10) * 3 = 6.
            If Val(xRow("IsDeliveryCost") & "") = 0 Then
                xRowInvoiceDetail("SoldPrice") = IIf((xRow("SoldPrice") & "") = "", xRow("OrginalPrice"), xRow("SoldPrice"))
                xRowInvoiceDetail("ExchangeRateDifference") = (Val((xRowInvoiceDetail("SoldPrice") & "")) - xRowInvoiceDetail("Price")) * (Math.Abs(xRow("Quantity")))
            End If

            xRowInvoiceDetail("RestockingFee") = xRow("RestockingFee")
            xRowInvoiceDetail("ExchangeRate") = Exchangerate
            xRowInvoiceDetail("Tax") = xRow("TAX")
            xRowInvoiceDetail("Discount") = xRow("Discount")
            ' The discount is rounded per line to 2 places, away from zero, and negated. Example:
            ' discount 1.255 with quantity 2 gives 2.51, which adds -2.51.
            xRowInvoice("InvoiceDiscount") = Val(xRowInvoice("InvoiceDiscount") & "") + (Math.Round(Val((xRow("Discount") & "")) * (Math.Abs(xRow("Quantity"))), 2, MidpointRounding.AwayFromZero) * -1)
            ' A blank flag counts as False. Under the reverse-VAT rule, TotalTax is used as a line
            ' amount; otherwise it is multiplied by the quantity. Example: TotalTax 4 with
            ' quantity 3 adds -4 under the rule and -12 without it.
            If IIf(xRow("bAppliedReverseVATRule") & "" = "", "False", xRow("bAppliedReverseVATRule")) Then
                xRowInvoice("InvoiceTax") = Val(xRowInvoice("InvoiceTax") & "") + (Math.Round(xRow("TotalTax"), 2, MidpointRounding.AwayFromZero) * -1)
            Else
                xRowInvoice("InvoiceTax") = Val(xRowInvoice("InvoiceTax") & "") + (Math.Round(xRow("TotalTax") * (Math.Abs(xRow("Quantity"))), 2, MidpointRounding.AwayFromZero) * -1)
            End If

            If IIf(xRow("bAppliedReverseVATRule") & "" = "", "False", xRow("bAppliedReverseVATRule")) Then
                ' The total is -(price*qty + tax - discount*qty) + restocking fee, with the fee
                ' added as a positive amount. Example: price 10, quantity 2, TotalTax 4 (reverse
                ' rule), discount 1, fee 3 gives -(20 + 4 - 2) + 3 = -19.
                xRowInvoiceDetail("Total") = (Math.Round(xRow("SellingPrice") * (Math.Abs(xRow("Quantity"))), 2, MidpointRounding.AwayFromZero) + Math.Round(xRow("TotalTax"), 2, MidpointRounding.AwayFromZero) _
                     - (Math.Round(xRow("Discount") * (Math.Abs(xRow("Quantity"))), 2, MidpointRounding.AwayFromZero))) * (-1) + Math.Round(Val(xRowInvoiceDetail("RestockingFee") & ""), 2, MidpointRounding.AwayFromZero)
            Else
                xRowInvoiceDetail("Total") = (Math.Round(xRow("SellingPrice") * (Math.Abs(xRow("Quantity"))), 2, MidpointRounding.AwayFromZero) + Math.Round(xRow("TotalTax") * (Math.Abs(xRow("Quantity"))), 2, MidpointRounding.AwayFromZero) _
                     - (Math.Round(xRow("Discount") * (Math.Abs(xRow("Quantity"))), 2, MidpointRounding.AwayFromZero))) * (-1) + Math.Round(Val(xRowInvoiceDetail("RestockingFee") & ""), 2, MidpointRounding.AwayFromZero)
            End If

            If IIf(xRow("bAppliedReverseVATRule") & "" = "", "False", xRow("bAppliedReverseVATRule")) Then
                ' This uses the same formula as Total, but each term is multiplied by the exchange
                ' rate before it is rounded. Because of that, it can differ slightly from Total
                ' times the rate.
                xRowInvoiceDetail("TotalinForiegnCurrency") = (Math.Round((xRow("SellingPrice") * (Math.Abs(xRow("Quantity")))) * Exchangerate, 2, MidpointRounding.AwayFromZero) + Math.Round(xRow("TotalTax") * Exchangerate, 2, MidpointRounding.AwayFromZero) _
                      - (Math.Round(xRow("Discount") * (Math.Abs(xRow("Quantity"))) * Exchangerate, 2, MidpointRounding.AwayFromZero))) * (-1) + Math.Round(Val(xRowInvoiceDetail("RestockingFee") & "") * Exchangerate, 2, MidpointRounding.AwayFromZero)
            Else
                xRowInvoiceDetail("TotalinForiegnCurrency") = (Math.Round((xRow("SellingPrice") * (Math.Abs(xRow("Quantity"))) * Exchangerate), 2, MidpointRounding.AwayFromZero) + Math.Round(xRow("TotalTax") * (Math.Abs(xRow("Quantity"))) * Exchangerate, 2, MidpointRounding.AwayFromZero) _
                 - (Math.Round(xRow("Discount") * (Math.Abs(xRow("Quantity"))) * Exchangerate, 2, MidpointRounding.AwayFromZero))) * (-1) + Math.Round(Val(xRowInvoiceDetail("RestockingFee") & "") * Exchangerate, 2, MidpointRounding.AwayFromZero)
            End If

            ' The header totals are sums of the already-rounded line values, so they match the sum
            ' of the detail rows.
            xRowInvoice("InvoiceTotal") += Val((xRowInvoiceDetail("Total") & ""))
            xRowInvoice("InvoiceAmount") += (Math.Round(xRow("SellingPrice") * (Math.Abs(xRow("Quantity"))), 2, MidpointRounding.AwayFromZero) * -1)
            xRowInvoice("TotalinForiegnCurrency") += Val((xRowInvoiceDetail("TotalinForiegnCurrency") & ""))
            If IIf(xRow("bAppliedReverseVATRule") & "" = "", "False", xRow("bAppliedReverseVATRule")) Then
                xRowInvoice("InvoiceTaxinForiegnCurrency") += Math.Round(xRow("TotalTax") * Exchangerate, 2, MidpointRounding.AwayFromZero) * -1
            Else
                xRowInvoice("InvoiceTaxinForiegnCurrency") += Math.Round((xRow("TotalTax") * (Math.Abs(xRow("Quantity"))) * Exchangerate), 2, MidpointRounding.AwayFromZero) * -1
            End If
            xRowInvoice("InvoiceAmountinForiegnCurrency") += Math.Round((xRow("SellingPrice") * (Math.Abs(xRow("Quantity"))) * Exchangerate), 2, MidpointRounding.AwayFromZero) * -1
            xRowInvoice("InvoiceDiscountinForiegnCurrency") += Math.Round((Val(xRow("Discount") & "") * (Math.Abs(xRow("Quantity"))) * Exchangerate), 2, MidpointRounding.AwayFromZero) * -1
            ' The foreign-currency restocking fee on the header never grows; the fee only shows up
            ' inside the line totals.
            xRowInvoice("InvoiceRestockingFeeinForiegnCurrency") += 0
            xRowInvoiceDetail("AverageCost") = xRow("AvgCost")
            ' A blank flag is stored as False, which matches how the tax and total branches above
            ' treated it.
            xRowInvoiceDetail("bAppliedReverseVATRule") = CBool(IIf(xRow("bAppliedReverseVATRule") & "" = "", "false", xRow("bAppliedReverseVATRule")))
            dsInvoice.Tables("tblInvoiceDetail").Rows.Add(xRowInvoiceDetail)

        Next

        ' The new header and detail rows are merged into the form's dataset, where the rest of the
        ' form can reach them.
        dsDealerReturnReceive.Merge(dsInvoice.Tables("tblInvoice"))
        dsDealerReturnReceive.Merge(dsInvoice.Tables("tblInvoiceDetail"))


        ' The tblPayment table from PaymentList is merged into the same dataset alongside the
        ' invoice.
        dsInvoice = oWS.PaymentList(-1, cSession.DealerCode)

        dsDealerReturnReceive.Merge(dsInvoice.Tables("tblPayment"))

    End Sub

End Class
