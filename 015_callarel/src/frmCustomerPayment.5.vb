' Records one customer payment from the form's inputs and sends it to the server through the web
' service. The amount is worked out from the cash box, the document type and the selected
' currency, then written into two rows: mdrPayment in the form's own mdspayments table, and the
' matching row of a dataset fetched with PaymentList. Card methods also fill a tblPaymentCard row.
' Only the fetched dataset's changes go to the service; for invoices and credit notes the saved
' payment is then allocated against dsInvoice. The local table's changes are then accepted, paid
' and pending totals are recomputed, and the foreign currency display is refreshed.
Option Compare Text

Imports Calritro.View.Common


Partial Public Class frmCustomerPayment
    Inherits frmBase

    ''' <summary>
    ''' dsInvoice is ByRef because the invoice and credit note branches replace it with the dataset
    ''' returned by PaymentAllocation, so the caller receives the server's allocated result.
    ''' </summary>
    Private Sub AcceptPayment(Optional ByRef dsInvoice As DataSet = Nothing)
        Try
            Dim drPaymentCard As DataRow
            Dim decAmount As Decimal
            Dim decOverPayment As Decimal
            Dim decExchangeRate As Decimal
            ' Stays -1 for a payment that was not found by a search; it is then replaced by the
            ' server's new PaymentID once the save succeeds.
            Dim iPaymentID As Integer = -1

            decOverPayment = 0

            ' For document types other than these four, such as SelfBill, the cash taken is capped
            ' at the pending amount. For example, pending 40 and cash 50 gives an overpayment of
            ' 10 and resets the cash box to 40.
            If miDocumentType <> mCommon.DocumentType.Refunds And miDocumentType <> mCommon.DocumentType.CustomerPayments And miDocumentType <> mCommon.DocumentType.Invoice And miDocumentType <> mCommon.DocumentType.CreditNote Then
                If CDec(txtAmountPending.Text) < CDec(txtCashAmount.Text) Then
                    decOverPayment = CDec(txtCashAmount.Text) - CDec(txtAmountPending.Text)
                    txtCashAmount.Text = txtAmountPending.Text
                End If
            End If

            ' Refunds, credit notes and self bills store a negative amount, so a cash entry of 25
            ' becomes -25.
            If miDocumentType = mCommon.DocumentType.Refunds Or miDocumentType = mCommon.DocumentType.CreditNote Or miDocumentType = mCommon.DocumentType.SelfBill Then
                decAmount = CDbl(txtCashAmount.Text) * -1
            ElseIf miDocumentType = mCommon.DocumentType.Invoice Then
                decAmount = Convert.ToDecimal(txtCashAmount.Text)
            Else
                decAmount = CDec(txtCashAmount.Text)
            End If

            ' When the customer currency option is chosen, the entered amount is in that currency
            ' and is divided by its rate. For example, 100 at a rate of 1.25 stores 80.
            If grCurrency.Visible = True AndAlso rdoCurrecyCustomer.Checked = True Then
                decAmount = decAmount / CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
            End If

            ''mrdPayment refers to the instance from the dataset for the payment invloved.
            ''If mdrPayment Is nothing then Cashier didn't search for the payment.
            If mdrPayment Is Nothing Then
                ' The new row is added to the local table at once, so it is part of mdspayments
                ' for the totals loop further down.
                mdrPayment = mdspayments.Tables(0).NewRow
                mdspayments.Tables(0).Rows.Add(mdrPayment)
            Else
                ' An existing payment lends its ID, so PaymentList returns that record and the
                ' save updates it instead of inserting.
                iPaymentID = mdrPayment("PaymentID")
            End If
            ''CallWebService
            Dim dsPayment As DataSet
            ' Both the payment and its card row are read from the server so that GetChanges later
            ' holds only what this method alters.
            dsPayment = Common.oWS.PaymentList(iPaymentID, cSession.DealerCode)

            ''Populating the new add Row at point of time of addition
            If dsPayment.Tables("tblPayment") IsNot Nothing Then
                Dim drPayment As DataRow
                ' If the server has no row, a new one is added, which makes the save an insert.
                If dsPayment.Tables("tblPayment").Rows.Count > 0 Then
                    drPayment = dsPayment.Tables("tblPayment").Rows(0)
                Else
                    drPayment = dsPayment.Tables("tblPayment").NewRow
                    dsPayment.Tables("tblPayment").Rows.Add(drPayment)
                End If
                ''From the instance of payment table we are populating payment card
                If miPaymentMethodID = PaymentMethods.CreditCard Or miPaymentMethodID = PaymentMethods.DebitCard Then
                    If dsPayment.Tables("tblPaymentCard").Rows.Count > 0 Then
                        drPaymentCard = dsPayment.Tables("tblPaymentCard").Rows(0)
                    Else
                        drPaymentCard = dsPayment.Tables("tblPaymentCard").NewRow
                        dsPayment.Tables("tblPaymentCard").Rows.Add(drPaymentCard)
                    End If
                End If

                mdrPayment("PaymentMethodID") = miPaymentMethodID
                drPayment("PaymentMethodID") = miPaymentMethodID
                Dim drCardtype() As DataRow
                ' The display name is copied only when the session's payment method table has a
                ' matching ID; otherwise PaymentMethod is left unchanged.
                drCardtype = cSession.PaymentMethod.Tables(0).[Select]("PaymentMethodID=" & CInt(miPaymentMethodID))
                If drCardtype.Length > 0 Then
                    mdrPayment("PaymentMethod") = drCardtype(0)("Name")
                    drPayment("PaymentMethod") = drCardtype(0)("Name")
                End If

                If mSaleOrderID > 0 Then
                    mdrPayment("SaleOrderID") = mSaleOrderID
                End If

                ' The ledger type is 1 when optSLedger is checked and 2 otherwise; it is written
                ' to the local row only.
                If optSLedger.Checked Then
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

                ' Only customer payments and invoices are incoming (IsRefund 0, PaymentTypeID 1).
                ' Every other document type, refunds included, is marked as a refund with type 2.
                If miDocumentType = mCommon.DocumentType.CustomerPayments Or miDocumentType = mCommon.DocumentType.Invoice Then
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

                If miCustomerID > 0 Then
                    mdrPayment("CustomerID") = miCustomerID
                    drPayment("CustomerID") = miCustomerID
                End If

                mdrPayment("Amount") = decAmount
                drPayment("Amount") = decAmount

                ' The exchange rate is stored whenever the currency group is shown, even when the
                ' amount was not converted above.
                If grCurrency.Visible = True Then
                    mdrPayment("ExchangeRate") = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                    drPayment("ExchangeRate") = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                End If

                ' Payments and refunds keep any allocated total already on the row, with DBNull
                ' turned into 0. Other types start from 0 before the allocation call below.
                If miDocumentType = mCommon.DocumentType.CustomerPayments Or miDocumentType = mCommon.DocumentType.Refunds Then
                    mdrPayment("TotalAmountAllocated") = IIf(
                        IsDBNull(mdrPayment("TotalAmountAllocated")), 0, mdrPayment("TotalAmountAllocated")
                    )
                    drPayment("TotalAmountAllocated") = IIf(
                        IsDBNull(drPayment("TotalAmountAllocated")), 0, drPayment("TotalAmountAllocated")
                    )

                Else
                    mdrPayment("TotalAmountAllocated") = 0
                    drPayment("TotalAmountAllocated") = 0
                End If

                ''For the particular PaymentMethods we are adding the values to the parameter
                'the paramenter will be passed to the server to persist the data for inserting and retrieval of the data 
                'the DataSet object that will have the values
                ''For the below select case condtion will be satisfied and that corresponding values will be assigned

                Select Case miPaymentMethodID
                    Case PaymentMethods.Cash
                        ' Only the cash case writes PaymentID into the payment rows here; the
                        ' other methods get it on the local row after the save.
                        mdrPayment("PaymentID") = iPaymentID
                        mdrPayment("ExternalReference") = ""

                        drPayment("PaymentID") = iPaymentID
                        drPayment("ExternalReference") = ""

                    Case PaymentMethods.Vouchers
                        ' The voucher number is entered in the same text box that card methods use
                        ' for the card number.
                        mdrPayment("ExternalReference") = txtChequeNumber.Text
                        drPayment("ExternalReference") = txtChequeNumber.Text

                    Case PaymentMethods.CreditCard
                        mdrPayment("ExternalReference") = ""
                        drPayment("ExternalReference") = ""

                        drPaymentCard("PaymentID") = iPaymentID
                        drPaymentCard("CardTypeID") = cmbCardType.SelectedValue
                        drPaymentCard("CardNumber") = txtChequeNumber.Text
                        ' When the system setting row with ID 106 exists and its Value converts to
                        ' True, the plain card number just written is replaced by an encrypted
                        ' form of the trimmed text.
                        If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").[Select]("SystemSettingID=106").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").[Select]("SystemSettingID=106")(0)("Value")) Then
                            drPaymentCard("CardNumber") = mCommon.Encrypt(txtChequeNumber.Text.Trim(), "<PASSPHRASE>", "<SALT_VALUE>", "MD5", 2, "<INIT_VECTOR_16>", 256)
                        End If
                        drPaymentCard("StartDate") = dtpStartDate.Value
                        drPaymentCard("ExpiryDate") = dtpExpiryDate.Value
                        drPaymentCard("HoldersName") = txtHoldersName.Text
                        drPaymentCard("IssueNumber") = txtIssueNumber.Text
                        drPaymentCard("AuthCode") = txtAuthCode.Text
                        drPaymentCard("CreatedEmployeeID") = cSession.LogedInEmployeeID

                        ''Populating data for credit card in the batabase table tblPayment and tblPaymentCard
                    Case PaymentMethods.DebitCard
                        mdrPayment("ExternalReference") = ""
                        drPayment("ExternalReference") = ""

                        drPaymentCard("PaymentID") = iPaymentID
                        drPaymentCard("CardTypeID") = cmbCardType.SelectedValue
                        drPaymentCard("CardNumber") = txtChequeNumber.Text
                        If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").[Select]("SystemSettingID=106").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").[Select]("SystemSettingID=106")(0)("Value")) Then
                            drPaymentCard("CardNumber") = mCommon.Encrypt(txtChequeNumber.Text.Trim(), "<PASSPHRASE>", "<SALT_VALUE>", "MD5", 2, "<INIT_VECTOR_16>", 256)
                        End If
                        drPaymentCard("StartDate") = dtpStartDate.Value
                        drPaymentCard("ExpiryDate") = dtpExpiryDate.Value
                        drPaymentCard("HoldersName") = txtHoldersName.Text
                        drPaymentCard("IssueNumber") = txtIssueNumber.Text

                        ' Without manual authentication, the authorisation values come from the
                        ' form's module fields, and the auth number is also shown in txtAuthCode.
                        ' With manual authentication, they are taken from the text boxes the
                        ' cashier filled in.
                        If chkUseManualAuthentication.Checked = False Then
                            drPaymentCard("AuthCode") = mAuthNo
                            txtAuthCode.Text = mAuthNo
                            drPaymentCard("PaymentTransactionID") = mTransactionID
                            drPaymentCard("SecurityKey") = mSecurityKey
                            drPaymentCard("CalritroUniqueKey") = mCalritroUniqueKey
                        Else
                            drPaymentCard("AuthCode") = txtAuthCode.Text
                            drPaymentCard("PaymentTransactionID") = txtSagePayKey.Text
                            drPaymentCard("SecurityKey") = txtSecurityKey.Text
                            drPaymentCard("CalritroUniqueKey") = txtCalritroUniqueKey.Text
                        End If
                        ' The security code is always stored blank for debit cards.
                        drPaymentCard("SecurityCode") = String.Empty
                        drPaymentCard("CreatedEmployeeID") = cSession.LogedInEmployeeID

                End Select

                ' When nothing in the fetched dataset changed, no service call is made. The local
                ' accept, the totals and the new ID steps below are then skipped as well.
                If dsPayment.GetChanges Is Nothing Then
                    'Nothing to do
                Else
                    ''Call web service for updating
                    If miDocumentType = mCommon.DocumentType.CustomerPayments Or miDocumentType = mCommon.DocumentType.Refunds Then
                        ' Payments and refunds are only saved; no invoice is allocated.
                        dsPayment = Common.oWS.PaymentUpdateWithOutAllocation(dsPayment.GetChanges, cSession.DealerCode)
                    ElseIf miDocumentType = mCommon.DocumentType.CreditNote Then
                        ' For a credit note the payment is saved first, so the invoice dataset
                        ' built from the returned payment carries its server values before
                        ' allocation. The same fixed 1/1/1800 date is passed for both date
                        ' arguments.
                        dsPayment = Common.oWS.PaymentUpdateWithOutAllocation(dsPayment.GetChanges, cSession.DealerCode)
                        dsInvoice = CreateCustomerInvoiceWithPaymentDataRow(dsInvoice, dsPayment)
                        dsPayment = Common.oWS.PaymentAllocation(dsInvoice, cSession.LogedInSiteID, cSession.LogedInEmployeeID, miCustomerID, CDate("1/1/1800"), CDate("1/1/1800"), True, False, False, False, Now, cSession.DealerCode)
                        dsInvoice = dsPayment
                        dsInvoice.AcceptChanges()
                    ElseIf miDocumentType = mCommon.DocumentType.Invoice Then
                        ' Invoices follow the same save, build and allocate order as credit notes.
                        ' Any other document type, such as SelfBill, makes no service call in this
                        ' branch.
                        dsPayment = Common.oWS.PaymentUpdateWithOutAllocation(dsPayment.GetChanges, cSession.DealerCode)
                        dsInvoice = CreateCustomerInvoiceWithPaymentDataRow(dsInvoice, dsPayment)
                        dsPayment = Common.oWS.PaymentAllocation(dsInvoice, cSession.LogedInSiteID, cSession.LogedInEmployeeID, miCustomerID, CDate("1/1/1800"), CDate("1/1/1800"), True, False, False, False, Now, cSession.DealerCode)
                        dsInvoice = dsPayment
                        dsInvoice.AcceptChanges()
                    End If


                    If miDocumentType = mCommon.DocumentType.Invoice Then
                        If mboolEditpayment = False Then
                            ' For a new invoice payment, pending is the total less this payment
                            ' and the earlier payments. For example, total 200, cash 50 and paid
                            ' 100 leaves 50. When editing, only this payment is subtracted, since
                            ' it is already part of the paid total.
                            decOverPayment = CDec(txtTotalAmount.Text) - (Convert.ToDecimal(txtCashAmount.Text) + Convert.ToDecimal(txtAmountPaid.Text))
                            txtAmountPending.Amount = decOverPayment
                            btnEdit.Enabled = True
                            btnOK.Enabled = False
                            btnNew.Enabled = True

                        Else
                            decOverPayment = CDec(txtTotalAmount.Text) - Convert.ToDecimal(txtCashAmount.Text)
                            txtAmountPending.Amount = decOverPayment
                            btnOK.Enabled = False
                            btnNew.Enabled = True
                        End If


                    End If
                    ''check for new
                    ''iPaymentID contains the Payment ID
                    If iPaymentID <= 0 Then
                        ''In case of new payment table the Payment id is fetched after chnage in the 
                        'db server
                        If dsPayment.Tables("tblPayment") IsNot Nothing Then
                            ' For a new payment the ID comes from the first tblPayment row of the
                            ' service result. For invoices and credit notes, that result is the
                            ' one returned by PaymentAllocation.
                            If dsPayment.Tables("tblPayment").Rows.Count > 0 Then
                                ''tblPayment is having list of data and from that 1st row is been fetched and the PayemntID fetched
                                iPaymentID = dsPayment.Tables("tblPayment").Rows(0)("PaymentID")
                            End If
                        End If
                    End If

                    ' Written before AcceptChanges, so the local row ends up unchanged and holds
                    ' the server ID.
                    mdrPayment("PaymentID") = iPaymentID

                    ''Accept Changes to the DataSet
                    mdspayments.AcceptChanges()

                    Dim drpayment1 As DataRow


                    '''sum each payment amount 

                    For Each drpayment1 In mdspayments.Tables("tblPayment").Rows
                        ' decExchangeRate starts at zero and collects a signed sum of every local
                        ' payment, with refund rows negated. For example, rows of 100 and a refund
                        ' of 30 give 70.
                        decExchangeRate += IIf(drpayment1("IsRefund") = True, drpayment1("Amount") * (-1), drpayment1("Amount"))
                    Next

                    If miDocumentType = mCommon.DocumentType.Invoice Then
                        ' Only the invoice screen shows this sum as the amount paid; other
                        ' document types compute it without using it.
                        mdecTotalPaid = decExchangeRate
                        txtAmountPaid.Text = mdecTotalPaid
                    End If

                End If
            End If

            If grCurrency.Visible = True Then

                ' Runs whether or not anything was saved, so the foreign currency figures follow
                ' the latest amounts.
                ConvertTOForienCurrency()
            End If
        Catch ex As Exception
            ' Any failure, including a service error or a bad number in a text box, is shown to
            ' the cashier. Rows already added to mdspayments stay in place.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

End Class
