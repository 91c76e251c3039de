' Recalculates every invoice grid line's tax, line total and foreign-currency total, then writes
' summary labels and module-level invoice totals in both the home and the customer currency. For
' direct customer sales it first decides the customer's VAT rate and, under the VAT rule, sums the
' value of qualifying product types so each line can be switched to the session rate, to the
' customer rate, or back to its own rate. The rounding used depends on TaxRuleID and on whether
' the exchange rate is 1. The grid cells, the session cache and the mInvoice fields are the shared
' state. ConvertTOForienCurrency is called only after all totals are in place.
Option Compare Text
Imports System.Data.SqlClient
Imports salestar.CardTransaction
Imports System.Text
Imports System.Drawing.Printing
Imports Salestar.officeUtility.word
Imports Spire.Pdf
Imports Spire.Pdf.Graphics
Imports System.Drawing.Drawing2D
Imports Salestar.PDFGenerator
Imports Calritro.View.Utility
Imports Calritro.View.Common
Imports System.Reflection
Partial Public Class frmInvoice
    Inherits frmBase

#Region "Methods"

    ''' <summary>
    ''' bForiengDealer makes each line's VAT rate come from the TaxRate column instead of TotalTax.
    ''' Each pass rewrites Price, Discount and Total as plain Decimals, which strips any
    ''' currency-symbol formatting from those cells.
    ''' </summary>
    Public Sub setTotals(Optional ByVal bForiengDealer As Boolean = False)
        Dim lVAT As Double = 0
        Dim lForeignVAT As Double = 0
        Dim lTotal As Double = 0
        Dim lTotalExchange As Double = 0
        Dim lGross As Double = 0
        Dim lDiscount As Double = 0
        Dim lReverse As Double = 0
        Dim lLineDiscount As Double = 0
        Dim lProductPrice As Double
        ' The rate is read from the CurrencyDetails object held in the customer-currency radio's
        ' Tag. A zero rate is treated as 1, which sends every line down the home-currency, rounded
        ' branches below. This read sits outside the Try, so a failure here reaches the caller
        ' instead of the message box.
        Dim lexchangeRate As Decimal = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
        If lexchangeRate = 0 Then lexchangeRate = 1

        Try
            Dim lCustomerVATRate As Single = 0
            Dim lProductTotalOnlyRevVAT As Single = 0
            Dim lHomeVAT As Single = 0
            Dim bHomeCustomerWithoutTax As Boolean
            ' The label is hidden at the start of each pass and shown again only if some line
            ' qualifies below.
            lblReversCharge.Visible = False
            ' The cached product table supplies ProductTypeID and the default TaxGroupID by
            ' ProductID. Each Select(...)(0) expects the grid's product to be in the cache; if it
            ' is not, the indexing throws and the Catch below reports it.
            Dim dta As DataTable = cSession.dsCache.Tables("tblProduct")
            Dim lProductTypeID As Integer

            If txtChannel.SelectedValue = 4 Then 'if direct customer sale
                'if vat rule and home customer
                If miReversVATStatus = 0 Then

                    ' With miReversVATStatus 0 the tax group comes from the selected customer or
                    ' dealer row; otherwise it comes from the first row of the invoice table. A
                    ' missing tax group marks the customer as having no tax and uses a rate of 0.
                    If drSeletedCustOrDealer Is Nothing OrElse IsDBNull(drSeletedCustOrDealer("TaxGroupID")) Then
                        bHomeCustomerWithoutTax = True
                        lCustomerVATRate = 0

                    Else
                        bHomeCustomerWithoutTax = False
                        ' The rate is the DealerTaxRate column of the same row whose TaxGroupID
                        ' was checked.
                        lCustomerVATRate = drSeletedCustOrDealer("DealerTaxRate")
                    End If
                Else
                    If IsDBNull(dsInvoice.Tables(0).Rows(0)("DealerTaxGroupID")) Then
                        bHomeCustomerWithoutTax = True
                        lCustomerVATRate = 0
                    Else
                        bHomeCustomerWithoutTax = False
                        lCustomerVATRate = dsInvoice.Tables(0).Rows(0)("DealerTaxRate")
                    End If
                End If


                ' Sums price times quantity only for lines whose product type appears in
                ' VATRuleProductType; the sum is compared with cSession.AmountThreshold later.
                ' Example: qualifying lines of 100 × 3 and 50 × 2 give 400.
                If mbVATRule Then  'if vat rule calculate amount more than threshold
                    lProductTotalOnlyRevVAT = 0
                    For i As Int16 = 0 To dgvDetail.Rows.Count - 1
                        lProductTypeID = CType(dta.Select(CStr("ProductID=" & dgvDetail.Rows(i).Cells("ProductID").Value & ""))(0)("ProductTypeID"), Integer)
                        If Not Common.IsNullOrEmpty(cSession.VATRuleProductType) Then
                            If cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & CStr(lProductTypeID) & "").Length > 0 Then
                                ' The currency symbol is removed before parsing the price. A
                                ' Nothing quantity counts as 0, and Val returns 0 for text that
                                ' does not start with a number.
                                lProductTotalOnlyRevVAT = lProductTotalOnlyRevVAT + (Double.Parse(dgvDetail.Rows(i).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")) * Val(IIf(dgvDetail.Rows(i).Cells("Qty").Value Is Nothing, 0, dgvDetail.Rows(i).Cells("Qty").Value).ToString.Replace(cSession.CurrencySymbol, "")))
                            End If
                        End If
                    Next
                End If
            End If

            ' Main pass. DBNull cells are set to "0" first so the parsing below does not fail on
            ' them; for most columns only DBNull is replaced, not Nothing.
            For iCount As Int16 = 0 To dgvDetail.Rows.Count - 1
                If IsDBNull(dgvDetail.Rows(iCount).Cells("Qty").Value) Then dgvDetail.Rows(iCount).Cells("Qty").Value = "0"
                If IsDBNull(dgvDetail.Rows(iCount).Cells("Price").Value) Then dgvDetail.Rows(iCount).Cells("Price").Value = "0"
                If IsDBNull(dgvDetail.Rows(iCount).Cells("Discount").Value) Then dgvDetail.Rows(iCount).Cells("Discount").Value = "0"

                If dgvDetail.Rows(iCount).Cells("AverageCost").Value Is Nothing Or IsDBNull(dgvDetail.Rows(iCount).Cells("AverageCost").Value) Then dgvDetail.Rows(iCount).Cells("AverageCost").Value = "0"

                If IsDBNull(dgvDetail.Rows(iCount).Cells("Vat").Value) Then dgvDetail.Rows(iCount).Cells("Vat").Value = "0"
                If IsDBNull(dgvDetail.Rows(iCount).Cells("RestockingFee").Value) Then dgvDetail.Rows(iCount).Cells("RestockingFee").Value = "0"
                If IsDBNull(dgvDetail.Rows(iCount).Cells("TotalTax").Value) Then dgvDetail.Rows(iCount).Cells("TotalTax").Value = "0"
                ' ActualPrice is defaulted only while the invoice is incomplete or the status
                ' label is hidden, because only in that state is it the unit price source (see the
                ' price choice further down).
                If lblCompleteStatus.Text.ToUpper.Contains(mCommon.mstrIncompleteText.ToUpper) Or lblCompleteStatus.Visible = False Then
                    If IsDBNull(dgvDetail.Rows(iCount).Cells("ActualPrice").Value) Or dgvDetail.Rows(iCount).Cells("ActualPrice").Value Is Nothing Then dgvDetail.Rows(iCount).Cells("ActualPrice").Value = "0"
                End If

                ' Restocking fee per unit; it is subtracted from the line total and from the
                ' exchange total.
                Dim lResart As Decimal = Double.Parse(dgvDetail.Rows(iCount).Cells("RestockingFee").Value.ToString.Replace(cSession.CurrencySymbol, ""))
                Dim lQty As Double = Val(IIf(dgvDetail.Rows(iCount).Cells("Qty").Value Is Nothing, 0, dgvDetail.Rows(iCount).Cells("Qty").Value).ToString.Replace(cSession.CurrencySymbol, ""))

                If txtChannel.SelectedValue = 4 Then 'if direct customer sale

                    'for not calculating vat if product is non-VAT
                    lHomeVAT = dgvDetail.Rows(iCount).Cells("TotalTax").Value
                    ' This line's product type, used for the per-line reverse-rule check below.
                    lProductTypeID = CType(dta.Select(CStr("ProductID=" & dgvDetail.Rows(iCount).Cells("ProductID").Value & ""))(0)("ProductTypeID"), Integer)
                    ' A line with no tax group gets the product's default group from the cache.
                    If IsDBNull(dgvDetail.Rows(iCount).Cells("TaxGroupID").Value) Or dgvDetail.Rows(iCount).Cells("TaxGroupID").Value Is Nothing Then dgvDetail.Rows(iCount).Cells("TaxGroupID").Value = dta.Select(CStr("ProductID=" & dgvDetail.Rows(iCount).Cells("ProductID").Value & ""))(0)("TaxGroupID")
                    Dim bAdded As Boolean = False
                    Dim invoiceTypeID As Integer
                    Dim invoiceStatusID As Integer
                    'VATRuleEligibility and  Reverse VatrateStatus 
                    If Not DsSelectedInvoice Is Nothing AndAlso Not DsSelectedInvoice.Tables("tblInvoice") Is Nothing Then
                        ' With no selected invoice both IDs stay 0, so the status-and-type-one
                        ' test fails and the reverse rule is not applied.
                        invoiceTypeID = CType(DsSelectedInvoice.Tables("tblInvoice").Rows(0)("InvoiceTypeID"), Integer)
                        invoiceStatusID = CType(DsSelectedInvoice.Tables("tblInvoice").Rows(0)("InvoiceStatusID"), Integer)
                    End If
                    ' Reduces to: the VAT rule is on, and the customer either has no tax group or
                    ' has a non-zero rate. Only a customer whose tax group carries a rate of 0 is
                    ' excluded.
                    Dim VATRuleEligibility As Boolean = (mbVATRule And bHomeCustomerWithoutTax = False And lCustomerVATRate <> 0) Or (mbVATRule And bHomeCustomerWithoutTax = True)
                    Dim bInvoiceStatusAndTypeOne As Boolean = invoiceStatusID = 1 And invoiceTypeID = 1

                    ' The reverse rule needs eligibility, status and type both 1, a qualifying
                    ' total at or above the threshold, and this line's product type in the rule
                    ' list. Example: threshold 1000 and qualifying total 1200 switch every
                    ' listed-type line.
                    If VATRuleEligibility = True And bInvoiceStatusAndTypeOne = True And (lProductTotalOnlyRevVAT >= System.Convert.ToSingle(cSession.AmountThreshold) AndAlso Not Common.IsNullOrEmpty(cSession.VATRuleProductType) AndAlso cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & CStr(lProductTypeID) & "").Length > 0) Then
                        ' The switch is made only once per line. Once the flag is True, TotalTax
                        ' already holds the session rate, so repeating the switch would copy that
                        ' rate into ProductTAXRate and lose the line's own rate.
                        If IIf(IsDBNull(dgvDetail.Rows(iCount).Cells("bAppliedReverseVATRule").Value), False, dgvDetail.Rows(iCount).Cells("bAppliedReverseVATRule").Value) = False Then
                            ' The line takes the session rate and tax group. Its previous rate is
                            ' kept in ProductTAXRate so the restore branch below can put it back.
                            dgvDetail.Rows(iCount).Cells("TotalTax").Value = cSession.TaxRate
                            dgvDetail.Rows(iCount).Cells("TaxGroupID").Value = cSession.TaxGroupID
                            dgvDetail.Rows(iCount).Cells("ProductTAXRate").Value = lHomeVAT
                            dgvDetail.Rows(iCount).Cells("bAppliedReverseVATRule").Value = True
                            bAdded = True
                        End If

                        ' The label is shown for every qualifying line, including lines switched
                        ' on an earlier pass.
                        lblReversCharge.Visible = True

                    Else
                        ' For status 2 or type 2, the line's rates and flag are left as they are;
                        ' only the label reflects an earlier switch.
                        If invoiceStatusID = 2 Or invoiceTypeID = 2 Then
                            If IIf(IsDBNull(dgvDetail.Rows(iCount).Cells("bAppliedReverseVATRule").Value), False, dgvDetail.Rows(iCount).Cells("bAppliedReverseVATRule").Value) = True Then
                                lblReversCharge.Visible = True
                            End If
                        Else
                            ' A customer with a tax group gets its own rate and group on every
                            ' line, taken from the same source used above. The flag is cleared,
                            ' and the current rate is saved in ProductTAXRate.
                            If bHomeCustomerWithoutTax = False Then
                                dgvDetail.Rows(iCount).Cells("TotalTax").Value = lCustomerVATRate
                                dgvDetail.Rows(iCount).Cells("TaxGroupID").Value = If(miReversVATStatus = 0, drSeletedCustOrDealer("TaxGroupID"), dsInvoice.Tables(0).Rows(0)("DealerTaxGroupID"))
                                dgvDetail.Rows(iCount).Cells("ProductTAXRate").Value = lHomeVAT
                                dgvDetail.Rows(iCount).Cells("bAppliedReverseVATRule").Value = False
                                bAdded = True
                            Else
                                ' A customer without a tax group restores lines switched earlier:
                                ' the rate returns from ProductTAXRate and the group from the
                                ' product cache.
                                If IIf(IsDBNull(dgvDetail.Rows(iCount).Cells("bAppliedReverseVATRule").Value), False, dgvDetail.Rows(iCount).Cells("bAppliedReverseVATRule").Value) = True Then
                                    dgvDetail.Rows(iCount).Cells("bAppliedReverseVATRule").Value = False
                                    dgvDetail.Rows(iCount).Cells("TotalTax").Value = dgvDetail.Rows(iCount).Cells("ProductTAXRate").Value
                                    dgvDetail.Rows(iCount).Cells("TaxGroupID").Value = dta.Select(CStr("ProductID=" & dgvDetail.Rows(iCount).Cells("ProductID").Value & ""))(0)("TaxGroupID")
                                    bAdded = True
                                End If
                            End If
                        End If

                    End If

                    ' The Vat cell and its Tag are recalculated only when this pass changed the
                    ' line's rate; other lines keep their existing Vat. A foreign rate leaves the
                    ' value unrounded, while a rate of 1 rounds it to 2 places.
                    If bAdded Then
                        If (lexchangeRate <> 1) Then
                            If TaxRuleID = 1 Then
                                ' TaxRuleID 1 computes (price − discount) × rate / 100. Example:
                                ' price 50, discount 5, rate 20 gives 9.
                                dgvDetail.Rows(iCount).Cells("Vat").Value = (Double.Parse(dgvDetail.Rows(iCount).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")) - Double.Parse(dgvDetail.Rows(iCount).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, ""))) * (Double.Parse(dgvDetail.Rows(iCount).Cells("TotalTax").Value.ToString.Replace(cSession.CurrencySymbol, "")) / 100)
                                dgvDetail.Rows(iCount).Cells("Vat").Tag = (Double.Parse(dgvDetail.Rows(iCount).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")) - Double.Parse(dgvDetail.Rows(iCount).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, ""))) * (Double.Parse(dgvDetail.Rows(iCount).Cells("TotalTax").Value.ToString.Replace(cSession.CurrencySymbol, "")) / 100)
                            ElseIf TaxRuleID = 2 Then
                                ' TaxRuleID 2 passes price, rate and discount to the shared helper
                                ' without rounding.
                                dgvDetail.Rows(iCount).Cells("Vat").Value = mCommon.GetUnitVATwithoutRoundOff(Double.Parse(dgvDetail.Rows(iCount).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")), Double.Parse(dgvDetail.Rows(iCount).Cells("TotalTax").Value.ToString.Replace(cSession.CurrencySymbol, "")), Double.Parse(dgvDetail.Rows(iCount).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, "")), 0)
                                dgvDetail.Rows(iCount).Cells("Vat").Tag = mCommon.GetUnitVATwithoutRoundOff(Double.Parse(dgvDetail.Rows(iCount).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")), Double.Parse(dgvDetail.Rows(iCount).Cells("TotalTax").Value.ToString.Replace(cSession.CurrencySymbol, "")), Double.Parse(dgvDetail.Rows(iCount).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, "")), 0)
                            End If

                        Else
                            If TaxRuleID = 1 Then
                                dgvDetail.Rows(iCount).Cells("Vat").Value = Math.Round((Double.Parse(dgvDetail.Rows(iCount).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")) - Double.Parse(dgvDetail.Rows(iCount).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, ""))) * (Double.Parse(dgvDetail.Rows(iCount).Cells("TotalTax").Value.ToString.Replace(cSession.CurrencySymbol, "")) / 100), 2)
                                dgvDetail.Rows(iCount).Cells("Vat").Tag = Math.Round((Double.Parse(dgvDetail.Rows(iCount).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")) - Double.Parse(dgvDetail.Rows(iCount).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, ""))) * (Double.Parse(dgvDetail.Rows(iCount).Cells("TotalTax").Value.ToString.Replace(cSession.CurrencySymbol, "")) / 100), 2)
                            ElseIf TaxRuleID = 2 Then
                                dgvDetail.Rows(iCount).Cells("Vat").Value = mCommon.GetUnitVAT(Double.Parse(dgvDetail.Rows(iCount).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")), Double.Parse(dgvDetail.Rows(iCount).Cells("TotalTax").Value.ToString.Replace(cSession.CurrencySymbol, "")), Double.Parse(dgvDetail.Rows(iCount).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, "")), 0)
                                dgvDetail.Rows(iCount).Cells("Vat").Tag = mCommon.GetUnitVAT(Double.Parse(dgvDetail.Rows(iCount).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")), Double.Parse(dgvDetail.Rows(iCount).Cells("TotalTax").Value.ToString.Replace(cSession.CurrencySymbol, "")), Double.Parse(dgvDetail.Rows(iCount).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, "")), 0)
                            End If
                        End If
                    End If


                End If 'end of if customer sale
                ' Discount is handled per unit and is multiplied by quantity wherever it is
                ' totalled.
                Dim lProductDiscount As Decimal = New Decimal(Double.Parse(dgvDetail.Rows(iCount).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, "")))
                Dim lUnitActualPrice As Decimal
                ' An incomplete invoice prices from ActualPrice; otherwise it uses the Price cell.
                If lblCompleteStatus.Text.ToUpper.Contains(mCommon.mstrIncompleteText.ToUpper) Or lblCompleteStatus.Visible = False Then
                    lUnitActualPrice = New Decimal(Double.Parse(dgvDetail.Rows(iCount).Cells("ActualPrice").Value.ToString.Replace(cSession.CurrencySymbol, "")))
                Else
                    lUnitActualPrice = New Decimal(Double.Parse(dgvDetail.Rows(iCount).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")))
                End If
                Dim lVATRate As Double
                ' A missing rate cell gives a rate of 0, so the line carries no VAT.
                If bForiengDealer Then
                    If dgvDetail.Rows(iCount).Cells("TaxRate").Value IsNot Nothing Then
                        lVATRate = CDbl(dgvDetail.Rows(iCount).Cells("TaxRate").Value)
                    Else
                        lVATRate = 0
                    End If
                Else
                    If dgvDetail.Rows(iCount).Cells("TotalTax").Value IsNot Nothing Then
                        lVATRate = CDbl(dgvDetail.Rows(iCount).Cells("TotalTax").Value)
                    Else
                        lVATRate = 0
                    End If
                End If

                ' Unit VAT, unrounded here. A TaxRuleID other than 1 or 2 leaves it at zero.
                Dim lUnitVAT As Decimal
                If lexchangeRate <> 1 Then
                    If TaxRuleID = 1 Then
                        lUnitVAT = New Decimal((lUnitActualPrice - lProductDiscount) * lVATRate * 0.01)
                    ElseIf TaxRuleID = 2 Then
                        lUnitVAT = mCommon.GetUnitVATwithoutRoundOff(lUnitActualPrice, lVATRate, lProductDiscount, 0)
                    End If
                Else
                    If TaxRuleID = 1 Then
                        lUnitVAT = New Decimal((lUnitActualPrice - lProductDiscount) * lVATRate * 0.01)
                    ElseIf TaxRuleID = 2 Then
                        lUnitVAT = mCommon.GetUnitVAT(lUnitActualPrice, lVATRate, lProductDiscount, 0)
                    End If
                End If

                ' A foreign rate gives an unrounded (price − discount + VAT − fee) × qty. At rate
                ' 1, TaxRuleID 1 rounds each part after multiplying by quantity, while TaxRuleID 2
                ' rounds the unit parts first. Example: price 10, unit VAT 2.005, qty 3 gives
                ' 36.02 under rule 1 (6.015 → 6.02) and 36.03 under rule 2 (2.01 × 3).
                Dim lUnitTotal As Decimal
                If lexchangeRate <> 1 Then
                    lUnitTotal = New Decimal((lUnitActualPrice - lProductDiscount + lUnitVAT - lResart) * lQty)

                Else
                    If TaxRuleID = 1 Then
                        lUnitTotal = New Decimal(Math.Round(lUnitActualPrice * lQty, 2, MidpointRounding.AwayFromZero) - Math.Round(lProductDiscount * lQty, 2, MidpointRounding.AwayFromZero) + Math.Round(lUnitVAT * lQty, 2, MidpointRounding.AwayFromZero) - Math.Round(lResart * lQty, 2, MidpointRounding.AwayFromZero))
                    ElseIf TaxRuleID = 2 Then
                        lUnitTotal = New Decimal((Math.Round(lUnitActualPrice, 2, MidpointRounding.AwayFromZero) - Math.Round(lProductDiscount, 2, MidpointRounding.AwayFromZero) + Math.Round(lUnitVAT, 2, MidpointRounding.AwayFromZero) - Math.Round(lResart, 2, MidpointRounding.AwayFromZero)) * lQty)
                    End If
                End If
                ' The Decimals are written back, so these cells lose any symbol formatting until
                ' the current-cell formatting below or other code reapplies it.
                dgvDetail.Rows(iCount).Cells("Price").Value = lUnitActualPrice
                dgvDetail.Rows(iCount).Cells("Discount").Value = lProductDiscount
                dgvDetail.Rows(iCount).Cells("Total").Value = lUnitTotal
                ' lTotal accumulates line totals, which include VAT and are net of discount and
                ' fee.
                lTotal = lTotal + lUnitTotal

                ' With a foreign rate, the exchange total and discount come from the ExchangeTotal
                ' and ExchangeDiscount cells after the customer currency symbol and spaces are
                ' stripped. ExchangeDiscount is multiplied by quantity, so it holds a per-unit
                ' value. Foreign VAT is computed here from the unit VAT.
                If (lexchangeRate <> 1) Then

                    lTotalExchange = lTotalExchange + Double.Parse(dgvDetail.Rows(iCount).Cells("ExchangeTotal").Value.ToString.Replace(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol, "").Replace(" ", ""))
                    lForeignVAT = lForeignVAT + Math.Round(lUnitVAT * lQty * lexchangeRate, 2, MidpointRounding.AwayFromZero)

                    lDiscount = lDiscount + Double.Parse(dgvDetail.Rows(iCount).Cells("ExchangeDiscount").Value.ToString.Replace(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol, "").Replace(" ", "")) * lQty

                Else

                    ' This branch runs only at rate 1, so the foreign figures equal the home
                    ' figures under the same rounding rule. The ExchangeTotal cell is also written
                    ' here so it matches the line total.
                    If TaxRuleID = 1 Then
                        lTotalExchange = lTotalExchange + Math.Round(lUnitActualPrice * lQty * lexchangeRate, 2, MidpointRounding.AwayFromZero) - (Math.Round(lProductDiscount * lQty * lexchangeRate, 2, MidpointRounding.AwayFromZero)) + Math.Round(lUnitVAT * lQty * lexchangeRate, 2, MidpointRounding.AwayFromZero) - Math.Round(lResart * lQty * lexchangeRate, 2, MidpointRounding.AwayFromZero)

                        lForeignVAT = lForeignVAT + Math.Round(lUnitVAT * lQty * lexchangeRate, 2, MidpointRounding.AwayFromZero)

                        lDiscount = lDiscount + Math.Round(lProductDiscount * lQty * lexchangeRate, 2, MidpointRounding.AwayFromZero)


                        dgvDetail.Rows(iCount).Cells("ExchangeTotal").Value = Math.Round(lUnitActualPrice * lQty * lexchangeRate, 2, MidpointRounding.AwayFromZero) - (Math.Round(lProductDiscount * lQty * lexchangeRate, 2, MidpointRounding.AwayFromZero)) + Math.Round(lUnitVAT * lQty * lexchangeRate, 2, MidpointRounding.AwayFromZero) - Math.Round(lResart * lQty * lexchangeRate, 2, MidpointRounding.AwayFromZero)
                    ElseIf TaxRuleID = 2 Then

                        lTotalExchange = lTotalExchange + ((Math.Round((lUnitActualPrice) * lexchangeRate, 2, MidpointRounding.AwayFromZero) - Math.Round(lProductDiscount * lexchangeRate, 2, MidpointRounding.AwayFromZero)) + (Math.Round((mCommon.GetUnitVAT(lUnitActualPrice * lexchangeRate, lVATRate, lProductDiscount * lexchangeRate, 0)), 2, MidpointRounding.AwayFromZero)) - Math.Round((lResart * lexchangeRate), 2, MidpointRounding.AwayFromZero)) * lQty
                        lForeignVAT = lForeignVAT + Math.Round(mCommon.GetUnitVAT(lUnitActualPrice * lexchangeRate, lVATRate, lProductDiscount * lexchangeRate, 0) * lQty, 2, MidpointRounding.AwayFromZero)
                        lDiscount = lDiscount + (Math.Round(lProductDiscount * lexchangeRate, 2, MidpointRounding.AwayFromZero) * lQty)

                        dgvDetail.Rows(iCount).Cells("ExchangeTotal").Value = ((Math.Round((lUnitActualPrice) * lexchangeRate, 2, MidpointRounding.AwayFromZero) - Math.Round(lProductDiscount * lexchangeRate, 2, MidpointRounding.AwayFromZero)) + (Math.Round((mCommon.GetUnitVAT(lUnitActualPrice * lexchangeRate, lVATRate, lProductDiscount * lexchangeRate, 0)), 2, MidpointRounding.AwayFromZero)) - Math.Round((lResart * lexchangeRate), 2, MidpointRounding.AwayFromZero)) * lQty

                    End If
                End If


                ' lReverse accumulates total VAT. It is unrounded for a foreign rate; at rate 1,
                ' rule 1 rounds VAT × qty per line and rule 2 rounds the unit VAT before
                ' multiplying.
                If lexchangeRate <> 1 Then
                    lReverse = lReverse + (lUnitVAT * lQty)
                Else
                    If TaxRuleID = 1 Then
                        lReverse = lReverse + Math.Round(lUnitVAT * lQty, 2, MidpointRounding.AwayFromZero)
                    ElseIf TaxRuleID = 2 Then
                        lReverse = lReverse + (Math.Round(lUnitVAT, 2, MidpointRounding.AwayFromZero) * lQty)
                    End If


                End If
                ' The unit discount is rounded to 2 places before multiplying by quantity.
                lLineDiscount = lLineDiscount + (Math.Round(lProductDiscount, 2, MidpointRounding.AwayFromZero) * lQty)


                If TaxRuleID = 1 Then


                    lGross = (lUnitActualPrice * lQty)
                ElseIf TaxRuleID = 2 Then
                    lGross = (Math.Round(lUnitActualPrice, 2, MidpointRounding.AwayFromZero) * lQty)
                End If


            Next iCount

            ' Net equals total minus VAT plus discount, the value before discount and tax.
            ' Example: price 50, discount 5, rate 20, qty 2 gives total 108, VAT 18, discount 10
            ' and net 100.
            lblNetVal.Text = Format(Math.Round(((lTotal - Math.Round(lReverse, 2, MidpointRounding.AwayFromZero)) + lLineDiscount), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#####0.00")
            lblDiscount.Text = Format(Math.Round((lLineDiscount), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#####0.00")
            lblVat.Text = Format(Math.Round(lReverse, 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#####0.00")
            'Save Some another total in the Module For the Application (Oppan Gangnam Style)
            'Can Be Accessisible Via Show Class or Class Module
            lblGross.Text = Format(Math.Round(lTotal, 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "####0.00")
            ' The same figures are stored unformatted for use outside this method; the amount is
            ' the pre-discount, pre-tax value.
            mInvoiceAmount = New Decimal(lTotal - lReverse + lLineDiscount)

            mInvoiceTax = New Decimal(lReverse)
            mInvoiceTotal = New Decimal(lTotal)
            mInvoiceDiscount = New Decimal(lLineDiscount)

            ' The foreign amount is foreign total − foreign VAT + foreign discount, matching the
            ' home calculation.
            mInvoiceAmountinForiegnCurrency = New Decimal((lTotalExchange - lForeignVAT) + lDiscount)
            mInvoiceTaxinForiegnCurrency = New Decimal(lForeignVAT)
            mInvoiceTotalinForiegnCurrency = New Decimal(lTotalExchange)
            mInvoiceDiscountinForiegnCurrency = New Decimal(lDiscount)

            ' The cell being edited is reformatted only when it belongs to a quantity or money
            ' column and its value does not already contain the currency symbol.
            If Not dgvDetail.CurrentCell Is Nothing Then

                Select Case dgvDetail.Columns(dgvDetail.CurrentCell.ColumnIndex).Name.ToUpper
                    Case "QTY", "PRICE", "DISCOUNT", "VAT", "TOTAL"
                        If dgvDetail.Rows(dgvDetail.CurrentCell.RowIndex).Cells(dgvDetail.CurrentCell.ColumnIndex).Value Is Nothing = False Then
                            If dgvDetail.Rows(dgvDetail.CurrentCell.RowIndex).Cells(dgvDetail.CurrentCell.ColumnIndex).Value.ToString.Contains(cSession.CurrencySymbol) = False Then
                                ' Conversion of non-numeric text throws here, and the Catch below
                                ' reports it.
                                lProductPrice = CType(dgvDetail.Rows(dgvDetail.CurrentCell.RowIndex).Cells(dgvDetail.CurrentCell.ColumnIndex).Value.ToString.Replace(cSession.CurrencySymbol, ""), Double)
                                If dgvDetail.Columns(dgvDetail.CurrentCell.ColumnIndex).Name.ToUpper = "QTY" Then

                                    ' Math.Round with 0 digits rounds halves to even, so 2.5
                                    ' becomes 2 and 3.5 becomes 4.
                                    dgvDetail.Rows(dgvDetail.CurrentCell.RowIndex).Cells(dgvDetail.CurrentCell.ColumnIndex).Value = Math.Round(lProductPrice, 0)
                                Else
                                    dgvDetail.Rows(dgvDetail.CurrentCell.RowIndex).Cells(dgvDetail.CurrentCell.ColumnIndex).Value = cSession.CurrencySymbol & Format(Math.Round(lProductPrice, 2, MidpointRounding.AwayFromZero), "######0.00").ToString

                                End If

                            End If

                        Else
                            ' An empty cell becomes "0" for quantity, or the currency symbol
                            ' followed by "0" for money columns.
                            dgvDetail.Rows(dgvDetail.CurrentCell.RowIndex).Cells(dgvDetail.CurrentCell.ColumnIndex).Value = (IIf(dgvDetail.Columns(dgvDetail.CurrentCell.ColumnIndex).Name.ToUpper = "QTY", "", cSession.CurrencySymbol)) + "0"

                        End If
                End Select
            End If
            ' Conversion runs only after every total is set, and only while the currency group is
            ' shown with the customer currency selected.
            If grCurrency.Visible = True AndAlso rdoCurrecyCustomer.Checked = True Then

                ConvertTOForienCurrency()


            End If
        Catch ex As Exception
            ' A DBNull comparison error is ignored silently by matching its message text; any
            ' other error is shown with its stack trace. Either way, an exception in the loop
            ' leaves earlier rows rewritten while the labels and mInvoice fields keep their
            ' previous values.
            If ex.Message.ToUpper.Contains("OPERATOR '=' IS NOT DEFINED FOR TYPE 'DBNULL' AND STRING") Then
            Else
                MsgBox(ex.Message & ex.StackTrace)
            End If

        End Try
    End Sub


#End Region

End Class
