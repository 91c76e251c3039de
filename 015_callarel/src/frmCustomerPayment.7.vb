' Drives the payment-entry screen for a customer document and keeps its total, cash and pending
' amounts in step. IniSettings sets the title, loads the payment methods and styles the grid, then
' opens either a blank new payment or, when payment rows were passed in, an edit of the first one.
' SetFormStatus lays out the header fields and recomputes the net amount paid. In Cancel mode it
' clears the inputs; in Edit mode it fills them from the selected payment and its card or voucher
' row. Refunds count as negative payments throughout, and shared fields such as mdspayments,
' mdrPayment, miPaymentID, miPaymentMethodID and mdecTotalAmount carry state between the methods.
' Option Compare Text makes VB string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.UserControls

Partial Public Class frmCustomerPayment
    Inherits callarel.frmBase

    '#ACCOUNTING

    Private Sub SetFormStatus(ByVal iMode As Integer)
        ' dr is reused by the totalling loop below; strPassword collects the asterisks used to pad
        ' short card numbers when they are masked.
        Dim dr As DataRow
        Try
            Dim strPassword As String = ""
            ' Cancel mode hides the reference field and moves the date into its place at the top
            ' left. Every other mode shows the reference first and puts the date to its right.
            If iMode = FormMode.Cancel Then
                Label5.Location = New System.Drawing.Point(24, 22)
                dtpPaymentDate.Location = New System.Drawing.Point(101, 19)
                Label4.Visible = False
                txtReference.Visible = False
            Else
                Label4.Location = New System.Drawing.Point(24, 22)
                txtReference.Location = New System.Drawing.Point(101, 19)
                Label5.Location = New System.Drawing.Point(316, 22)
                dtpPaymentDate.Location = New System.Drawing.Point(428, 18)
                Label4.Visible = True
                txtReference.Visible = True
            End If

            ' This only makes the buttons and grid visible. For a credit card payment it leaves
            ' them as they are rather than hiding them.
            If miPaymentMethodID <> PaymentMethods.CreditCard Then
                btnOK.Visible = True
                btnDelete.Visible = True
                dgvPayment.Visible = True
            End If

            Dim decAmountPaid As Decimal = 0
            ' Only current rows are summed, so rows deleted from the table are left out. Refund
            ' rows are subtracted: payments of 50 and 30 plus a refund of 20 give 60.
            For Each dr In mdspayments.Tables("tblPayment").Select("", "", DataViewRowState.CurrentRows)
                decAmountPaid += IIf(dr("IsRefund") = True, dr("Amount") * -1, dr("Amount"))
            Next

            mdecTotalPaid = decAmountPaid
            txtAmountPaid.Text = mdecTotalPaid

            Select Case iMode
                Case FormMode.Cancel
                    txtComment.Text = ""
                    mdrPayment = Nothing
                    mboolEditpayment = False

                    ' Standalone payments and refunds have no outstanding document total, so every
                    ' amount is reset to zero. Invoice-type documents instead show the total set
                    ' by SetTotalAmount and the balance still owed.
                    If miDocumentType = mCommon.DocumentType.CustomerPayments Or miDocumentType = mCommon.DocumentType.Refunds Then
                        txtTotalAmount.Text = 0
                        txtAmountPending.Text = 0
                        ' The cash box is left untouched when externalSupplierID equals that
                        ' facade constant.
                        If externalSupplierID <> BarTenderFacade.SalesBarTenter Then
                            txtCashAmount.Text = Format(0, "#0.00")
                        End If
                    Else
                        txtTotalAmount.Amount = mdecTotalAmount

                        ' With a total of 100 and 60 already paid, the pending amount shown is 40.
                        Dim decAmountPending As Decimal = mdecTotalAmount - mdecTotalPaid

                        txtAmountPending.Amount = decAmountPending
                        ' The cash entry is zeroed only after loading has finished, and only when
                        ' intTxnType is not 2.
                        If Not bLoading Then
                            If Not (intTxnType.Equals(2)) Then
                                txtCashAmount.Amount = 0
                            End If


                        End If
                    End If

                    mstrPaymentReference = String.Empty
                    txtReference.Text = mstrPaymentReference

                    txtChequeNumber.Text = ""
                    txtAuthCode.Text = ""
                    dtpStartDate.Value = DateTime.Today
                    dtpExpiryDate.Value = DateTime.Today
                    txtHoldersName.Text = ""
                    txtIssueNumber.Text = ""
                    btnEdit.Enabled = False
                    btnOK.Enabled = True

                Case FormMode.Edit

                    ' This relies on miPaymentID already matching a row in tblPayment. If no row
                    ' matches, indexing the empty result throws, and the Catch at the end reports
                    ' it in a message box.
                    mdrPayment = mdspayments.Tables("tblPayment").Select("PaymentID=" & miPaymentID)(0)
                    Dim drPaymentCard As DataRow = Nothing
                    ' A card row is used only when exactly one matches. With none, or with
                    ' several, the debit and credit card branches below fill nothing.
                    If mdspayments.Tables("tblPaymentCard").Select("PaymentID=" & miPaymentID).Length = 1 Then
                        drPaymentCard = mdspayments.Tables("tblPaymentCard").Select("PaymentID=" & miPaymentID)(0)
                    End If

                    miPaymentID = mdrPayment("PaymentID")
                    mboolEditpayment = True
                    ' This overwrites the current method with the stored one. IniSettings reads it
                    ' straight after this call to pick which controls to show.
                    miPaymentMethodID = mdrPayment("PaymentMethodID")

                    Select Case miPaymentMethodID
                        Case PaymentMethods.Cash
                            ' Credit note amounts are shown with their sign flipped, so a stored
                            ' -40 is shown as 40. For any other document type the cash box keeps
                            ' its previous value.
                            If miDocumentType = DocumentType.Invoice Then
                                txtCashAmount.Text = mdrPayment("Amount")
                            ElseIf miDocumentType = DocumentType.CreditNote Then
                                txtCashAmount.Text = -1 * CDec(mdrPayment("Amount"))
                            ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                txtCashAmount.Text = mdrPayment("Amount")
                            End If
                            txtComment.Text = mdrPayment("Comment")
                            txtReference.Text = mdrPayment("Reference")
                            mstrPaymentReference = txtReference.Text
                            DisplayControlsForPaymentMethod(PaymentMethods.Cash)
                            btnCash.Checked = True
                        Case PaymentMethods.Cheque
                            txtChequeNumber.Text = mdrPayment("ExternalReference")
                            txtChequeNumber.Visible = True
                            If miDocumentType = DocumentType.Invoice Then
                                txtCashAmount.Text = mdrPayment("Amount")
                            ElseIf miDocumentType = DocumentType.CreditNote Then
                                txtCashAmount.Text = -1 * CDec(mdrPayment("Amount"))
                            ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                txtCashAmount.Text = mdrPayment("Amount")
                            End If
                            txtComment.Text = mdrPayment("Comment")
                            txtReference.Text = mdrPayment("Reference")
                            mstrPaymentReference = txtReference.Text
                            DisplayControlsForPaymentMethod(PaymentMethods.Cheque)
                            btnCheque.Checked = True
                        Case PaymentMethods.DebitCard
                            If Not drPaymentCard Is Nothing Then
                                txtReference.Text = mdrPayment("Reference")
                                mstrPaymentReference = txtReference.Text
                                If miDocumentType = DocumentType.Invoice Then
                                    txtCashAmount.Text = mdrPayment("Amount")
                                ElseIf miDocumentType = DocumentType.CreditNote Then
                                    txtCashAmount.Text = -1 * CDec(mdrPayment("Amount"))
                                ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                    txtCashAmount.Text = mdrPayment("Amount")
                                End If

                                ' This first shows the card number exactly as stored. It is
                                ' replaced below only when the setting row with ID 106 is present
                                ' and true.
                                txtChequeNumber.Text = drPaymentCard("CardNumber")

                                Dim bPCI_Comp As Integer
                                ' A missing settings table or a missing row 106 counts as false. A
                                ' true value converts to -1 in the Integer, which the If below
                                ' treats as true.
                                If (cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing) OrElse cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 106).Length <= 0 Then
                                    bPCI_Comp = 0
                                Else
                                    bPCI_Comp = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 106)(0)("Value"))
                                End If

                                If bPCI_Comp Then
                                    Dim sCardNumber As String = ""
                                    ' If decryption throws, the stored value is shown unchanged.
                                    Try
                                        sCardNumber = mCommon.Decrypt(drPaymentCard("CardNumber").ToString, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", "MD5", 2, "IV16_PLACEHOLDER", 256)
                                    Catch
                                        'assuming encrypted data pre-date encryption. show data as it is
                                        sCardNumber = drPaymentCard("CardNumber").ToString
                                    End Try


                                    ' Users granted the feature see the full number, and each such
                                    ' view is logged through the web service with the number
                                    ' encrypted again.
                                    If EmployeeAccessPermited(mCommon.en_SystemFeatures.ViewDecryptedCardNumber, False) Then 'show only for certain modules and autherised users
                                        txtChequeNumber.Text = sCardNumber
                                        Common.oWS.SaveCardNumberAccessLog(-1, miCustomerID, mCommon.Encrypt(sCardNumber, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", "MD5", 2, "IV16_PLACEHOLDER", 256), "Customer Payment", cSession.LogedInEmployeeID, cSession.DealerCode)
                                    Else
                                        ' Longer numbers show 11 asterisks and then their last
                                        ' five characters. A 16-digit number therefore shows 11
                                        ' stars followed by its final 5 digits.
                                        If sCardNumber.Length > 5 Then 'account number length is more than 5
                                            txtChequeNumber.Text = "***********" & sCardNumber.Substring(sCardNumber.Length - 5)
                                        Else
                                            ' Short numbers are padded with asterisks up to 16
                                            ' characters. A 4-character number gets 12 stars, and
                                            ' an empty one shows 16 stars. The count uses the
                                            ' trimmed length, but the untrimmed number is
                                            ' appended.
                                            For i As Integer = 0 To 16 - sCardNumber.Trim.Length - 1
                                                strPassword = strPassword & "*"
                                            Next
                                            txtChequeNumber.Text = strPassword & sCardNumber
                                        End If
                                    End If

                                End If

                                txtHoldersName.Text = drPaymentCard("HoldersName")
                                cmbCardType.SelectedValue = drPaymentCard("CardTypeID")
                                dtpStartDate.Value = drPaymentCard("StartDate")
                                dtpExpiryDate.Value = drPaymentCard("ExpiryDate")
                                txtIssueNumber.Text = drPaymentCard("IssueNumber")
                                txtAuthCode.Text = drPaymentCard("AuthCode")
                                DisplayControlsForPaymentMethod(PaymentMethods.DebitCard)
                                btnDebitCard.Checked = True
                            End If
                        ' This follows the same steps as the debit card branch, including setting
                        ' 106, the decryption fallback, the permission check and the masking
                        ' rules. Only the method passed to DisplayControlsForPaymentMethod and the
                        ' radio button checked are different.
                        Case PaymentMethods.CreditCard
                            If Not drPaymentCard Is Nothing Then
                                txtReference.Text = mdrPayment("Reference")
                                mstrPaymentReference = txtReference.Text
                                If miDocumentType = DocumentType.Invoice Then
                                    txtCashAmount.Text = mdrPayment("Amount")
                                ElseIf miDocumentType = DocumentType.CreditNote Then
                                    txtCashAmount.Text = -1 * CDec(mdrPayment("Amount"))
                                ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                    txtCashAmount.Text = mdrPayment("Amount")
                                End If

                                txtChequeNumber.Text = drPaymentCard("CardNumber")

                                Dim bPCI_Comp As Integer
                                If (cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing) OrElse cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 106).Length <= 0 Then
                                    bPCI_Comp = 0
                                Else
                                    bPCI_Comp = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 106)(0)("Value"))
                                End If

                                If bPCI_Comp Then
                                    Dim sCardNumber As String = ""
                                    Try
                                        sCardNumber = mCommon.Decrypt(drPaymentCard("CardNumber").ToString, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", "MD5", 2, "IV16_PLACEHOLDER", 256)
                                    Catch
                                        'assuming encrypted data pre-date encryption. show data as it is
                                        sCardNumber = drPaymentCard("CardNumber").ToString
                                    End Try


                                    If EmployeeAccessPermited(mCommon.en_SystemFeatures.ViewDecryptedCardNumber, False) Then 'show only for certain modules and autherised users
                                        txtChequeNumber.Text = sCardNumber
                                        Common.oWS.SaveCardNumberAccessLog(-1, miCustomerID, mCommon.Encrypt(sCardNumber, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", "MD5", 2, "IV16_PLACEHOLDER", 256), "Customer Payment", cSession.LogedInEmployeeID, cSession.DealerCode)
                                    Else
                                        If sCardNumber.Length > 5 Then 'account number length is more than 5
                                            txtChequeNumber.Text = "***********" & sCardNumber.Substring(sCardNumber.Length - 5)
                                        Else
                                            For i As Integer = 0 To 16 - sCardNumber.Trim.Length - 1
                                                strPassword = strPassword & "*"
                                            Next
                                            txtChequeNumber.Text = strPassword & sCardNumber
                                        End If
                                    End If

                                End If

                                txtHoldersName.Text = drPaymentCard("HoldersName")
                                cmbCardType.SelectedValue = drPaymentCard("CardTypeID")
                                dtpStartDate.Value = drPaymentCard("StartDate")
                                dtpExpiryDate.Value = drPaymentCard("ExpiryDate")
                                txtIssueNumber.Text = drPaymentCard("IssueNumber")
                                txtAuthCode.Text = drPaymentCard("AuthCode")
                                DisplayControlsForPaymentMethod(PaymentMethods.CreditCard)
                                btnCreditCard.Checked = True
                            End If
                        ' A payment on account has no extra fields to fill here.
                        Case PaymentMethods.PaymentOnAccount
                        Case PaymentMethods.Voucher
                            pnlVoucher.Visible = True
                            Dim drPaymentVoucher As DataRow()
                            ' The voucher is looked up by the PaymentID of the row at
                            ' mintPaymentRowID in mdvPayment, not by miPaymentID.
                            drPaymentVoucher = mdtPaymentVoucher.Select("PaymentID=" & CInt(mdvPayment(mintPaymentRowID)("PaymentID")).ToString)
                            If drPaymentVoucher.Length > 0 Then
                                mDecCurrentVoucherAmount = drPaymentVoucher(0)("VoucherAmount")
                                txtVoucherAmount.Text = drPaymentVoucher(0)("VoucherAmount")
                                iTrackableItemID = CInt(drPaymentVoucher(0)("TrackableItemID"))
                                dtpVoucherExpiryDate.Value = CDate(drPaymentVoucher(0)("ExpiryDate"))
                                ' An expiry date of 1 January 2100 is shown as N/A; any other date
                                ' is shown in day/month-name/year form.
                                If dtpVoucherExpiryDate.Value = New Date(2100, 1, 1) Then
                                    txtVoucherExpiryDate.Text = "N/A"
                                Else
                                    txtVoucherExpiryDate.Text = Format(dtpVoucherExpiryDate.Value, "dd/MMM/yyyy")
                                End If
                                txtVoucherReference.Text = drPaymentVoucher(0)("VoucherReference")
                                sVoucherReference = drPaymentVoucher(0)("VoucherReference")
                                Dim drPaymentRefund As DataRow()

                                ' The auto-refund box is ticked when mdtPaymentVoucher holds a row
                                ' whose ExternalReference equals this voucher reference and whose
                                ' PaymentMethodID is 1.
                                drPaymentRefund = mdtPaymentVoucher.Select("ExternalReference='" & drPaymentVoucher(0)("VoucherReference") & "'" & "And PaymentMethodID=" & 1)
                                If drPaymentRefund.Length > 0 Then
                                    chkAutoRefund.Checked = True
                                End If
                                ' Auto-refund is enabled only when the voucher is worth more than
                                ' is still owed. For example, a total of 100 with 70 paid leaves
                                ' 30, so a 50 voucher enables it. Nothing here disables it again.
                                If mDecCurrentVoucherAmount > mdecTotalAmount - mdecTotalPaid Then
                                    chkAutoRefund.Enabled = True
                                End If
                            End If
                            txtVoucherCustomer.Text = mStrCustomerName
                    End Select

            End Select
        Catch ex As Exception
            ' Any failure above is reported to the user and not rethrown, so the form can be left
            ' partly filled.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub IniSettings()
        Try
            ' The window title depends on the document type, and any type other than an invoice or
            ' credit note gets the generic title.
            If miDocumentType = mCommon.DocumentType.Invoice Then
                Me.Text = mCommon.TranslateText("customer payments", "")
            ElseIf miDocumentType = mCommon.DocumentType.CreditNote Then
                Me.Text = mCommon.TranslateText("customer refunds", "")
            Else
                Me.Text = mCommon.TranslateText("payments", "")
            End If

            LoadPaymentMethods()
            GridStyling(dgvPayment)
            CreateGridColumnStyle(True)

            Select Case miDocumentType
                ' For standalone payments and refunds the invoice details box is hidden. With no
                ' rows passed in, or an empty array, the form starts a new payment.
                Case mCommon.DocumentType.CustomerPayments, mCommon.DocumentType.Refunds
                    gbInvoice.Visible = False
                    If mdrPaymentInfo Is Nothing Then
                        DisplayControlsForPaymentMethod(PaymentMethods.Load)
                        BindPaymentData()
                    ElseIf mdrPaymentInfo.Length = 0 Then
                        DisplayControlsForPaymentMethod(PaymentMethods.Load)
                        BindPaymentData()
                    Else
                        ' The passed rows are merged into a fresh DataSet so that SetFormStatus
                        ' and the grid work on them. The method is shown only after
                        ' SetFormStatus(FormMode.Edit) has read miPaymentMethodID from the stored
                        ' payment, so these calls must stay in this order.
                        mdspayments = New DataSet
                        mdspayments.Merge(mdrPaymentInfo)
                        BindPaymentData()
                        mdrPayment = mdrPaymentInfo(0)
                        SetFormStatus(FormMode.Edit)
                        DisplayControlsForPaymentMethod(miPaymentMethodID)
                    End If

                    ' Every path selects cash and focuses the amount box, including the edit path
                    ' that has just shown the stored method.
                    btnCash_Click(Me, Nothing)
                    txtCashAmount.Focus()
                Case Else
                    ' For invoice-type documents the details box and totals appear only when
                    ' outstanding rows were passed in. Otherwise mdecTotalAmount keeps whatever
                    ' value it already had.
                    If Not mdrPaymentInfo Is Nothing Then
                        gbInvoice.Text = "Details"
                        gbInvoice.Visible = True
                        SetTotalAmount(mdrPaymentInfo)
                    End If
                    DisplayControlsForPaymentMethod(PaymentMethods.Load)
                    BindPaymentData()
                    btnCash_Click(Me, Nothing)
                    txtCashAmount.Focus()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Payment methods are fetched from the web service only once and then kept in the session. If
    ''' the fetch fails, the session value stays Nothing, so the next call tries again.
    ''' </summary>
    Private Sub LoadPaymentMethods()
        Try
            If Not cSession.PaymentMethod Is Nothing Then
                Exit Sub
            End If

            cSession.PaymentMethod = Common.oWS.PaymentMethodList(0, cSession.DealerCode)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub LoadCardType(ByVal isDebitCard As Boolean)
        Dim dsCardType As DataSet
        Try
            ' The sale channel is always set to retail, which overwrites the shared
            ' miSaleChannelID field. Card types are then fetched for the logged-in country.
            miSaleChannelID = mCommon.SaleOrderChannel.Retail
            dsCardType = Common.oWS.ChannelCountryCardTypeList(cSession.LogedInCountryID, miSaleChannelID, cSession.DealerCode)

            With cmbCardType
                ' The combo shows each card type's Name and returns its CardTypeID. The Edit
                ' branch of SetFormStatus sets this value from the stored card row.
                .DataSource = dsCardType.Tables("tblCardType").DefaultView
                .DisplayMember = "Name"
                .ValueMember = "CardTypeID"
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub SetTotalAmount(ByVal drc() As DataRow)
        Dim decTotalAmount As Decimal = 0

        '#ACCOUNTING
        Dim decTotalAmountBase As Decimal = 0

        ' Outstanding amounts are summed in document currency and also converted to base currency
        ' by dividing by each row's exchange rate: 120 at a rate of 1.2 adds 100 to the base
        ' total. A zero rate throws, and that is not caught here.
        For Each dr As DataRow In drc
            decTotalAmount += CDec(dr("OutstandingAmount"))

            '#ACCOUNTING
            decTotalAmountBase += CDec(dr("OutstandingAmount")) / CDec(dr("ExchangeRate"))

        Next

        ' Signs are removed only after summing, so negative credit note balances appear as
        ' positive totals. Rows with mixed signs cancel each other out before this step.
        If decTotalAmount < 0 Then decTotalAmount = decTotalAmount * -1
        If decTotalAmountBase < 0 Then decTotalAmountBase = decTotalAmountBase * -1

        '#ACCOUNTING
        mdecTotalAmountBase = decTotalAmountBase

        mdecTotalAmount = decTotalAmount
        txtTotalAmount.Amount = decTotalAmount

        ' The cash entry is prefilled with the full outstanding total, so the default is to pay it
        ' all.
        txtCashAmount.Amount = decTotalAmount

    End Sub

    ''' <summary>
    ''' This is called after a payment is accepted. It clears the reference, zeroes the cash box
    ''' except for credit card payments, and refreshes the pending amount.
    ''' </summary>
    Private Sub SetScreenAfterOK()
        txtReference.Text = ""
        If miPaymentMethodID <> PaymentMethods.CreditCard Then
            txtCashAmount.Amount = 0
        End If
        CalculateDueAmount()
    End Sub

    Private Sub CalculateDueAmount()
        Dim decAmountPaid As Decimal

        ' This repeats the net-paid sum from SetFormStatus, with each amount converted to Decimal
        ' before refunds are subtracted.
        For Each dr As DataRow In mdspayments.Tables("tblPayment").Select("", "", DataViewRowState.CurrentRows)

            decAmountPaid += IIf(dr("IsRefund") = True, CDec(dr("Amount")) * -1, CDec(dr("Amount"))) ''Accounting Code


        Next

        ' The total is read back from the text box rather than from mdecTotalAmount, so text that
        ' is not numeric throws here, and that is not caught. A total of 100 with 60 net paid
        ' shows 40.
        txtAmountPending.Amount = CDec(txtTotalAmount.Text) - decAmountPaid
    End Sub

End Class
