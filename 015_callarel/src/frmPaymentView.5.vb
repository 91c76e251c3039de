' Fills the payment form for one of two modes and keeps the running total paid up to date. It
' first sums every row of tblPayment, subtracting refunds, into mdecTotalPaid. Mode 1 clears the
' entry fields for a new payment and fetches a fresh reference. Mode 2 finds the row for
' miPaymentID, plus at most one matching tblPaymentCard row, and copies their values into the
' controls that suit the stored payment method, so mdsPayment must be loaded and miPaymentID set
' first. Any other mode only refreshes the total paid, and Option Compare Text makes string
' comparisons in this file ignore case.
Option Compare Text

Imports Calritro
Imports System.Data.SqlClient
Imports Calritro.DataManager
Imports calritro.cardtransaction
Imports Calritro.View.Common
Imports System.IO.Ports


Partial Public Class frmPaymentView
    Inherits frmBase

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' iMode chooses the work: 1 prepares a blank new payment, 2 loads the existing payment named
    ''' by miPaymentID into the controls, and any other value stops after the total paid is
    ''' recomputed.
    ''' </summary>
    Private Sub SetFormStatus(ByVal iMode As Integer)
        Try
            Dim i As Integer
            Dim drCurrentItem As DataRow
            ' strStars starts as Nothing; VB string concatenation treats that as empty, so the
            ' padding loops further down build their run of stars from nothing.
            Dim strStars As String
            'calculate amount paid
            Dim decTotalPaid As Decimal = 0
            ' Holds the card number once it has been decrypted, or the raw stored value if
            ' decryption fails, so it can be masked for display.
            Dim strCreditCardNumbr As String = ""
            For Each drCurrentItem In mdsPayment.Tables("tblPayment").Rows
                ' A refund row counts as negative and a null IsRefund counts as a normal payment.
                ' For example, rows of 50 (not refund), 20 (refund) and 10 (IsRefund null) give 50
                ' - 20 + 10 = 40.
                decTotalPaid += IIf(IIf(IsDBNull(drCurrentItem.Item("IsRefund")), False, drCurrentItem.Item("IsRefund")) = True, drCurrentItem.Item("Amount") * -1, drCurrentItem.Item("Amount"))
            Next

            Dim decTotalPending As Decimal
            ' The total goes into mdecTotalPaid before the Select so that mode 1 can use it to
            ' work out the pending amount.
            mdecTotalPaid = decTotalPaid
            txtAmountPaid.Text = mdecTotalPaid
            Dim drCardInfo As DataRow
            Dim currency As CurrencyDetails


            Select Case iMode
                Case 1
                    Me.txtComment.Text = ""
                    mdrPayment = Nothing
                    mboolEditpayment = False

                    ' Customer payments and refunds are not tied to a document total, so their
                    ' totals, pending amount and cash amount all start at zero.
                    If (miDocumentType = DocumentType.CustomerPayments Or miDocumentType = DocumentType.Refunds) Then
                        txtTotalAmount.Text = 0
                        txtAmountPending.Text = 0
                        txtCashAmount.Text = Format(0, "#0.00")
                    Else
                        txtTotalAmount.Amount = mdecTotalAmount
                        ' Pending is what is still owed on the document. For example, a total of
                        ' 100 with 40 already paid leaves 60.
                        decTotalPending = mdecTotalAmount - mdecTotalPaid
                        txtAmountPending.Amount = decTotalPending

                        ' The cash amount is reset only when the form is not loading, so a value
                        ' already placed in the box during loading is kept.
                        If bLoading <> True Then

                            txtCashAmount.Amount = 0
                        End If
                      
                    End If

                    ' A new reference is requested for the logged-in site and workstation each
                    ' time mode 1 runs, and it is kept in mstrPaymentReference as well as shown on
                    ' screen.
                    mstrPaymentReference = GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 11)
                    txtReference.Text = mstrPaymentReference
                    txtChequeNumber.Text = ""
                    txtAuthCode.Text = ""
                    ' Both card date pickers are reset to today rather than left empty, because a
                    ' DateTimePicker always holds some date.
                    dtpStartDate.Value = Date.Today
                    dtpExpiryDate.Value = Date.Today
                    txtHoldersName.Text = ""
                    txtIssueNumber.Text = ""

                Case 2
                    ' Indexing (0) throws if no row matches miPaymentID. The Catch at the end then
                    ' shows the message, and the controls keep whatever they held before.
                    mdrPayment = mdsPayment.Tables("tblPayment").Select("PaymentID=" & miPaymentID)(0)
                    ' Card details are read only when exactly one card row exists. With zero or
                    ' several matches drCardInfo stays Nothing, and the debit and credit card
                    ' branches below then fill nothing at all.
                    If mdsPayment.Tables("tblPaymentCard").Select("PaymentID=" & miPaymentID).Length = 1 Then
                        drCardInfo = mdsPayment.Tables("tblPaymentCard").Select("PaymentID=" & miPaymentID)(0)
                    End If
                    miPaymentID = mdrPayment("PaymentID")
                    mboolEditpayment = True
                    miPaymentMethodID = mdrPayment("PaymentMethodID")
                    ' This call runs before any branch reads rdoCurrecyCustomer.Tag to choose
                    ' between the Amount and ExchangeAmount columns.
                    ConvertTOForienCurrency()
                    Select Case miPaymentMethodID
                        Case PaymentMethods.Cash
                            ' With no currency object in the tag, the base Amount column is shown
                            ' as text. With one, the ExchangeAmount column is shown and the box
                            ' takes that currency's symbol.
                            If rdoCurrecyCustomer.Tag Is Nothing Then

                                If miDocumentType = DocumentType.Invoice Then
                                    ' An invoice payment is shown as stored, and a null Amount
                                    ' shows as 0.
                                    txtCashAmount.Text = IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount"))
                                ElseIf miDocumentType = DocumentType.CreditNote Then
                                    ' A credit note payment has its sign flipped before display.
                                    ' For example, a stored -25 shows as 25.
                                    txtCashAmount.Text = -1 * CDec(IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount")))
                                ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                    ' A customer payment is formatted to two decimal places, so
                                    ' 12.5 shows as 12.50. For other document types the branch
                                    ' leaves the amount box unchanged.
                                    txtCashAmount.Text = Format(IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount")), "#0.00")
                                End If
                            Else
                                currency = rdoCurrecyCustomer.Tag
                                txtCashAmount.Symbol = currency.Symbol

                                If miDocumentType = DocumentType.Invoice Then
                                    txtCashAmount.Amount = IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount"))
                                ElseIf miDocumentType = DocumentType.CreditNote Then
                                    txtCashAmount.Amount = -1 * CDec(IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount")))
                                ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                    txtCashAmount.Amount = Format(IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount")), "#0.00")
                                End If
                            End If
                            txtComment.Text = IIf(IsDBNull(mdrPayment.Item("Comment")), "", mdrPayment.Item("Comment"))
                            txtReference.Text = IIf(IsDBNull(mdrPayment.Item("Reference")), "", mdrPayment.Item("Reference"))
                            txtBatchRef.Text = IIf(IsDBNull(mdrPayment.Item("BatchReference")), "", mdrPayment.Item("BatchReference"))
                            ' The reference loaded from the row becomes the working reference,
                            ' replacing any value fetched earlier.
                            mstrPaymentReference = txtReference.Text
                            Call DisplayControlsForPaymentMethod(PaymentMethods.Cash)
                            ' A null payment date falls back to a fixed early date string, which
                            ' is converted to a Date when it is assigned.
                            dtpPaymentDate.Value = IIf(IsDBNull(mdrPayment.Item("PaymentDate")), "01/01/1800", mdrPayment.Item("PaymentDate"))
                        Case PaymentMethods.Cheque
                            ' For cheques, ExternalReference supplies the cheque number, and the
                            ' box is made visible before the controls are arranged for the Cheque
                            ' method.
                            txtChequeNumber.Text = IIf(IsDBNull(mdrPayment.Item("ExternalReference")), "", mdrPayment.Item("ExternalReference"))
                            txtChequeNumber.Visible = True

                            If rdoCurrecyCustomer.Tag Is Nothing Then
                                If miDocumentType = DocumentType.Invoice Then
                                    txtCashAmount.Text = IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount"))
                                ElseIf miDocumentType = DocumentType.CreditNote Then
                                    txtCashAmount.Text = -1 * CDec(IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount")))
                                ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                    txtCashAmount.Text = Format(IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount")), "#0.00")
                                End If
                            Else
                                currency = rdoCurrecyCustomer.Tag
                                txtCashAmount.Symbol = currency.Symbol

                                If miDocumentType = DocumentType.Invoice Then
                                    txtCashAmount.Amount = IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount"))
                                ElseIf miDocumentType = DocumentType.CreditNote Then
                                    txtCashAmount.Amount = -1 * CDec(IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount")))
                                ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                    txtCashAmount.Amount = Format(IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount")), "#0.00")
                                End If
                            End If
                            txtComment.Text = IIf(IsDBNull(mdrPayment.Item("Comment")), "", mdrPayment.Item("Comment"))
                            txtReference.Text = IIf(IsDBNull(mdrPayment.Item("Reference")), "", mdrPayment.Item("Reference"))
                            txtBatchRef.Text = IIf(IsDBNull(mdrPayment.Item("BatchReference")), "", mdrPayment.Item("BatchReference"))
                            mstrPaymentReference = txtReference.Text
                            Call DisplayControlsForPaymentMethod(PaymentMethods.Cheque)
                            dtpPaymentDate.Value = IIf(IsDBNull(mdrPayment.Item("PaymentDate")), "01/01/1800", mdrPayment.Item("PaymentDate"))
                        Case PaymentMethods.DebitCard
                            ' Without exactly one card row, nothing in this branch runs, and the
                            ' amount, reference and card fields keep their earlier contents.
                            If Not drCardInfo Is Nothing Then
                                txtReference.Text = IIf(IsDBNull(mdrPayment.Item("Reference")), "", mdrPayment.Item("Reference"))
                                txtBatchRef.Text = IIf(IsDBNull(mdrPayment.Item("BatchReference")), "", mdrPayment.Item("BatchReference"))
                                mstrPaymentReference = txtReference.Text

                                If rdoCurrecyCustomer.Tag Is Nothing Then
                                    If miDocumentType = DocumentType.Invoice Then
                                        txtCashAmount.Text = IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount"))
                                    ElseIf miDocumentType = DocumentType.CreditNote Then
                                        txtCashAmount.Text = -1 * CDec(IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount")))
                                    ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                        txtCashAmount.Text = Format(IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount")), "#0.00")
                                    End If
                                Else
                                    currency = rdoCurrecyCustomer.Tag
                                    txtCashAmount.Symbol = currency.Symbol

                                    If miDocumentType = DocumentType.Invoice Then
                                        txtCashAmount.Amount = IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount"))
                                    ElseIf miDocumentType = DocumentType.CreditNote Then
                                        txtCashAmount.Amount = -1 * CDec(IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount")))
                                    ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                        txtCashAmount.Amount = Format(IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount")), "#0.00")
                                    End If
                                End If

                                ' Each null card field becomes an empty string, or the fixed early
                                ' date for the two date pickers.
                                txtHoldersName.Text = IIf(IsDBNull(drCardInfo.Item("HoldersName")), "", drCardInfo.Item("HoldersName"))
                                txtCardType.Text = IIf(IsDBNull(drCardInfo.Item("CardType")), "", drCardInfo.Item("CardType"))
                                dtpStartDate.Value = IIf(IsDBNull(drCardInfo.Item("StartDate")), "01/01/1800", drCardInfo.Item("StartDate"))
                                dtpExpiryDate.Value = IIf(IsDBNull(drCardInfo.Item("ExpiryDate")), "01/01/1800", drCardInfo.Item("ExpiryDate"))
                                txtIssueNumber.Text = IIf(IsDBNull(drCardInfo.Item("IssueNumber")), "", drCardInfo.Item("IssueNumber"))
                                txtAuthCode.Text = IIf(IsDBNull(drCardInfo.Item("AuthCode")), "", drCardInfo.Item("AuthCode"))
                                Call DisplayControlsForPaymentMethod(PaymentMethods.DebitCard)

                                txtComment.Text = IIf(IsDBNull(mdrPayment.Item("Comment")), "", mdrPayment.Item("Comment"))
                                dtpPaymentDate.Value = IIf(IsDBNull(mdrPayment.Item("PaymentDate")), "01/01/1800", mdrPayment.Item("PaymentDate"))
                                Dim intIsMask As Integer
                                ' Setting 106 is treated as off when the settings table is
                                ' missing, when it has no row for that ID, or when its Value
                                ' converts to False. Only when it is on does intIsMask become 1.
                                If cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing OrElse cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106").Length <= 0 OrElse Not CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106")(0)("Value")) Then
                                    intIsMask = 0
                                Else
                                    intIsMask = 1
                                End If
                                If intIsMask <> 0 Then
                                    ' When setting 106 is on, permission 1117 decides whether
                                    ' btnViewFullRef is shown. When the setting is off, the
                                    ' button's visibility is not changed here.
                                    If EmployeeAccessPermited(1117, False) Then
                                        btnViewFullRef.Visible = True
                                    Else
                                        btnViewFullRef.Visible = False
                                    End If
                                    Try
                                        ' The stored card number is decrypted with fixed
                                        ' parameters. Both masking branches obtain the number the
                                        ' same way, so the setting only affects the button above.
                                        strCreditCardNumbr = Decrypt(drCardInfo("CardNumber").ToString(), "<PASSPHRASE>", "<SALT>", "MD5", 2, "<INIT_VECTOR>", 256)
                                    Catch ex As Exception
                                        ' If decryption throws, the stored text is used as it is,
                                        ' so a value that is not encrypted still reaches the
                                        ' display.
                                        strCreditCardNumbr = drCardInfo("CardNumber").ToString()
                                    End Try
                                Else
                                    Try
                                        strCreditCardNumbr = Decrypt(drCardInfo("CardNumber").ToString(), "<PASSPHRASE>", "<SALT>", "MD5", 2, "<INIT_VECTOR>", 256)
                                    Catch
                                        strCreditCardNumbr = drCardInfo("CardNumber").ToString()
                                    End Try
                                End If

                                ' The full number is copied into the field strCreditCardNumber,
                                ' while the text box below gets only a masked form.
                                strCreditCardNumber = strCreditCardNumbr
                                ' Longer numbers show eleven stars plus the last five characters.
                                ' For example, 1234567890123456 shows as ***********23456.
                                If strCreditCardNumbr.Length > 5 Then
                                    txtChequeNumber.Text = "***********" + strCreditCardNumbr.Substring(strCreditCardNumbr.Length - 5)
                                Else
                                    ' Short values are padded with stars up to 16 characters,
                                    ' counting the trimmed length. For example, 1234 gets 16 - 4 =
                                    ' 12 stars before it. A value of 16 or more characters here
                                    ' would get no stars.
                                    Dim intStarCount As Integer = (16 - strCreditCardNumbr.Trim.Length)
                                    For i = 0 To intStarCount - 1
                                        strStars = strStars + "*"
                                    Next
                                    txtChequeNumber.Text = strStars + strCreditCardNumbr
                                End If

                            End If

                        ' This branch matches the debit card branch above, except that it also
                        ' clears the security code and loads the stored security key.
                        Case PaymentMethods.CreditCard
                            If Not drCardInfo Is Nothing Then
                                txtReference.Text = IIf(IsDBNull(mdrPayment.Item("Reference")), "", mdrPayment.Item("Reference"))
                                txtBatchRef.Text = IIf(IsDBNull(mdrPayment.Item("BatchReference")), "", mdrPayment.Item("BatchReference"))
                                mstrPaymentReference = txtReference.Text

                                If rdoCurrecyCustomer.Tag Is Nothing Then
                                    If miDocumentType = DocumentType.Invoice Then
                                        txtCashAmount.Text = IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount"))
                                    ElseIf miDocumentType = DocumentType.CreditNote Then
                                        txtCashAmount.Text = -1 * CDec(IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount")))
                                    ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                        txtCashAmount.Text = Format(IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount")), "#0.00")
                                    End If
                                Else
                                    currency = rdoCurrecyCustomer.Tag
                                    txtCashAmount.Symbol = currency.Symbol

                                    If miDocumentType = DocumentType.Invoice Then
                                        txtCashAmount.Amount = IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount"))
                                    ElseIf miDocumentType = DocumentType.CreditNote Then
                                        txtCashAmount.Amount = -1 * CDec(IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount")))
                                    ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                        txtCashAmount.Amount = Format(IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount")), "#0.00")
                                    End If
                                End If

                                ' This repeats the debit card masking logic: setting 106 and
                                ' permission 1117 control btnViewFullRef, and decryption falls
                                ' back to the raw stored text if it fails.
                                Dim intIsMask As Integer
                                If cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing OrElse cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106").Length <= 0 OrElse Not CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106")(0)("Value")) Then
                                    intIsMask = 0
                                Else
                                    intIsMask = 1
                                End If
                                If intIsMask <> 0 Then
                                    If EmployeeAccessPermited(1117, False) Then
                                        btnViewFullRef.Visible = True
                                    Else
                                        btnViewFullRef.Visible = False
                                    End If
                                    Try
                                        strCreditCardNumbr = Decrypt(drCardInfo("CardNumber").ToString(), "<PASSPHRASE>", "<SALT>", "MD5", 2, "<INIT_VECTOR>", 256)
                                    Catch ex As Exception
                                        strCreditCardNumbr = drCardInfo("CardNumber").ToString()
                                    End Try
                                Else
                                    Try
                                        strCreditCardNumbr = Decrypt(drCardInfo("CardNumber").ToString(), "<PASSPHRASE>", "<SALT>", "MD5", 2, "<INIT_VECTOR>", 256)
                                    Catch
                                        strCreditCardNumbr = drCardInfo("CardNumber").ToString()
                                    End Try
                                End If

                                strCreditCardNumber = strCreditCardNumbr
                                ' This uses the same masking rule as for debit cards, where a
                                ' number longer than five characters keeps only its last five
                                ' visible.
                                If strCreditCardNumbr.Length > 5 Then
                                    txtChequeNumber.Text = "***********" + strCreditCardNumbr.Substring(strCreditCardNumbr.Length - 5)
                                Else
                                    Dim intStarCount As Integer = (16 - strCreditCardNumbr.Trim.Length)
                                    For i = 0 To intStarCount - 1
                                        strStars = strStars + "*"
                                    Next
                                    txtChequeNumber.Text = strStars + strCreditCardNumbr
                                End If

                                txtHoldersName.Text = IIf(IsDBNull(drCardInfo.Item("HoldersName")), "", drCardInfo.Item("HoldersName"))
                                txtCardType.Text = IIf(IsDBNull(drCardInfo.Item("CardType")), "", drCardInfo.Item("CardType"))
                                dtpStartDate.Value = IIf(IsDBNull(drCardInfo.Item("StartDate")), "01/01/1800", drCardInfo.Item("StartDate"))
                                dtpExpiryDate.Value = IIf(IsDBNull(drCardInfo.Item("ExpiryDate")), "01/01/1800", drCardInfo.Item("ExpiryDate"))
                                txtIssueNumber.Text = IIf(IsDBNull(drCardInfo.Item("IssueNumber")), "", drCardInfo.Item("IssueNumber"))
                                txtAuthCode.Text = IIf(IsDBNull(drCardInfo.Item("AuthCode")), "", drCardInfo.Item("AuthCode"))
                                ' The controls are arranged for the CreditCard method after the
                                ' card fields are filled, and then the comment, security fields
                                ' and payment date are set.
                                Call DisplayControlsForPaymentMethod(PaymentMethods.CreditCard)

                                txtComment.Text = IIf(IsDBNull(mdrPayment.Item("Comment")), "", mdrPayment.Item("Comment"))
                                ' The security code box is always blanked when a payment is
                                ' loaded, even though the stored security key is shown.
                                txtSecurityCode.Text = ""
                                txtSecurityKey.Text = IIf(IsDBNull(drCardInfo.Item("SecurityKey")), "", drCardInfo.Item("SecurityKey"))
                                dtpPaymentDate.Value = IIf(IsDBNull(mdrPayment.Item("PaymentDate")), "01/01/1800", mdrPayment.Item("PaymentDate"))

                            End If

                        ' Payment method ID 6 fills the same fields as cash, takes no card
                        ' details, and is displayed with the cash layout.
                        Case 6
                            If rdoCurrecyCustomer.Tag Is Nothing Then
                                If miDocumentType = DocumentType.Invoice Then
                                    txtCashAmount.Text = IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount"))
                                ElseIf miDocumentType = DocumentType.CreditNote Then
                                    txtCashAmount.Text = -1 * CDec(IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount")))
                                ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                    txtCashAmount.Text = Format(IIf(IsDBNull(mdrPayment.Item("Amount")), 0, mdrPayment.Item("Amount")), "#0.00")
                                End If
                            Else
                                currency = rdoCurrecyCustomer.Tag
                                txtCashAmount.Symbol = currency.Symbol

                                If miDocumentType = DocumentType.Invoice Then
                                    txtCashAmount.Amount = IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount"))
                                ElseIf miDocumentType = DocumentType.CreditNote Then
                                    txtCashAmount.Amount = -1 * CDec(IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount")))
                                ElseIf miDocumentType = DocumentType.CustomerPayments Then
                                    txtCashAmount.Amount = Format(IIf(IsDBNull(mdrPayment.Item("ExchangeAmount")), 0, mdrPayment.Item("ExchangeAmount")), "#0.00")
                                End If
                            End If
                            txtComment.Text = IIf(IsDBNull(mdrPayment.Item("Comment")), "", mdrPayment.Item("Comment"))
                            txtReference.Text = IIf(IsDBNull(mdrPayment.Item("Reference")), "", mdrPayment.Item("Reference"))
                            txtBatchRef.Text = IIf(IsDBNull(mdrPayment.Item("BatchReference")), "", mdrPayment.Item("BatchReference"))
                            mstrPaymentReference = txtReference.Text
                            ' The Cash layout is passed here, so this method shares the cash
                            ' controls on screen.
                            Call DisplayControlsForPaymentMethod(PaymentMethods.Cash)
                            dtpPaymentDate.Value = IIf(IsDBNull(mdrPayment.Item("PaymentDate")), "01/01/1800", mdrPayment.Item("PaymentDate"))

                    End Select

            End Select

        Catch ex As Exception
            ' Any error in filling the form is shown in a critical message box and goes no
            ' further, so the form may be left partly filled.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

End Class
