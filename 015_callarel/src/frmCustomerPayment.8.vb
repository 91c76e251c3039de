' Validates and takes customer payments and refunds for the payment form. ValidPayment checks the
' form's input for the chosen payment method. CommideaPayment drives a card terminal through
' cCardPayment, copies the returned card details into the form and clicks the save button on
' success. MakePayment and RefundPayment send encrypted fields to the web service whose URL comes
' from the external supplier record. The methods share form fields such as externalSupplierID,
' vendorCode, intLoginCount and the connection strings. Option Compare Text makes every string
' comparison here case-insensitive, so a status of "ok" is treated the same as "OK".
Option Compare Text

Imports callarel.wsStock


Imports callarel.wsPay
Imports callarel.cardtrans
Imports callarel.wsPayment
Imports Salestar.Controller
Imports Salestar.WS.Data
Imports Calritro.View.Common
Imports Calritro.View

Partial Public Class frmCustomerPayment
    Inherits callarel.frmBase

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, showing its message and
    ''' returning False. True means every check that applies to the current payment method and
    ''' document type has passed.
    ''' </summary>
    Private Function ValidPayment() As Boolean

        ' Supplier 9 skips every check, including the amount checks.
        If externalSupplierID = 9 Then
            Return True
        End If

        ' Vouchers are left out because their amount is checked against mDecCurrentVoucherAmount
        ' further down, not against the amount box.
        If miPaymentMethodID <> PaymentMethods.Voucher Then
            ' A blank box counts as zero, so blank and "0" both fail here. A blank box is then
            ' reset to 0 so that the later numeric comparisons on this text don't meet an empty
            ' string.
            If IIf(txtCashAmount.Text.Trim() = "", 0, txtCashAmount.Text) = 0 Then
                MsgBox("Please enter an amount to continue.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                If txtCashAmount.Text.Trim() = "" Then
                    txtCashAmount.Text = 0
                End If
                Return False
            ElseIf txtCashAmount.Text < 0 Then
                MsgBox("You cannot pay this amount.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
        End If

        ' Only one of the cheque, BACS or card branches runs. For cards, txtChequeNumber holds the
        ' card number, which is why the card checks read that box.
        If miPaymentMethodID = PaymentMethods.Cheque Then
            If txtChequeNumber.Text.Trim() = "" Then
                MsgBox("Please enter cheque number to continue.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                Return False
            ElseIf Not IsNumeric(txtChequeNumber.Text.Trim()) Then
                MsgBox("Please enter a valid cheque number.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
        ElseIf miPaymentMethodID = PaymentMethods.BACS Then
            If txtAccCode.Text.Trim() = "" Then
                MsgBox("Please enter account code to continue.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                Return False
            ElseIf txtBBMCode.Text.Trim() = "" Then
                MsgBox("Please enter a BBM code to continue.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
        ElseIf miPaymentMethodID = PaymentMethods.CreditCard Or miPaymentMethodID = PaymentMethods.DebitCard Then
            ' An entered card number must be numeric. A blank one is allowed here unless payment
            ' integration is switched on further down.
            If txtChequeNumber.Text.Trim().Length > 0 Then
                If Not IsNumeric(txtChequeNumber.Text.Trim()) Then
                    MsgBox("Please enter a valid card number.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            End If
            ' "123456789" (9 digits) is rejected, while "1234567890" (10 digits) passes. Only a
            ' lower bound on length is checked.
            If txtChequeNumber.Text.Trim().Length > 0 Then
                If txtChequeNumber.Text.Trim().Length < 10 Then
                    MsgBox("Please enter a valid card number.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            End If

            ' A DBNull value for the site's bIsPaymentIntegration flag counts as False. When the
            ' flag is set, the card number becomes mandatory.
            If IIf(IsDBNull(cSession.LoggedInSite.Tables("tblSite").Rows(0)("bIsPaymentIntegration")), False, cSession.LoggedInSite.Tables("tblSite").Rows(0)("bIsPaymentIntegration")) Then
                If txtChequeNumber.Text.Trim().Length = 0 Then
                    MsgBox("Please enter a valid card number.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            End If

            ' The holder's name is required for both credit and debit cards.
            If txtHoldersName.Text.Trim() = "" Then
                MsgBox("Please enter account holder's name to continue.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                Return False
            End If

            ' The date and security-code checks apply only to credit cards. Debit cards skip them.
            If miPaymentMethodID = PaymentMethods.CreditCard Then
                ' The expiry picker is compared with today's date. An expiry equal to today
                ' passes, and a start date on or after the expiry fails.
                If dtpExpiryDate.Value < Today Then
                    MsgBox("Credit card has expired.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                    Return False
                ElseIf dtpStartDate.Value >= dtpExpiryDate.Value Then
                    MsgBox("Credit card issue date is invalid for its expiry date", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If

                ' The security code is required only when payment integration is on and manual
                ' authentication is not ticked.
                If IIf(IsDBNull(cSession.LoggedInSite.Tables("tblSite").Rows(0)("bIsPaymentIntegration")), False, cSession.LoggedInSite.Tables("tblSite").Rows(0)("bIsPaymentIntegration")) AndAlso Not chkUseManualAuthentication.Checked Then
                    If txtSecurityCode.Text.Trim() = "" Then
                        MsgBox("Please enter security code.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                        Return False
                    End If
                End If
            End If
        End If

        ' A voucher needs a non-empty reference and a positive balance in
        ' mDecCurrentVoucherAmount, which is set elsewhere on the form.
        If miPaymentMethodID = PaymentMethods.Voucher Then
            If txtVoucherReference.Text = "" Then
                MsgBox("Please enter voucher reference.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
            If mDecCurrentVoucherAmount <= 0 Then
                MsgBox("You cannot pay this amount.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
        End If

        ' The pending-amount checks run for every document type except customer payments, refunds,
        ' invoices and credit notes.
        If miDocumentType <> DocumentType.CustomerPayments And miDocumentType <> DocumentType.Refunds And miDocumentType <> DocumentType.Invoice And miDocumentType <> DocumentType.CreditNote Then
            ' A blank or zero pending amount fails. For other methods, an entry above the pending
            ' amount fails: pending 50 with 60 entered by card is rejected. Cash is allowed to
            ' exceed the pending amount.
            If txtAmountPending.Text.Trim() = "" OrElse CDec(txtAmountPending.Text) = 0 Then
                MsgBox("You cannot pay this amount.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                Return False
            ElseIf CDec(txtAmountPending.Text) < CDec(txtCashAmount.Text) And miPaymentMethodID <> PaymentMethods.Cash Then
                MsgBox("You cannot pay this amount.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Resolves this machine's host name and returns the first address in the list the resolver
    ''' gives back. MakePayment sends this address, encrypted, with the card details.
    ''' </summary>
    Private Function GetIPAddress() As String
        Dim strHostName, strIPaddress As String

        strHostName = System.Net.Dns.GetHostName()

        ' Then using host name, get the IP address list..
        strIPaddress = System.Net.Dns.GetHostByName(strHostName).AddressList(0).ToString

        Return strIPaddress

    End Function

    ''' <summary>
    ''' Taking a payment or refund on the terminal goes through cCardPayment. A failed check shows a
    ''' message and exits without touching the form. A successful result fills the form and triggers
    ''' btnSave.
    ''' </summary>
    Private Function CommideaPayment()

        Dim oPayment As calritro.cardtransaction.cCardPayment = New calritro.cardtransaction.cCardPayment()
        Dim tResult As String()
        Dim paymentAmount As String
        Try

            ' Terminal address and port come from the session when it has them. Otherwise they
            ' come from the first supplier detail row with IntegrationTypeID = 1. The account code
            ' is always read from that row.
            If IsDBNull(cSession.PinPadIPAddress) Or cSession.PinPadIPAddress = "" Then
                strIPAddress = IIf(IsDBNull(cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0)("ServiceAddress")), "", cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0)("ServiceAddress"))
                strPort = IIf(IsDBNull(cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0)("PortNo")), "", cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0)("PortNo"))
            Else

                strIPAddress = cSession.PinPadIPAddress
                strPort = cSession.PinPadPort
            End If
            ' Account code, address and port are each checked for an empty value before any call
            ' to the terminal.
            strAccountCode = IIf(IsDBNull(cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0)("AccountCode")), "", cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0)("AccountCode"))

            If strAccountCode = "" Then
                MessageBox.Show("Account Code not specified, unable to make payment.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Function
            End If

            If strIPAddress = "" Then
                MessageBox.Show("IP Address not specified, unable to make payment.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Function
            End If

            If strPort = "" Then
                MessageBox.Show("Connection port not specified, unable to make payment.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Function
            End If

            ' Any minus sign is stripped, so "-25.00" is sent as 25.00. Whether money goes out or
            ' comes in is decided only by intTxnType.
            If InStr(Trim(txtCashAmount.Text), "-") Then
                paymentAmount = txtCashAmount.Text
                paymentAmount = paymentAmount.Replace("-", "")
            Else
                paymentAmount = txtCashAmount.Text
            End If

            ' intTxnType 1 takes a payment and 2 makes a refund. The same amount, account code,
            ' reference and connection details are passed either way.
            If intTxnType.Equals(1) Then
                tResult = oPayment.Payment(1, Convert.ToDouble(paymentAmount), CLng(strAccountCode), txtReference.Text, strIPAddress, strPort)
            ElseIf intTxnType.Equals(2) Then
                tResult = oPayment.Refund(1, Convert.ToDouble(paymentAmount), CLng(strAccountCode), txtReference.Text, strIPAddress, strPort)
            End If

            ' Element 0 of the result is the return code, and element 17 carries the text shown in
            ' the failure messages.
            Dim iReturnValue = CInt(tResult(0))

            ' Return codes -1, -21 and -40 exit straight away with their own messages, before any
            ' result fields are read.
            If iReturnValue = -1 Then
                MessageBox.Show("Unable to make payment. " & tResult(17), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Function
            End If

            If iReturnValue = -21 Then
                MessageBox.Show("Unable to make payment, make sure the PED is connected", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Function
            End If

            If iReturnValue = -40 Then
                MessageBox.Show("Unable to make payment, incorrect transaction amount", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Function
            End If

            ' Element 9 holds a 14-digit timestamp, read as year (4 digits) then month, day, hour,
            ' minute and second (2 digits each). It becomes the payment date.
            Dim dtTime As New DateTime(Convert.ToInt32(tResult(9).Substring(0, 4)), CInt(tResult(9).Substring(4, 2)), CInt(tResult(9).Substring(6, 2)), CInt(tResult(9).Substring(8, 2)), CInt(tResult(9).Substring(10, 2)), CInt(tResult(9).Substring(12, 2)))
            ' The form fields are filled before the return code is judged. A declined result (code
            ' 7, for example) still overwrites the card number, dates, amount and auth code shown
            ' on the form.
            txtChequeNumber.Text = tResult(5)
            Dim ExpireTime As DateTime
            If tResult(6) <> "" Then
                ' Expiry and issue values are read as MMYY. The year is prefixed with "20" and the
                ' day is fixed at 1, so the picker shows the first of the month.
                ExpireTime = New DateTime(Convert.ToInt32("20" & tResult(6).Substring(2, 2)), CInt(tResult(6).Substring(0, 2)), CInt("01"))
                dtpExpiryDate.Value = ExpireTime
            End If

            Dim IssueTime As DateTime
            If tResult(8) <> "" Then
                IssueTime = New DateTime(Convert.ToInt32("20" & tResult(8).Substring(2, 2)), CInt(tResult(8).Substring(0, 2)), CInt("01"))
                dtpStartDate.Value = IssueTime
            End If

            ' The amount box is replaced with the amount the terminal reports, in element 2.
            txtCashAmount.Text = tResult(2)
            txtAuthCode.Text = tResult(15)
            txtIssueNumber.Text = tResult(7)
            dtpPaymentDate.Value = dtTime
            ' The card type in element 12 is matched by prefix against the combo's items. When
            ' nothing matches, the "Other" item is selected.
            If cmbCardType.FindString(tResult(12)) = -1 Then
                cmbCardType.SelectedIndex = cmbCardType.FindString("Other")
            Else
                cmbCardType.SelectedIndex = cmbCardType.FindString(tResult(12))
            End If

            ' Only code 0 counts as success. It then clicks btnSave, so saving continues through
            ' that button's handler.
            If iReturnValue = 0 Then
                MessageBox.Show("Payment successfully taken", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Saving relies on the form fields filled above, so those assignments must stay
                ' before this click.
                btnSave.PerformClick()
            ElseIf iReturnValue = 7 Then
                MessageBox.Show("Unable to make payment, transaction """ & tResult(17) & """", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ElseIf iReturnValue = -85 And intLoginCount < 3 Then
                ' Code -85 gets a login followed by a retry, but only while intLoginCount is below
                ' 3 and a terminal install path is set. Without the path, the terminal's message
                ' is shown instead.
                If cSession.OciusInstallPath = "" Then
                    MessageBox.Show("Unable to make payment, " & tResult(17), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Else
                    ' The counter is shared with the socket-error retry below, so the two paths
                    ' together allow at most three logins before the retries stop.
                    intLoginCount = intLoginCount + 1
                    oPayment.Login(1, cSession.OciusInstallPath, strIPAddress, strPort, cSession.OciusUserName, cSession.OciusPassword)
                    CommideaPayment()
                End If
            Else
                MessageBox.Show("Unable to make payment, " & tResult(17), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Function
            End If

        Catch ex As System.Net.Sockets.SocketException
            ' A refused connection triggers the same login-and-retry as code -85, capped by the
            ' same counter. Other socket errors just show their message.
            If ex.SocketErrorCode = System.Net.Sockets.SocketError.ConnectionRefused Then
                If cSession.OciusInstallPath = "" Then
                    MessageBox.Show("Unable to connect, please make sure you have logged into Ocius Sentinal", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Else
                    If intLoginCount < 3 Then
                        intLoginCount = intLoginCount + 1
                        oPayment.Login(1, cSession.OciusInstallPath, strIPAddress, strPort, cSession.OciusUserName, cSession.OciusPassword)
                        CommideaPayment()
                    End If
                End If
            Else
                MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function


    ''' <summary>
    ''' Gathers the card, customer and supplier details, encrypts each field and sends a PAYMENT
    ''' request to the supplier's web service. For supplier 5, the returned identifiers are kept in
    ''' form fields for later use.
    ''' </summary>
    Private Function MakePayment() As Boolean
        Dim cardHoldersName As String
        Dim responses() As String
        Dim response As String

        Try
            Dim pAmount, pTransactionDescription, address, postCode As String
            pAmount = txtCashAmount.Text.Trim()
            pTransactionDescription = "Salestar payment"
            cardHoldersName = txtHoldersName.Text.Trim()
            Dim chequeNo As String = txtChequeNumber.Text.Trim()
            ' The value named expiryDate is built as MMyy from the start-date picker, and
            ' sValidFrom from the expiry picker. They are passed to the service in those argument
            ' positions.
            Dim sStartMonth As String = (String.Format("{0:00}", dtpStartDate.Value.Month))
            Dim sStartYear As String = dtpStartDate.Value.ToString("yy")
            Dim expiryDate As String = sStartMonth + sStartYear
            Dim sExpiryMonth As String = (String.Format("{0:00}", dtpExpiryDate.Value.Month))
            Dim sExpiryYear As String = dtpExpiryDate.Value.ToString("yy")
            Dim sValidFrom As String = sExpiryMonth + sExpiryYear
            Dim issueNumber As String = txtIssueNumber.Text.Trim()
            Dim securityNumber As String = txtSecurityCode.Text.Trim()
            Dim cardType As String = cmbCardType.SelectedValue
            ' The customer is taken from the last row of tblPayment. The address comes from the
            ' first row of that customer's address list, with DBNull read as an empty string.
            Dim drv As DataRow = mdspayments.Tables("tblPayment").Rows(mdspayments.Tables("tblPayment").Rows.Count - 1)
            Dim CustomerID = drv("CustomerID")
            Dim ds As DataSet = oWS.CustomerAddressList(CustomerID, cSession.DealerCode)
            address = IIf(IsDBNull(ds.Tables(0).Rows(0)("FullAddress")), "", ds.Tables(0).Rows(0)("FullAddress"))
            postCode = IIf(IsDBNull(ds.Tables(0).Rows(0)("PostCode")), "", ds.Tables(0).Rows(0)("PostCode"))
            ' Supplier 9 calls no web service. It keeps the typed auth code and returns True once
            ' the customer address lookup has succeeded.
            If externalSupplierID = 9 Then
                mAuthNo = txtAuthCode.Text
                Return True
            End If
            'remove postcode from address
            address = address.Replace(postCode, "")
            ' The supplier's first row supplies the account code, the system identifier and,
            ' further down, the service URL.
            Dim externalSuppliers As DataSet = oWS.ExternalSupplierList(externalSupplierID, cSession.DealerCode)
            Dim accountCode = externalSuppliers.Tables(0).Rows(0)("AccountCode").ToString.Trim
            Dim systemIdentifier = externalSuppliers.Tables(0).Rows(0)("SystemIdentifier").ToString.Trim

            ' Every field, including vendorCode, the machine address and the currency name, is
            ' encrypted with the same key before sending.
            Dim vendorCode1 = Convertor.Encrypt(vendorCode, "<payment-encryption-key>")
            Dim encryptedAmount = Convertor.Encrypt(pAmount, "<payment-encryption-key>")
            Dim encryptedTransactionDescription = Convertor.Encrypt(pTransactionDescription, "<payment-encryption-key>")
            Dim encryptedCardHoldersName = Convertor.Encrypt(cardHoldersName, "<payment-encryption-key>")
            Dim encryptedChequeNumber = Convertor.Encrypt(chequeNo, "<payment-encryption-key>")
            Dim encryptedExpiryDate = Convertor.Encrypt(expiryDate, "<payment-encryption-key>")
            Dim encryptedValidFrom = Convertor.Encrypt(sValidFrom, "<payment-encryption-key>")
            Dim encryptedIssueNumber = Convertor.Encrypt(issueNumber, "<payment-encryption-key>")
            Dim encryptedSecurityNumber = Convertor.Encrypt(securityNumber, "<payment-encryption-key>")
            Dim encryptedCardType = Convertor.Encrypt(cardType, "<payment-encryption-key>")
            Dim encryptedAddress = Convertor.Encrypt(address, "<payment-encryption-key>")
            Dim encryptedIpAddress = Convertor.Encrypt(GetIPAddress(), "<payment-encryption-key>")
            Dim encryptedPostCode = Convertor.Encrypt(postCode, "<payment-encryption-key>")
            Dim encryptedAccountCode = Convertor.Encrypt(accountCode, "<payment-encryption-key>")
            Dim encryptedSystemIdentfier = Convertor.Encrypt(systemIdentifier, "<payment-encryption-key>")
            Dim eCurrencyName = Convertor.Encrypt(cSession.CurrencyName, "<payment-encryption-key>")

            ' The URL is set just before the call, so the request goes to the address stored for
            ' this supplier.
            wsPay.Url = externalSuppliers.Tables(0).Rows(0)("ServiceAddress").ToString.Trim
            responses = wsPay.MakePayment(externalSupplierID, vendorCode1, encryptedAmount, encryptedTransactionDescription, encryptedCardHoldersName, encryptedChequeNumber, encryptedExpiryDate, encryptedValidFrom, encryptedIssueNumber, encryptedSecurityNumber, encryptedCardType, encryptedAddress, encryptedPostCode, encryptedIpAddress, encryptedAccountCode, cSession.ServerPath, encryptedSystemIdentfier, eCurrencyName, "PAYMENT", cSession.DealerCode)
            ' Responses are interpreted only for supplier 5. Element 0 is the status and element 1
            ' the failure text.
            If externalSupplierID = 5 Then
                response = responses(0)
                ' Any of these three statuses counts as success. Elements 2 to 5 are kept as the
                ' transaction ID, security key, auth number and AVS/CV2 result, and the vendorCode
                ' sent becomes mSalestarUniqueKey.
                If response = "OK" OrElse response = "AUTHENTICATED" OrElse response = "REGISTERED" Then
                    mTransactionID = responses(2)
                    mSecurityKey = responses(3)
                    mAuthNo = responses(4)
                    mAVSCV2 = responses(5)
                    mSalestarUniqueKey = vendorCode
                    Return True
                Else
                    MsgBox("Credit card transaction failed - " & responses(1), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Function

    ''' <summary>
    ''' Sends a refund for a stored payment. The amount comes from the payment row, and the
    ''' transaction ID, unique key, security key and auth code come from its card row. Returns True
    ''' only when the service answers "OK".
    ''' </summary>
    Private Function RefundPayment(ByVal drPayment As DataRow, ByVal drPaymentCard As DataRow) As Boolean
        Dim pAmount, pRefundDescription, pAuthorisationCode, pSalestarUniqueKey, pSecurityKey, pCardAuthorisationCode As String

        ' With at least one supplier detail row, the supplier comes from the first
        ' IntegrationTypeID = 1 row. With none, the existing externalSupplierID is used.
        If cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Rows.Count > 0 Then
            externalSupplierID = Convert.ToInt32(cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0)("ExternalSupplierID"))
        End If
        ' Each refund gets a fresh GUID as vendorCode, which replaces any value held on the form.
        vendorCode = Guid.NewGuid().ToString

        Dim externalSuppliers As DataSet = oWS.ExternalSupplierList(externalSupplierID, cSession.DealerCode)
        Dim accountCode = externalSuppliers.Tables(0).Rows(0)("AccountCode").ToString.Trim

        ' These column values are read straight from the rows without a DBNull check.
        pAmount = drPayment("Amount")
        pRefundDescription = "Salestar refunding"
        pAuthorisationCode = drPaymentCard("PaymentTransactionID")
        pSalestarUniqueKey = drPaymentCard("SalestarUniqueKey")
        pSecurityKey = drPaymentCard("SecurityKey")
        pCardAuthorisationCode = drPaymentCard("AuthCode")
        Dim systemIdentifier = externalSuppliers.Tables(0).Rows(0)("SystemIdentifier").ToString.Trim

        ' The refund fields use the refund key, while the system identifier and currency name
        ' below use the payment key.
        Dim vendorCode1 = Convertor.Encrypt(vendorCode, "<refund-encryption-key>")
        Dim encryptedAmount = Convertor.Encrypt(pAmount, "<refund-encryption-key>")
        Dim encryptedTransactionDescription = Convertor.Encrypt(pRefundDescription, "<refund-encryption-key>")
        Dim encryptedAccountCode = Convertor.Encrypt(accountCode, "<refund-encryption-key>")
        Dim encryptedAuthorisationCode = Convertor.Encrypt(pAuthorisationCode, "<refund-encryption-key>")
        Dim encryptedSalestarUniqueKey = Convertor.Encrypt(pSalestarUniqueKey, "<refund-encryption-key>")
        Dim encryptedSecurityKey = Convertor.Encrypt(pSecurityKey, "<refund-encryption-key>")
        Dim encryptedCardAuthorisationCode = Convertor.Encrypt(pCardAuthorisationCode, "<refund-encryption-key>")
        Dim encryptedSystemIdentfier = Convertor.Encrypt(systemIdentifier, "<payment-encryption-key>")
        Dim encryptedCurrencyName = Convertor.Encrypt(cSession.CurrencyName, "<payment-encryption-key>")
        wsPay.Url = externalSuppliers.Tables(0).Rows(0)("ServiceAddress").ToString.Trim

        Dim responses() As String
        ' The service URL was set from the supplier's record just above. Element 0 of the reply is
        ' the status that decides the result.
        responses = wsPay.RefundPayment(externalSupplierID, vendorCode1, encryptedAmount, encryptedTransactionDescription, encryptedAccountCode, encryptedAuthorisationCode, encryptedSalestarUniqueKey, encryptedSecurityKey, encryptedCardAuthorisationCode, encryptedSystemIdentfier, encryptedCurrencyName)
        Dim response As String = responses(0)

        ' Because of Option Compare Text, "ok" in any letter case counts as success. Any other
        ' status returns False.
        If response = "OK" Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
