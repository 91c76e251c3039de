' Saves the invoice on the form through the web service, either updating the stored invoice or
' building a new one. It then appends grid lines that have no sale order detail as new detail
' rows. Header totals come from the total labels when updating and from module-level fields when
' creating. Each line total follows one of two rounding schemes picked by TaxRuleID, unless a
' foreign exchange rate applies. The dataset the service returns replaces DsSelectedInvoice, and a
' completing save also marks sale orders, prints and flags the invoice as printed. Option Compare
' Text makes string comparisons case-insensitive.
Option Compare Text

Imports System.Data
Imports Calritro.View.Common
Imports Salestar.Reports.Common
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmInvoice
    Inherits callarel.frmBase

#Region "app Variables"

#End Region


#Region "Save Invoice"

    ''' <summary>
    ''' Returns True once the service has saved the invoice. On any exception it shows the message
    ''' and stack trace and falls through, returning the Boolean default False. blnComplete defaults
    ''' to True, which asks for completed status plus printing.
    ''' </summary>
    Private Function save(Optional ByVal blnComplete As Boolean = True) As Boolean
        Try

            Dim drNewInvoice As DataRow
            Dim blnUpdate As Boolean
            Dim dsSaveData As DataSet
            Dim strInvoiceNumber As String
            Dim iDetailCounter As Short
            Dim drNew As DataRow
            Dim iStatusID As Integer
            Dim dQty As Double
            Dim dPrice As Double
            Dim dDiscount As Double
            Dim dVat As Double
            Dim dRestockingFee As Double
            'get exchange amount for detail

            Dim mTotal As Double
            Dim dExchangerate As Decimal
            Dim SelectedCurrency As CurrencyDetails
            ' A non-zero selected invoice ID means the invoice already exists and is edited; zero
            ' creates a new one.
            blnUpdate = intSelectedinvoiceID <> 0
            If blnUpdate Then
                ' Reloads the stored invoice so that form values are written over a current copy;
                ' the code expects its first row to exist.
                dsSaveData = Common.oWS.InvoiceList(intSelectedinvoiceID, cSession.DealerCode)
                ' Label totals are read by stripping the currency symbol and passing the rest to
                ' Val, which reads only the leading numeric part and gives 0 for blank text.
                dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceAmount") = Val(lblNetVal.Text.Replace(cSession.CurrencySymbol, ""))
                dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceTax") = Val(lblVat.Text.Replace(cSession.CurrencySymbol, ""))
                dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceTotal") = Val(lblGross.Text.Replace(cSession.CurrencySymbol, ""))
                dsSaveData.Tables("tblInvoice").Rows(0)("TotalinForiegnCurrency") = mInvoiceTotalinForiegnCurrency
                dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceTaxinForiegnCurrency") = mInvoiceTaxinForiegnCurrency
                dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceAmountinForiegnCurrency") = mInvoiceAmountinForiegnCurrency
                dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceDiscountinForiegnCurrency") = mInvoiceDiscountinForiegnCurrency
                dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceRestockingFeeinForiegnCurrency") = 0
                ' Address text and address ID are rewritten only for invoices flagged as text
                ' invoices.
                If dsSaveData.Tables("tblInvoice").Rows(0)("IsTextInvoice") = 1 Then
                    ' Commas in the chosen FullAddress become line feeds, so "1 High St, Town"
                    ' becomes two lines with the space kept before "Town".
                    dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceAddress") = If(cmbInvoiceAddressList.SelectedItem Is Nothing, "", DirectCast(cmbInvoiceAddressList.SelectedItem, System.Data.DataRowView).Row.Item("FullAddress").ToString.Replace(",", vbLf))
                    If cmbInvoiceAddressList.Items.Count > 0 AndAlso cmbInvoiceAddressList.SelectedValue IsNot Nothing Then dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceAddressID") = cmbInvoiceAddressList.SelectedValue
                Else
                End If
                dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceDiscount") = Val(lblDiscount.Text.Replace(cSession.CurrencySymbol, ""))
                dsSaveData.Tables("tblInvoice").Rows(0)("Note") = txtDescription.Text
                ' The date is replaced only when the day changes, which keeps the stored time; a
                ' new date takes the current time of day.
                If dtpDate.Value.Date <> CDate(dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceDate")).Date Then dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceDate") = mCommon.addTimeFormat(Format(dtpDate.Value.Date, "dd/MMM/yyyy ") & TimeOfDay.ToShortTimeString)
                ' LastUpdated comes from the invoice as it was loaded into the form, not from the
                ' row just fetched.
                dsSaveData.Tables("tblInvoice").Rows(0)("Lastupdated") = DsSelectedInvoice.Tables("tblInvoice").Rows(0)("LastUpdated")
                ' Closing forces status 1. Otherwise status 2 applies if
                ' CheckCompleteInvoiceWithourPrint is true, else blnComplete decides: save(False)
                ' gives 1.
                iStatusID = If(bClosing, 1, If(CheckCompleteInvoiceWithourPrint() = True, 2, IIf(blnComplete, 2, 1)))
                dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceStatusID") = iStatusID
                ' With no non-free-text items, the type comes from the sign of the gross: 0 or
                ' more gives 1, and a gross of -10 gives 2.
                If iNonFreeTextItems = 0 Then dsSaveData.Tables("tblInvoice").Rows(0)("InvoiceTypeID") = IIf(Val(lblGross.Text.Replace(cSession.CurrencySymbol, "")) >= 0, 1, 2)
                dsSaveData.Tables("tblInvoice").Rows(0)("ChannelID") = dsSaveData.Tables("tblInvoice").Rows(0)("ChannelID2")
                ' The sale order is linked only when the reference link shows text and a sale
                ' order row is selected.
                If lnkSaleOrderRef.Text.Trim <> "" And drSeletedSaleOrder Is Nothing = False Then dsSaveData.Tables("tblInvoice").Rows(0)("SaleOrderiD") = drSeletedSaleOrder("SaleOrderID")
                If Not (drSeletedCustOrDealer Is Nothing) Then dsSaveData.Tables("tblInvoice").Rows(0)("CustomerID") = drSeletedCustOrDealer("CustomerID")
                dsSaveData.Tables("tblInvoice").Rows(0)("EmployeeID") = iEmployeeID
                dsSaveData.Tables("tblInvoice").Rows(0)("ContactPerson") = txtEmployee.Text
            Else
                ' The new invoice is built in a copy of dsInvoice, so dsInvoice keeps no unsaved
                ' row if the save fails.
                dsSaveData = dsInvoice.Copy
                drNewInvoice = dsSaveData.Tables("tblInvoice").NewRow
                ' The customer's exchange rate is stored only when the currency choice is visible.
                If grCurrency.Visible Then
                    drNewInvoice("ExchangeRate") = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                End If
                If iNonFreeTextItems = 0 Then drNewInvoice("InvoiceTypeID") = IIf(Val(lblGross.Text.Replace(cSession.CurrencySymbol, "")) >= 0, 1, 2)
                ' A DBNull type counts as 1. Type 2 and every other type take references from
                ' different sequences of GetNextReference.
                If IIf(IsDBNull(drNewInvoice("InvoiceTypeID")), 1, drNewInvoice("InvoiceTypeID")) = 2 Then
                    drNewInvoice("InvoiceReference") = Common.oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 33, cSession.DealerCode)
                Else
                    drNewInvoice("InvoiceReference") = Common.oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 12, cSession.DealerCode)
                End If
                ' Overwritten further down by the reference the service actually saved.
                strInvoiceNumber = drNewInvoice("InvoiceReference")
                drNewInvoice("SaleOrderID") = System.DBNull.Value
                If lnkSaleOrderRef.Text.Trim <> "" And drSeletedSaleOrder Is Nothing = False Then drNewInvoice("SaleOrderID") = drSeletedSaleOrder("SaleOrderID")
                drNewInvoice("InvoiceDate") = mCommon.addTimeFormat(Format(dtpDate.Value.Date, "dd/MMM/yyyy ") & TimeOfDay.ToShortTimeString)

                ' Unlike the update path, amount, tax and total come from module-level fields
                ' here; the discount still comes from its label.
                drNewInvoice("InvoiceAmount") = mInvoiceAmount
                drNewInvoice("InvoiceTax") = mInvoiceTax
                drNewInvoice("InvoiceTotal") = mInvoiceTotal
                drNewInvoice("TotalinForiegnCurrency") = mInvoiceTotalinForiegnCurrency
                drNewInvoice("InvoiceAmountinForiegnCurrency") = mInvoiceAmountinForiegnCurrency
                drNewInvoice("InvoiceDiscountinForiegnCurrency") = mInvoiceDiscountinForiegnCurrency
                drNewInvoice("InvoiceTaxinForiegnCurrency") = mInvoiceTaxinForiegnCurrency
                drNewInvoice("InvoiceRestockingFeeinForiegnCurrency") = 0
                drNewInvoice("InvoiceDiscount") = Val(lblDiscount.Text.Replace(cSession.CurrencySymbol, ""))
                drNewInvoice("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                drNewInvoice("SiteID") = mCommon.LogedInSiteID
                iStatusID = If(bClosing, 1, If(CheckCompleteInvoiceWithourPrint() = True, 2, IIf(blnComplete, 2, 1)))
                drNewInvoice("InvoiceStatusID") = iStatusID
                ' A channel value of zero or less is stored as DBNull.
                drNewInvoice("ChannelID") = IIf(txtChannel.SelectedValue <= 0, System.DBNull.Value, txtChannel.SelectedValue)

                If Not (drSeletedCustOrDealer Is Nothing) Then drNewInvoice("CustomerID") = drSeletedCustOrDealer("CustomerID")

                ' The same selected address becomes both the invoice and the delivery address.
                If cmbInvoiceAddressList.Items.Count > 0 Then
                    If cmbInvoiceAddressList.Items.Count > 0 AndAlso cmbInvoiceAddressList.SelectedValue IsNot Nothing Then
                        drNewInvoice("InvoiceAddressID") = cmbInvoiceAddressList.SelectedValue
                        drNewInvoice("DeliveryAddressID") = cmbInvoiceAddressList.SelectedValue
                    End If
                End If
                drNewInvoice("ContactPerson") = txtEmployee.Text
                drNewInvoice("EmployeeID") = iEmployeeID
                drNewInvoice("Note") = txtDescription.Text
                ' Fields the form does not edit get fixed starting values: DBNull, session
                ' currency, and zero paid and fee amounts.
                drNewInvoice("GUID") = System.DBNull.Value
                drNewInvoice("CurrencyID") = cSession.CurrencyID
                drNewInvoice("PaymentTermID") = System.DBNull.Value
                drNewInvoice("PaidAmount") = 0
                drNewInvoice("CardProcessingFee") = 0
                drNewInvoice("ShippingFee") = 0

                ' Here ", " is replaced, so the line after each break starts without a leading
                ' space.
                drNewInvoice("InvoiceAddress") = If(cmbInvoiceAddressList.SelectedItem Is Nothing, "", DirectCast(cmbInvoiceAddressList.SelectedItem, System.Data.DataRowView).Row.Item("FullAddress").ToString.Replace(", ", vbLf))

                dsSaveData.Tables("tblInvoice").Rows.Add(drNewInvoice)
            End If

            ' Each grid row is visited, but only rows whose SaleOrderDetailID is DBNull or 0
            ' become new detail rows; rows tied to a sale order detail are skipped.
            For iDetailCounter = 0 To dgvDetail.Rows.Count - 1

                If IIf(IsDBNull(dgvDetail.Rows(iDetailCounter).Cells("SaleOrderDetailID").Value), 0, dgvDetail.Rows(iDetailCounter).Cells("SaleOrderDetailID").Value) = 0 Then

                    drNew = dsSaveData.Tables("tblInvoiceDetail").NewRow()

                    drNew("SaleOrderDetailID") = System.DBNull.Value

                    drNew("ProductCode") = dgvDetail.Rows(iDetailCounter).Cells("ProductCode").Value

                    drNew("ProductDescription") = dgvDetail.Rows(iDetailCounter).Cells("Description").Value
                    ' These tax cells are copied only when not Nothing, so a DBNull cell passes
                    ' through as DBNull, except for the reverse-VAT flag, which turns DBNull into
                    ' False.
                    If dgvDetail.Rows(iDetailCounter).Cells("TaxGroupID").Value Is Nothing = False Then drNew("TaxGroupID") = dgvDetail.Rows(iDetailCounter).Cells("TaxGroupID").Value
                    If dgvDetail.Rows(iDetailCounter).Cells("TotalTax").Value Is Nothing = False Then drNew("TaxRate") = dgvDetail.Rows(iDetailCounter).Cells("TotalTax").Value
                    If dgvDetail.Rows(iDetailCounter).Cells("ProductTAXRate").Value Is Nothing = False Then drNew("ProductTAXRate") = dgvDetail.Rows(iDetailCounter).Cells("ProductTAXRate").Value
                    If dgvDetail.Rows(iDetailCounter).Cells("bAppliedReverseVATRule").Value Is Nothing = False Then drNew("bAppliedReverseVATRule") = IIf(IsDBNull(dgvDetail.Rows(iDetailCounter).Cells("bAppliedReverseVATRule").Value), False, dgvDetail.Rows(iDetailCounter).Cells("bAppliedReverseVATRule").Value)

                    If grCurrency.Visible Then
                        drNew("ExchangeRate") = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                    End If
                    ' Cell values are stored as text with the symbol removed, leaving the
                    ' DataTable column types to convert them.
                    drNew("Quantity") = dgvDetail.Rows(iDetailCounter).Cells("Qty").Value.ToString.Replace(cSession.CurrencySymbol, "")
                    drNew("Price") = dgvDetail.Rows(iDetailCounter).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")
                    drNew("Discount") = dgvDetail.Rows(iDetailCounter).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, "")
                    drNew("Tax") = dgvDetail.Rows(iDetailCounter).Cells("Vat").Value.ToString.Replace(cSession.CurrencySymbol, "")
                    drNew("AverageCost") = dgvDetail.Rows(iDetailCounter).Cells("AverageCost").Value.ToString.Replace(cSession.CurrencySymbol, "")

                    ' Double.Parse throws on blank or non-numeric cells, which aborts the whole
                    ' save through the outer Catch. Quantity goes through Val instead, so a
                    ' missing quantity counts as 0.
                    dVat = Double.Parse(dgvDetail.Rows(iDetailCounter).Cells("Vat").Value.ToString.Replace(cSession.CurrencySymbol, ""))
                    dDiscount = Double.Parse(dgvDetail.Rows(iDetailCounter).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, ""))
                    dRestockingFee = Double.Parse(dgvDetail.Rows(iDetailCounter).Cells("RestockingFee").Value.ToString.Replace(cSession.CurrencySymbol, ""))
                    dPrice = Double.Parse(dgvDetail.Rows(iDetailCounter).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, ""))
                    dQty = Val(IIf(dgvDetail.Rows(iDetailCounter).Cells("Qty").Value Is Nothing, 0, dgvDetail.Rows(iDetailCounter).Cells("Qty").Value).ToString.Replace(cSession.CurrencySymbol, ""))
                    ' A customer in the session currency has no CurrencyDetails in the Tag: its
                    ' rate reads as 0, which is taken as 1 below.
                    SelectedCurrency = CType(rdoCurrecyCustomer.Tag, CurrencyDetails)
                    dExchangerate = SelectedCurrency.ExchangeRate

                    ' A rate of 1 (or 0) means the session currency and selects the tax-rule
                    ' rounding; any other rate means a foreign currency.
                    If dExchangerate = 0 Then dExchangerate = 1
                    ' Under a foreign rate the unit parts are combined unrounded and multiplied by
                    ' quantity.
                    If dExchangerate <> 1 Then
                        mTotal = ((dPrice - dDiscount + dVat - dRestockingFee) * dQty)
                    ElseIf TaxRuleID = 1 Then
                        mTotal = Math.Round(((dPrice * dQty)), 2, MidpointRounding.AwayFromZero) - Math.Round((dDiscount * dQty), 2, MidpointRounding.AwayFromZero) + _
                                 Math.Round((dVat * dQty), 2, MidpointRounding.AwayFromZero) - Math.Round((dRestockingFee * dQty), 2, MidpointRounding.AwayFromZero)

                    ElseIf TaxRuleID = 2 Then

                        mTotal = ((Math.Round(dPrice, 2, MidpointRounding.AwayFromZero) - _
                                   Math.Round(dDiscount, 2, MidpointRounding.AwayFromZero) + _
                                  Math.Round(dVat, 2, MidpointRounding.AwayFromZero) - _
                                  Math.Round(dRestockingFee, 2, MidpointRounding.AwayFromZero)) * dQty)

                    End If

                    ' The symbol of the customer's currency is stripped from the grid's exchange
                    ' total below.
                    SelectedCurrency = CType(rdoCurrecyCustomer.Tag, CurrencyDetails)
                    Dim strSymbol As String = SelectedCurrency.Symbol

                    ' For a foreign rate the grid's ExchangeTotal is used, with symbol and spaces
                    ' removed. Otherwise the rate here is 1, so both formulas below match mTotal.
                    If dExchangerate <> 1 Then
                        drNew("TotalinForiegnCurrency") = Double.Parse(dgvDetail.Rows(iDetailCounter).Cells("ExchangeTotal").Value.ToString.Replace(strSymbol, "").Replace(" ", ""))
                    ElseIf TaxRuleID = 1 Then
                        drNew("TotalinForiegnCurrency") = (Math.Round(((dPrice * dQty * Convert.ToDouble(dExchangerate))), 2, MidpointRounding.AwayFromZero) - _
                                                          Math.Round((dDiscount * dQty * Convert.ToDouble(dExchangerate)), 2, MidpointRounding.AwayFromZero) + _
                                                          Math.Round((dVat * dQty * Convert.ToDouble(dExchangerate)), 2, MidpointRounding.AwayFromZero) - _
                                                            Math.Round((dRestockingFee * dQty * Convert.ToDouble(dExchangerate)), 2, MidpointRounding.AwayFromZero))
                    ElseIf TaxRuleID = 2 Then
                        drNew("TotalinForiegnCurrency") = (((Math.Round(dPrice, 2, MidpointRounding.AwayFromZero) - _
                                                                    Math.Round(dDiscount, 2, MidpointRounding.AwayFromZero) + _
                                                                   Math.Round(dVat, 2, MidpointRounding.AwayFromZero) - _
                                                                   Math.Round(dRestockingFee, 2, MidpointRounding.AwayFromZero)) * dQty * Convert.ToDouble(dExchangerate)))

                    End If

                    drNew("Total") = mTotal

                    ' The restocking fee is subtracted in the totals above but stored on the line
                    ' as 0.
                    drNew("RestockingFee") = 0
                    dsSaveData.Tables("tblInvoiceDetail").Rows.Add(drNew)
                End If
            Next iDetailCounter


            ' The returned dataset becomes DsSelectedInvoice, from which the next update reads
            ' LastUpdated and the saved reference is shown.
            DsSelectedInvoice = Common.oWS.InvoiceSave(dsSaveData, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode)

            ' Completion marks sale orders through the service with argument 0, prints, then flags
            ' the saved invoice ID as printed through a one-element array.
            If blnComplete = True Then
                Common.oWS.MarkInvoiceCompletedSaleOrders(0, cSession.DealerCode)
                PrintInvoiceDirect(DsSelectedInvoice)
                Dim arr(0) As Integer
                arr(0) = DsSelectedInvoice.Tables("tblInvoice").Rows(0)("InvoiceID")

                Common.oWS.UpdateInvoicePrintedStatus(arr, True, cSession.DealerCode)
            End If

            ' The displayed reference comes from the saved result, so new and edited invoices both
            ' show the service's value.
            strInvoiceNumber = DsSelectedInvoice.Tables("tblInvoice").Rows(0)("InvoiceReference")
            lblInvRef.Text = strInvoiceNumber
            btnPreview.Enabled = True
            Return True

        Catch ex As Exception
            ' Any failure, from parsing, service calls or printing, ends here and the function
            ' returns False.
            MsgBox(ex.Message & ex.StackTrace)
        End Try
    End Function


#End Region

End Class
