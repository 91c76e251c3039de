' Option Compare Text makes every string comparison in this file case-insensitive.
' AcceptPaymentWithoutSave builds one payment from the form's entries and writes it to two rows.
' One is mdrPayment, held in the form's in-memory mdspayments table. The other comes from the
' DataSet that the web service's PaymentList returns for the same payment ID. The amount is
' signed, limited for vouchers and converted by exchange rate, then both rows are filled and a
' branch on the payment method adds card, voucher or auto-refund rows. Afterwards
' BindPaymentDetails rebinds the grid, the screen is reset and the button handler for the next
' payment method is called.
Option Compare Text

Imports Calritro.View.Common
Imports callarel.mCommon

Partial Public Class frmCustomerPayment
    Inherits frmBase

    ''' <summary>
    ''' Copied into the card row's SalestarUniqueKey when site payment integration is on and manual
    ''' authentication is off.
    ''' </summary>
    Dim mSalestarUniqueKey As String

    ''' <summary>
    ''' Callers that can reach the voucher branch must pass dsInvoice, because the voucher table is
    ''' merged into it there. For every other payment method the parameter is never touched, so it
    ''' can stay Nothing.
    ''' </summary>
    Private Sub AcceptPaymentWithoutSave(Optional ByRef dsInvoice As DataSet = Nothing)
        Try
            Dim dblAmount As Decimal
            Dim drPayment As DataRow
            Dim dsPayments As DataSet
            Dim PaymentID As Integer = -1
            Dim mdecDifferentAmount As Decimal = 0
            Dim mdecVoucherBalanceRefund As Decimal = 0
            ' Stops before anything is written, because the currency conversion further down
            ' divides by this rate and cannot use a zero rate.
            If grCurrency.Visible = True Then
                If DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate = 0 Then
                    MessageBox.Show("Exchange rate is not define for customer's currency.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            'IF the document type is customer payment or refund then cash amount can be different from allocation amount. So set the pending amount in the difference amount
            'incase if the cash amount is greater than the allocating amount. NB: if amount entered is less than the allocation amount, then application asked for the validation.
            If miDocumentType <> DocumentType.Refunds And miDocumentType <> DocumentType.CustomerPayments And miDocumentType <> DocumentType.Invoice And miDocumentType <> DocumentType.CreditNote Then
                ' Applies only to document types other than refunds, customer payments, invoices
                ' and credit notes. Any cash above the pending amount is moved into
                ' mdecDifferentAmount and the cash field is cut back. For example, pending 80 and
                ' cash 100 leave a difference of 20 and a cash field of 80.
                If CType(txtAmountPending.Text, Decimal) < CType(txtCashAmount.Text, Decimal) Then
                    mdecDifferentAmount = CType(txtCashAmount.Text, Decimal) - CType(txtAmountPending.Text, Decimal)
                    txtCashAmount.Text = txtAmountPending.Text
                End If
            End If
            'to handle the retund document type, the amount entered should be negative
            If miDocumentType = DocumentType.Refunds Or miDocumentType = DocumentType.CreditNote Or miDocumentType = DocumentType.SelfBill Then
                ' Refunds, credit notes and self-bills are stored as negative amounts, so cash of
                ' 50 becomes -50. The text is converted implicitly, so non-numeric input raises an
                ' exception that the final Catch reports.
                dblAmount = txtCashAmount.Text * -1
            ElseIf miDocumentType = DocumentType.Invoice Then
                dblAmount = Convert.ToDecimal(txtCashAmount.Text)
            Else
                dblAmount = CType(txtCashAmount.Text, Decimal)
            End If
            'For voucher payment
            If miPaymentMethodID = PaymentMethods.Voucher Then
                ' With auto-refund on, the typed voucher amount is used, and an empty box counts
                ' as 0. Otherwise the amount is the smaller of the outstanding balance and the
                ' voucher value. For example, total 100 and paid 30 leave 70 outstanding, so a 50
                ' voucher gives 50 and a 90 voucher gives 70.
                If chkAutoRefund.Checked = True Then
                    dblAmount = IIf(txtVoucherAmount.Text = "", 0.0, txtVoucherAmount.Text)
                ElseIf (mdecTotalAmount - mdecTotalPaid) >= mDecCurrentVoucherAmount Then
                    dblAmount = mDecCurrentVoucherAmount
                Else
                    dblAmount = (mdecTotalAmount - mdecTotalPaid)
                End If
            End If
            'If user wants to pay the payment in foreign curency and with exchange rate then need to convert the cash amount to the customers base currency amount
            If grCurrency.Visible = True Then
                If rdoCurrecyCustomer.Checked = True Then
                    ' Divides by the customer currency's rate. For example, 120 at a rate of 1.2
                    ' becomes 100.
                    dblAmount = dblAmount / (DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate)
                End If
            End If
            ' A new payment gets a non-positive temporary ID equal to minus the row count before
            ' the add, so the first row gets 0 and the second gets -1. PaymentID stays -1 for new
            ' payments, and in edit mode it takes the existing row's ID.
            If mdrPayment Is Nothing Then
                mdrPayment = mdspayments.Tables("tblPayment").NewRow()
                mdrPayment("PaymentID") = mdspayments.Tables("tblPayment").Rows.Count * -1
                mdspayments.Tables("tblPayment").Rows.Add(mdrPayment)

            Else
                PaymentID = mdrPayment("PaymentID")
            End If

            ' Fetches the matching payment from the web service. SOAP and network failures from
            ' this call land in the Catch blocks that close the form.
            dsPayments = Calritro.View.Common.Common.oWS.PaymentList(PaymentID, cSession.DealerCode)


            If dsPayments.Tables("tblPayment") IsNot Nothing Then
                ' Uses the returned row if there is one, otherwise adds a blank row, so drPayment
                ' always exists past this point.
                If dsPayments.Tables("tblPayment").Rows.Count > 0 Then
                    drPayment = dsPayments.Tables("tblPayment").Rows(0)
                Else
                    drPayment = dsPayments.Tables("tblPayment").NewRow
                    dsPayments.Tables("tblPayment").Rows.Add(drPayment)
                End If
                Dim drCardPayment As DataRow
                ' Only these three card methods pick up a card row. New payments get a fresh row,
                ' and edits take the first tblPaymentCard row whose PaymentID matches miPaymentID.
                If miPaymentMethodID = PaymentMethods.CreditCard Or miPaymentMethodID = PaymentMethods.DebitCard Or miPaymentMethodID = PaymentMethods.CreditDebitCard Then
                    If Not mboolEditpayment Then
                        drCardPayment = mdspayments.Tables("tblPaymentCard").NewRow()
                        mdspayments.Tables("tblPaymentCard").Rows.Add(drCardPayment)
                    Else
                        drCardPayment = mdspayments.Tables("tblPaymentCard").Select("PaymentID=" & miPaymentID)(0)
                    End If

                End If
                mdrPayment("PaymentMethodID") = miPaymentMethodID
                drPayment("PaymentMethodID") = miPaymentMethodID
                ' Looks up the method's display name in the session list. If nothing matches, the
                ' PaymentMethod name is left as it was.
                Dim drPaymentMethod() As DataRow = cSession.PaymentMethod.Tables(0).Select("PaymentMethodID=" & miPaymentMethodID)
                If drPaymentMethod.Length > 0 Then


                    mdrPayment("PaymentMethod") = drPaymentMethod(0)("Name")
                    drPayment("PaymentMethod") = drPaymentMethod(0)("Name")

                End If

                If mSaleOrderID > 0 Then

                    mdrPayment("SaleOrderID") = mSaleOrderID  'To handle the multycurrency
                End If

                ' The ledger type is 1 when optSLedger is checked and 2 otherwise.
                If optSLedger.Checked = True Then
                    mdrPayment("PaymentLedgerTypeID") = 1
                Else
                    mdrPayment("PaymentLedgerTypeID") = 2
                End If

                mdrPayment("Reference") = mstrPaymentReference
                mdrPayment("SiteID") = cSession.LogedInSiteID
                mdrPayment("WorkstationID") = cSession.LogedInWorkstationID
                mdrPayment("ShiftID") = cSession.ShiftID
                mdrPayment("PaymentDate") = dtpPaymentDate.Value
                mdrPayment("EmployeeID") = cSession.LogedInEmployeeID

                ' Only customer payments and invoices that are not flagged as refunds count as
                ' payments (IsRefund 0, type 1). Every other combination is stored as a refund
                ' (IsRefund 1, type 2). The payment-office branch reads PaymentTypeID back later.
                If (miDocumentType = DocumentType.CustomerPayments Or miDocumentType = DocumentType.Invoice) And Not mbIsRefund Then
                    mdrPayment("IsRefund") = 0
                    drPayment("IsRefund") = 0
                    mdrPayment("PaymentTypeID") = 1
                    drPayment("PaymentTypeID") = 1
                Else
                    mdrPayment("IsRefund") = 1
                    drPayment("IsRefund") = 1
                    mdrPayment("PaymentTypeID") = 2
                    drPayment("PaymentTypeID") = 2
                End If
                mdrPayment("Comment") = txtComment.Text
                mdrPayment("CurrencyID") = cSession.CurrencyID
                mdrPayment("CurrencySymbol") = cSession.CurrencySymbol
                mdrPayment("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drPayment("Reference") = mstrPaymentReference
                drPayment("SiteID") = cSession.LogedInSiteID
                drPayment("WorkstationID") = cSession.LogedInWorkstationID
                drPayment("ShiftID") = cSession.ShiftID
                drPayment("PaymentDate") = dtpPaymentDate.Value
                drPayment("EmployeeID") = cSession.LogedInEmployeeID

                drPayment("Comment") = txtComment.Text
                drPayment("CurrencyID") = cSession.CurrencyID
                drPayment("CurrencySymbol") = cSession.CurrencySymbol
                drPayment("CreatedEmployeeID") = cSession.LogedInEmployeeID
                ' The customer ID is written only when it is positive, so walk-in payments keep
                ' whatever the row already held.
                If miCustomerID > 0 Then
                    mdrPayment("CustomerID") = miCustomerID
                    drPayment("CustomerID") = miCustomerID
                End If
                ' By now the amount has been signed, limited for vouchers and converted by
                ' exchange rate.
                mdrPayment("Amount") = dblAmount
                drPayment("Amount") = dblAmount

                ' The rate is stored only when the currency panel is visible, which is the same
                ' condition that triggered the division above.
                If grCurrency.Visible = True Then
                    mdrPayment("ExchangeRate") = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                    drPayment("ExchangeRate") = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                End If

                'update the amount already allocated to sale order, supplier invoice, etc and add the current allocation to it.

                If miDocumentType = DocumentType.CustomerPayments Or miDocumentType = DocumentType.Refunds Then
                    mdrPayment("TotalAmountAllocated") = IIf(IsDBNull(mdrPayment("TotalAmountAllocated")), 0, mdrPayment("TotalAmountAllocated"))
                    drPayment("TotalAmountAllocated") = IIf(IsDBNull(drPayment("TotalAmountAllocated")), 0, drPayment("TotalAmountAllocated"))
                Else
                    mdrPayment("TotalAmountAllocated") = 0
                    drPayment("TotalAmountAllocated") = 0
                End If
                Select Case miPaymentMethodID
                    Case PaymentMethods.BankTransfer
                        If Not mboolEditpayment Then
                            ' For new payments the local ID is set again, now that the row has
                            ' been added. With one existing row, the earlier step gave -1 and this
                            ' gives -2. The service row gets the same formula even when editing.
                            mdrPayment("PaymentID") = mdspayments.Tables("tblPayment").Rows.Count * -1
                            'set the payemnt id
                        End If
                        mdrPayment("ExternalReference") = ""
                        drPayment("PaymentID") = mdspayments.Tables("tblPayment").Rows.Count * -1
                        drPayment("ExternalReference") = ""
                        ' The account and BBM codes are stored only on the local row, not on the
                        ' service row.
                        mdrPayment("AccountNumber") = txtAccCode.Text.Trim
                        mdrPayment("BBMNumber") = txtBBMCode.Text.Trim
                    Case PaymentMethods.Cash
                        If Not mboolEditpayment Then
                            mdrPayment("PaymentID") = mdspayments.Tables("tblPayment").Rows.Count * -1

                            'set the payemnt id
                        End If
                        mdrPayment("ExternalReference") = ""
                        drPayment("PaymentID") = mdspayments.Tables("tblPayment").Rows.Count * -1
                        drPayment("ExternalReference") = ""

                    Case PaymentMethods.Cheque
                        ' The cheque number becomes the external reference on both rows.
                        mdrPayment("ExternalReference") = txtChequeNumber.Text
                        drPayment("ExternalReference") = txtChequeNumber.Text
                        If Not mboolEditpayment Then
                            mdrPayment("PaymentID") = mdspayments.Tables("tblPayment").Rows.Count * -1
                            'set the payemnt id
                        End If
                    Case PaymentMethods.CreditDebitCard
                        mdrPayment("ExternalReference") = ""
                        drPayment("ExternalReference") = ""

                        If Not mboolEditpayment Then
                            ' The card row is linked to its payment by giving it the same
                            ' temporary ID.
                            drCardPayment("PaymentID") = mdspayments.Tables("tblPayment").Rows.Count * -1 ' set the payemnt id
                            mdrPayment("PaymentID") = mdspayments.Tables("tblPayment").Rows.Count * -1
                        End If

                        drCardPayment("CardTypeID") = cmbCardType.SelectedValue
                        drCardPayment("CardNumber") = txtChequeNumber.Text
                        ' The card number is replaced with the mCommon.Encrypt result only when
                        ' system setting 106 exists and its value is true. Otherwise the number is
                        ' stored exactly as typed.
                        If IsNothing(cSession.SystemSettings.Tables("tblSystemSetting")) = False AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106")(0)("Value")) Then

                            drCardPayment("CardNumber") = mCommon.Encrypt(txtChequeNumber.Text.Trim, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", "MD5", 2, "IV_PLACEHOLDER16", 256)
                        End If
                        drCardPayment("StartDate") = dtpStartDate.Value
                        drCardPayment("ExpiryDate") = dtpExpiryDate.Value
                        drCardPayment("HoldersName") = txtHoldersName.Text
                        drCardPayment("IssueNumber") = txtIssueNumber.Text
                        drCardPayment("AuthCode") = txtAuthCode.Text
                        drCardPayment("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    Case PaymentMethods.CreditCardByPaymentOffice
                        ' Site integration counts as off when bIsPaymentIntegration is DBNull.
                        ' With integration on and manual authentication off, a payment (type 1)
                        ' calls MakePayment and sets InvalidTransaction from its result. A refund
                        ' (type 2) with externalSupplierID 9 is marked valid and takes its auth
                        ' code from the text box.
                        If CBool(IIf(IsDBNull(cSession.LoggedInSite.Tables("tblSite").Rows(0).Item("bIsPaymentIntegration")) = True, False, cSession.LoggedInSite.Tables("tblSite").Rows(0).Item("bIsPaymentIntegration"))) = True Then
                            If chkUseManualAuthentication.Checked = False Then
                                If mdrPayment("PaymentTypeID") = 1 Then

                                    If MakePayment() = False Then
                                        InvalidTransaction = True
                                    Else
                                        InvalidTransaction = False
                                    End If
                                ElseIf mdrPayment("PaymentTypeID") = 2 And externalSupplierID = 9 Then
                                    InvalidTransaction = False
                                    mAuthNo = txtAuthCode.Text
                                End If
                            End If
                        End If
                        mdrPayment("ExternalReference") = ""
                        drPayment("ExternalReference") = ""
                        If Not mboolEditpayment Then
                            drCardPayment("PaymentID") = mdspayments.Tables("tblPayment").Rows.Count * -1 'set the payemnt id
                            mdrPayment("PaymentID") = mdspayments.Tables("tblPayment").Rows.Count * -1


                            ' For a new payment that failed, the last tblPayment row is removed,
                            ' which is the one added earlier in this call, and so is the card row.
                            If InvalidTransaction = True Then
                                Dim lngRowcount As Int32 = mdspayments.Tables("tblPayment").Rows.Count - 1
                                mdspayments.Tables("tblPayment").Rows(lngRowcount).Delete()
                                drCardPayment.Delete()
                            End If

                        End If
                        drCardPayment("CardTypeID") = cmbCardType.SelectedValue
                        ' Keeps only the last five characters behind eleven asterisks, so a
                        ' 16-character number is stored as eleven asterisks followed by its last
                        ' five characters. Numbers of five characters or fewer are kept as typed.
                        ' If the encryption setting below is on, it replaces this masked value
                        ' with the encrypted full number.
                        If txtChequeNumber.Text.Trim <> "" Then
                            If txtChequeNumber.Text.Trim.Length > 5 Then
                                drCardPayment("CardNumber") = "***********" & txtChequeNumber.Text.Trim.Substring(txtChequeNumber.Text.Trim.Length - 5)
                            Else
                                drCardPayment("CardNumber") = txtChequeNumber.Text.Trim
                            End If
                        Else
                            drCardPayment("CardNumber") = ""
                        End If
                        If IsNothing(cSession.SystemSettings.Tables("tblSystemSetting")) = False AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106")(0)("Value")) Then

                            drCardPayment("CardNumber") = mCommon.Encrypt(txtChequeNumber.Text.Trim, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", "MD5", 2, "IV_PLACEHOLDER16", 256)
                        End If

                        drCardPayment("StartDate") = dtpStartDate.Value
                        drCardPayment("ExpiryDate") = dtpExpiryDate.Value
                        drCardPayment("HoldersName") = txtHoldersName.Text
                        drCardPayment("IssueNumber") = txtIssueNumber.Text
                        ' Under integration without manual authentication, the auth code,
                        ' transaction ID, security key and unique key come from the form fields
                        ' filled during the integrated flow, and the auth code is shown back in
                        ' its text box. In every other case they are taken from the manual text
                        ' boxes.
                        If CBool(IIf(IsDBNull(cSession.LoggedInSite.Tables("tblSite").Rows(0).Item("bIsPaymentIntegration")) = True, False, cSession.LoggedInSite.Tables("tblSite").Rows(0).Item("bIsPaymentIntegration"))) = True Then

                            If chkUseManualAuthentication.Checked = False Then
                                drCardPayment("AuthCode") = mAuthNo
                                txtAuthCode.Text = mAuthNo
                                drCardPayment("PaymentTransactionID") = mTransactionID
                                drCardPayment("SecurityKey") = mSecurityKey
                                drCardPayment("SalestarUniqueKey") = mSalestarUniqueKey
                            Else
                                drCardPayment("AuthCode") = txtAuthCode.Text
                                drCardPayment("PaymentTransactionID") = txtSagePayKey.Text
                                drCardPayment("SecurityKey") = txtSecurityKey.Text
                                drCardPayment("SalestarUniqueKey") = txtSalestarUniqueKey.Text
                            End If
                        Else

                            drCardPayment("AuthCode") = txtAuthCode.Text
                            drCardPayment("PaymentTransactionID") = txtSagePayKey.Text
                            drCardPayment("SecurityKey") = txtSecurityKey.Text
                            drCardPayment("SalestarUniqueKey") = txtSalestarUniqueKey.Text
                        End If
                        ' The security code is never stored, so it is always blanked.
                        drCardPayment("SecurityCode") = String.Empty
                        drCardPayment("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    Case PaymentMethods.Voucher
                        mdrPayment("Amount") = dblAmount
                        mdrPayment("TotalAmountAllocated") = 0
                        ' The voucher reference and amount boxes are cleared once they are used,
                        ' ready for the next voucher.
                        mdrPayment("ExternalReference") = txtVoucherReference.Text
                        txtVoucherReference.Text = ""
                        txtVoucherAmount.Text = 0.0
                        Dim drVoucher As DataRow = mdtPaymentVoucher.NewRow()
                        ' The voucher row is tagged with minus the current payment row count so
                        ' that it can be matched to its payment row. A TrackableItemID of 0 is
                        ' stored as DBNull.
                        drVoucher("PaymentID") = mdspayments.Tables("tblPayment").Rows.Count * -1  'To identify which rows allocated
                        drVoucher("TrackableItemID") = IIf(iTrackableItemID = 0, DBNull.Value, iTrackableItemID)
                        drVoucher("VoucherAmount") = mDecCurrentVoucherAmount
                        ' PaidAmount is capped at the outstanding balance only when the whole
                        ' voucher is used, it exceeds what is owed and auto-refund is on. For
                        ' example, total 100, paid 30 and a 90 voucher give a PaidAmount of 70.
                        ' Every other case pays dblAmount.
                        If dblAmount = mDecCurrentVoucherAmount Then
                            If mdecTotalAmount < (mDecCurrentVoucherAmount + mdecTotalPaid) AndAlso chkAutoRefund.Checked = True Then
                                drVoucher("PaidAmount") = mdecTotalAmount - mdecTotalPaid
                            Else
                                drVoucher("PaidAmount") = dblAmount
                            End If
                        Else
                            drVoucher("PaidAmount") = dblAmount
                        End If

                        drVoucher("ExpiryDate") = dtpVoucherExpiryDate.Value
                        drVoucher("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        drVoucher("VoucherReference") = sVoucherReference
                        mdtPaymentVoucher.Rows.Add(drVoucher)
                        ' Passes the accumulated voucher rows to the caller's dataset.
                        dsInvoice.Merge(mdtPaymentVoucher)
                        ' When the voucher overpays and auto-refund is on, a cash refund row is
                        ' added for the excess. With total 100, paid 30 and a 90 voucher, its
                        ' Amount is 100 - (90 + 30) = -20 and mdecVoucherBalanceRefund becomes 20.
                        ' mintPaymentRowID records the index that this row will take.
                        If mdecTotalAmount < (mDecCurrentVoucherAmount + mdecTotalPaid) AndAlso chkAutoRefund.Checked = True Then
                            mintPaymentRowID = mdspayments.Tables("tblPayment").Rows.Count
                            Dim drVoucherRefund As DataRow = mdspayments.Tables("tblPayment").NewRow()
                            drVoucherRefund("Amount") = (mdecTotalAmount - (mDecCurrentVoucherAmount + mdecTotalPaid))
                            ' The ID is one below the voucher's tag so the refund row stays
                            ' distinct from it.
                            drVoucherRefund("PaymentID") = mdspayments.Tables("tblPayment").Rows.Count * -1 + -1  'To identify which rows allocated
                            drVoucherRefund("PaymentMethodID") = PaymentMethods.Cash
                            Dim drRefundMethod() As DataRow = cSession.PaymentMethod.Tables(0).Select("PaymentMethodID=" & PaymentMethods.Cash)
                            If drRefundMethod.Length > 0 Then

                                drVoucherRefund("PaymentMethod") = drRefundMethod(0)("Name")
                            End If
                            drVoucherRefund("Reference") = String.Empty
                            drVoucherRefund("SiteID") = cSession.LogedInSiteID
                            drVoucherRefund("WorkstationID") = cSession.LogedInWorkstationID
                            drVoucherRefund("ShiftID") = cSession.ShiftID
                            drVoucherRefund("PaymentDate") = dtpPaymentDate.Value
                            drVoucherRefund("EmployeeID") = cSession.LogedInEmployeeID

                            ' Copies IsRefund and ExternalReference from the main payment so that
                            ' the refund matches the voucher it comes from.
                            drVoucherRefund("IsRefund") = mdrPayment("IsRefund")
                            drVoucherRefund("Comment") = "Auto refund the voucher balance"
                            drVoucherRefund("CurrencyID") = cSession.CurrencyID
                            drVoucherRefund("CurrencySymbol") = cSession.CurrencySymbol
                            drVoucherRefund("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            drVoucherRefund("ExternalReference") = mdrPayment("ExternalReference")
                            If miCustomerID > 0 Then
                                drVoucherRefund("CustomerID") = miCustomerID
                            End If
                            drVoucherRefund("TotalAmountAllocated") = 0
                            mdspayments.Tables("tblPayment").Rows.Add(drVoucherRefund)
                            mdecVoucherBalanceRefund = (mdecTotalAmount - (mDecCurrentVoucherAmount + mdecTotalPaid)) * -1
                        End If
                End Select
                ' After rebinding and resetting the screen, the voucher method reopens the voucher
                ' entry. Every method except CreditCard switches to cash entry. CreditCard clears
                ' mdrPayment so the next call starts a new row.
                BindPaymentDetails()
                SetScreenAfterOK()
                If miPaymentMethodID = PaymentMethods.Voucher Then
                    btnVoucher_Click(Me, Nothing)
                ElseIf Not miPaymentMethodID = PaymentMethods.CreditCard Then
                    btnCash_Click(Me, Nothing)
                Else
                    mdrPayment = Nothing
                End If
                ' The balance is shown as a positive figure, for example 20 in the voucher example
                ' above.
                If miPaymentMethodID = PaymentMethods.Voucher And mdecVoucherBalanceRefund > 0 Then
                    MsgBox("Please give voucher refund " & cSession.CurrencySymbol & mdecVoucherBalanceRefund.ToString & " to the customer", MsgBoxStyle.OkOnly, "salestar connect")
                End If
            End If
            ' The converted display runs whenever the currency panel is visible, even when the
            ' service returned no payment table.
            If grCurrency.Visible = True Then
                ConvertTOForienCurrency()
            End If

        Catch sp As System.Web.Services.Protocols.SoapException
            MsgBox("Error! Please check the credit card payment service url is correct.", MsgBoxStyle.Information, "salestar connect")
            InvalidTransaction = True
            Me.Close()
        Catch wex As System.Net.WebException
            MsgBox("Error! Please check the credit card payment service url is correct.", MsgBoxStyle.Information, "salestar connect")
            InvalidTransaction = True
            Me.Close()
        Catch up As UriFormatException
            MsgBox("Error! Please check the credit card payment service url is correct. - " & up.Message, MsgBoxStyle.Information, "salestar connect")
            InvalidTransaction = True
            Me.Close()
        Catch nse As NotSupportedException
            MsgBox("Error! Please check the credit card payment service url is correct. - " & nse.Message, MsgBoxStyle.Information, "salestar connect")
            InvalidTransaction = True
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the payment grid to the default view of tblPayment and locks it against adding,
    ''' deleting and editing through the grid, so changes only come from the code. When the table is
    ''' absent, the view from the previous binding is reused.
    ''' </summary>
    Private Sub BindPaymentDetails()
        If mdspayments.Tables("tblPayment") IsNot Nothing Then
            mdvPayment = mdspayments.Tables("tblPayment").DefaultView
        End If
        With mdvPayment
            .AllowNew = False
            .AllowDelete = False
            .AllowEdit = False
        End With
        dgvPayment.DataSource = mdvPayment
    End Sub

End Class
