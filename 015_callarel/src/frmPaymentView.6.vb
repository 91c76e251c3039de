' Runs the payment form's setup and validation. IniSettings picks the title and visible controls
' from miDocumentType, and fills mdspayments when payment rows are passed in. SetTotalAmount sets
' the total, and CalculateDueAmount compares that total with the rows in mdspayments to show what
' is still owed. ValidPayment applies per-method rules to the entered amount and details. Date and
' currency handlers keep the payment date after the last statement date and refresh exchange
' details. Option Compare Text makes the string tests here, such as Text = "", ignore case.
Option Compare Text
#Region "Imports"

Imports System.Net
Imports callarel.mCommon
Imports Calritro.View.Common

#End Region

Partial Public Class frmPaymentView : Inherits frmBase

        'Get Last Account StatemntPrint Date

#Region "Private Functions"

  Private Sub IniSettings()
    Try
      ' The title depends only on the document type. The Select below uses a different grouping of
      ' types to choose the layout.
      If miDocumentType = DocumentType.Invoice Then
        Me.Text = TranslateText("customer payments", "")
      ElseIf miDocumentType = DocumentType.CreditNote Then
        Me.Text = TranslateText("customer refunds", "")
      Else
        Me.Text = TranslateText("payments", "")
      End If
      LoadPaymentMethods()

      Select Case miDocumentType
        Case DocumentType.CustomerPayments, DocumentType.Refunds
          gbInvoice.Visible = False

          ' With no payment rows, or an empty array, controls are shown for the Load
          ' pseudo-method, which is the blank starting layout.
          If mdrPaymentInfo Is Nothing Then
            Me.DisplayControlsForPaymentMethod(frmPaymentView.PaymentMethods.Load)
          ElseIf mdrPaymentInfo.Length = 0 Then
            Me.DisplayControlsForPaymentMethod(frmPaymentView.PaymentMethods.Load)
          Else
            ' Existing rows are merged into a fresh DataSet so that CalculateDueAmount can read
            ' its tblPayment table. The first row becomes the current payment, and the form opens
            ' in the existing method's layout.
            mdspayments = New DataSet
            mdspayments.Merge(mdrPaymentInfo)
            mdrPayment = mdrPaymentInfo(0)
            SetFormStatus(FormStatus.EDI)
            DisplayControlsForPaymentMethod(miPaymentMethodID)
          End If

          txtCashAmount.Focus()

        ' Invoices, credit notes and other types show the Details box, with the total built from
        ' the outstanding rows passed in.
        Case Else
          If Not mdrPaymentInfo Is Nothing Then
            gbInvoice.Text = "Details"
            gbInvoice.Visible = True
            SetTotalAmount(mdrPaymentInfo)
          End If

          DisplayControlsForPaymentMethod(frmPaymentView.PaymentMethods.Load)

          txtCashAmount.Focus()
      End Select


    Catch ex As Exception
      mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
    End Try
  End Sub

  Private Sub LoadPaymentMethods()
    Try
      ' Payment methods are cached on cSession. The service is called only while that cache is
      ' Nothing, so each session fetches the list once.
      If Not cSession.PaymentMethod Is Nothing Then Exit Sub

      cSession.PaymentMethod = oWS.PaymentMethodList(0, cSession.DealerCode)
    Catch ex As Exception
      mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
    End Try
  End Sub

  Private Sub LoadCardType(ByVal isDebitCard As Boolean)
    Try
    Catch ex As Exception
      mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
    End Try
  End Sub

  ''' <summary>
  ''' Sums OutstandingAmount in document currency, and in base currency by dividing by each row's
  ''' ExchangeRate, which must be non-zero. For example, rows of 100 at rate 2 and 50 at rate 1 give
  ''' a total of 150 and a base of 100. Negative sums from credit rows are flipped to positive.
  ''' </summary>
  Private Sub SetTotalAmount(ByVal drc As DataRow())
    Dim dr As DataRow
    Dim TotalAmount As Decimal = 0
    Dim TotalAmountBase As Decimal = 0

    For Each dr In drc
      TotalAmount += CDec(dr("OutstandingAmount"))
      TotalAmountBase += CDec(dr("OutstandingAmount")) / CDec(dr("ExchangeRate"))
    Next

    If TotalAmount < 0 Then TotalAmount = TotalAmount * -1
    If TotalAmountBase < 0 Then TotalAmountBase = TotalAmountBase * -1
    mdecTotalAmountBase = TotalAmountBase
    mdecTotalAmount = TotalAmount
    txtTotalAmount.Amount = Format(TotalAmount, "#0.00")
    ' The cash amount starts at the full total, so paying in full needs no typing.
    txtCashAmount.Amount = TotalAmount
  End Sub

  Private Sub SetScreenAfterOK()
    txtReference.Text = ""
    ' A credit card amount is kept after OK; other methods clear it for the next entry.
    If miPaymentMethodID <> frmPaymentView.PaymentMethods.CreditCard Then txtCashAmount.Amount = 0
    CalculateDueAmount()
  End Sub

  ''' <summary>
  ''' Pending equals the shown total minus the sum of Amount across tblPayment. For example, a total
  ''' of 150 with rows of 100 leaves 50.
  ''' </summary>
  Private Sub CalculateDueAmount()
    Dim Amount As Decimal
    Dim drPayment As DataRow

    For Each drPayment In mdspayments.Tables("tblPayment").Rows
      Amount += CDec(drPayment("Amount"))
    Next
    txtAmountPending.Amount = (CDec(txtTotalAmount.Text) - Amount)
  End Sub

  Private Function ValidPayment() As Boolean
    ' A blank amount counts as zero. After the warning the field is reset to "0" so later numeric
    ' checks can parse it.
    If IIf(txtCashAmount.Text.Trim = "", 0, txtCashAmount.Text) = 0 Then
      MsgBox("Please enter an amount to continue.", MsgBoxStyle.Information, "salestar connect")
      If txtCashAmount.Text.Trim = "" Then txtCashAmount.Text = 0
      Return False
    ElseIf txtCashAmount.Text < 0 Then
      MsgBox("You cannot pay this amount.", MsgBoxStyle.Information, "salestar connect")
      Return False
    ElseIf miPaymentMethodID = PaymentMethods.Cheque Then
      If txtChequeNumber.Text.Trim = "" Then
        MsgBox("Please enter cheque number to continue.", MsgBoxStyle.Information, "salestar connect")
        Return False
      End If

      If Not IsNumeric(txtChequeNumber.Text.Trim) Then
        MsgBox("Please enter a valid cheque number.", MsgBoxStyle.Information, "salestar connect")
        Return False
      End If
    ElseIf miPaymentMethodID = PaymentMethods.BACS Then
      If txtAccCode.Text.Trim = "" Then
        MsgBox("Please enter account code to continue.", MsgBoxStyle.Information, "salestar connect")
        Return False
      End If
      If txtBBMCode.Text.Trim = "" Then
        MsgBox("Please enter a BBM code to continue.", MsgBoxStyle.Information, "salestar connect")
        Return False
      End If
    ElseIf miPaymentMethodID = PaymentMethods.CreditCard Or miPaymentMethodID = PaymentMethods.DebitCard Then
      ' For cards the number is typed into the cheque-number box. If it is given, it must be
      ' numeric and at least 10 characters long.
      If (txtChequeNumber.Text.Trim.Length > 0) Then
        If Not IsNumeric(txtChequeNumber.Text.Trim) Then
          MsgBox("Please enter a valid card number.", MsgBoxStyle.Information, "salestar connect")
          Return False
        End If
      End If

      If (txtChequeNumber.Text.Trim.Length > 0) Then
        If (txtChequeNumber.Text.Trim.Length < 10) Then
          MsgBox("Please enter a valid card number.", MsgBoxStyle.Information, "salestar connect")
          Return False
        End If
      End If

      ' When the company has payment integration on (DBNull counts as off), a card number becomes
      ' mandatory.
      If CBool(IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("UsePaymentIntegration")) = True, False, cSession.CompanyData.Tables("tblCompany").Rows(0)("UsePaymentIntegration"))) Then
        If (txtChequeNumber.Text.Trim.Length = 0) Then
          MsgBox("Please enter a valid card number.", MsgBoxStyle.Information, "salestar connect")
          Return False
        End If
      End If
      If txtHoldersName.Text.Trim = "" Then
        MsgBox("Please enter account holder's name to continue.", MsgBoxStyle.Information, "salestar connect")
        Return False
      End If
    End If

    ' These credit-card checks run after the method chain. The expiry must not be before today,
    ' and the start date must be strictly earlier. A security code is needed only with integration
    ' on and manual authentication unticked.
    If miPaymentMethodID = PaymentMethods.CreditCard Then
      If dtpExpiryDate.Value < Today Then
        MsgBox("Credit card has expired.", MsgBoxStyle.Information, "salestar connect")
        Return False
      ElseIf dtpStartDate.Value >= dtpExpiryDate.Value Then
        MsgBox("Credit card issue date is invalid for its expiry date", MsgBoxStyle.Information, "salestar connect")
        Return False
      ElseIf (CBool(IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("UsePaymentIntegration")) = True, False, cSession.CompanyData.Tables("tblCompany").Rows(0)("UsePaymentIntegration"))) AndAlso CBool(chkUseManualAuthentication.Checked = False)) Then
        If txtSecurityCode.Text.Trim = "" Then
          MsgBox("Please enter security code.", MsgBoxStyle.Information, "salestar connect")
          Return False
        End If
      End If
    End If

    ' For document types outside these four, something must still be pending. A non-cash amount
    ' may not exceed it, while cash may.
    If miDocumentType <> DocumentType.CustomerPayments And miDocumentType <> DocumentType.Refunds And _
            miDocumentType <> DocumentType.Invoice And miDocumentType <> DocumentType.CreditNote Then


      If txtAmountPending.Text.Trim = "" OrElse CDec(txtAmountPending.Text) = 0 Then
        MsgBox("You cannot pay this amount.", MsgBoxStyle.Information, "salestar connect")
        Return False
      ElseIf CDec(txtAmountPending.Text) < CDec(txtCashAmount.Text) And miPaymentMethodID <> PaymentMethods.Cash Then
        MsgBox("You cannot pay this amount.", MsgBoxStyle.Information, "salestar connect")
        Return False
      End If
    End If
    Return True

  End Function

  Private Function GetIPAddress() As String
    Dim strHostName As String
    Dim strIPAddress As String

    strHostName = Dns.GetHostName()
    ' Returns the first address the DNS lookup lists for the local host name.
    strIPAddress = Dns.GetHostByName(strHostName).AddressList(0).ToString()

    Return strIPAddress

  End Function


#End Region


  Private Function ListCustomerAddress(ByVal iCustomerID) As DataTable
    Dim oTable As DataTable
    Try
      ' On a service error the message is shown and Nothing is returned.
      oTable = oWS.CustomerAddressList(iCustomerID, cSession.DealerCode).Tables(0)
    Catch ex As Exception
      mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
      Exit Try
    End Try
    Return oTable
  End Function

  Public Function IsNonNumeric(ByVal cont As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) As Boolean

    ' A trailing "0" is added so partial input such as "12." or "-" still parses. For example,
    ' text "12" with key "a" gives "12a0", which is non-numeric, so the result is True. Backspace
    ' is exempt, and the function returns False by default.
    If Not IsNumeric(CType(cont, Control).Text + e.KeyChar + "0") Then
      If e.KeyChar <> ChrW(Keys.Back) Then

        IsNonNumeric = True
      End If
    End If

  End Function

  Private Sub Check_LastAccountStatementPrintDate()
    Dim drSetting() As DataRow = cSession.SystemSettings.Tables(0).Select("SystemSettingID = 39")
    If drSetting.Length > 0 Then
      ' A DBNull setting value is read as True, so the check runs only when the value is
      ' explicitly False.
      If IIf(IsDBNull(drSetting(0)("Value")), True, drSetting(0)("Value")) = False Then
        If LastAccountStatementPrintDate <> Nothing Then
          ' If the chosen date is on or before the last statement print date, it moves to the next
          ' day. A statement printed on the 10th turns a pick of the 10th into the 11th.
          If LastAccountStatementPrintDate >= dtpPaymentDate.Value.Date Then
            dtpPaymentDate.Value = LastAccountStatementPrintDate.AddDays(1)
            mCommon.MsgBox("Payment date cannot be earlier than the last statement date ( " & Format(LastAccountStatementPrintDate, "dd - MMM - yyyy") & " ) .", MsgBoxStyle.Information, "salestar connect")
          End If
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' The check runs when focus leaves the picker rather than on each change, so scrolling through
  ''' dates does not raise repeated messages.
  ''' </summary>
  Private Sub dtpPaymentDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPaymentDate.LostFocus
    Check_LastAccountStatementPrintDate()
  End Sub

  Private Sub dtpPaymentDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPaymentDate.ValueChanged
    ' In foreign-currency display the exchange details are reloaded for the new date.
    If mbDisplayInFC = True Then Me.setCurrencyDetails(mCurrencyID, dtpPaymentDate.Value.Date)
  End Sub

  ''' <summary>
  ''' Instances are stored in rdoCurrecyCustomer.Tag and cast back when the exchange-rate dialog
  ''' opens.
  ''' </summary>
  Public Structure CurrencyDetails
    Dim Symbol As String
    Dim Name As String
    Dim ExchangeRate As Decimal
    Dim ID As Integer
    Dim EffectiveDate As Date
  End Structure

#Region "Controls"


  ''' <summary>
  ''' Load (0) drives the initial layout rather than a real method. Cash and Cheque take 1 and 2
  ''' implicitly, and the aliases below share the values of the members they name.
  ''' </summary>
  Private Enum PaymentMethods
    Load
    Cash
    Cheque
    CreditCard = 4
    DebitCard = 3
    BACS = 6
    Contra = 9
    ' The names DisplayControlsForPaymentMethod gives the methods: a cheque card is a debit card,
    ' a gift token a voucher (7), BBM the BACS payment with its account codes; the discount
    ' voucher has no number in the code (INVENTED).
    ChequePayment = Cheque
    Card = CreditCard
    ChequeCardPayment = DebitCard
    GiftToken = 7
    BBM = BACS
    DiscountVoucher = 10
  End Enum

  Private Sub btnCurrencyEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCurrencyEdit.Click
    Try

      ' Without the user right the exchange-rate dialog is not opened at all.
      If Not frmUserRightsValidate.VerifyUserRight(1082, 2, cSession.LogedInEmployeeID, True) Then
        MsgBox("You don't have rights to change exchange rates.", MsgBoxStyle.Information, "salestar connect")
        Exit Sub
      End If
      Dim o As New frmSaleExchangeRate
      o.SalestarOwner = Me
      ' Symbol, rate and ID come from the customer-currency option's Tag. If that Tag holds no
      ' CurrencyDetails, the cast fails and the catch below reports it.
      o.ExchaneCurrecySymbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
      o.ExchangeRate = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
      o.CurrencyID = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ID
      o.EmployeeID = cSession.LogedInEmployeeID
      o.StartPosition = FormStartPosition.CenterScreen
      ' The dialog is modal and is disposed once it closes.
      o.ShowDialog()
      o.Dispose()

    Catch ex As Exception
      mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
    End Try
  End Sub

  Private Sub btnViewFullRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewFullRef.Click
    Try
      txtChequeNumber.Text = strCreditCardNumber
      ' Showing the full card number also records the access, with the number encrypted, against
      ' the customer, the employee and this screen.
      oWS.SaveCardNumberAccessLog(-1, miCustomerID, Encrypt(strCreditCardNumber, "<PASSPHRASE>", "<SALT>", "MD5", 2, "<INIT_VECTOR_16C>", 256), "Payment View", cSession.LogedInEmployeeID, cSession.DealerCode)
    Catch ex As Exception
      mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
    End Try
  End Sub

#End Region

End Class
