' Shows one stored payment read-only and lets the user view its amounts converted into a customer
' currency. On load, the payment dataset is fetched by miPaymentID, the method and ledger are
' shown, and the entry controls are locked. The chosen customer currency lives in
' rdoCurrecyCustomer.Tag as a CurrencyDetails, filled by setCurrencyDetails or
' SetCurrencyInformation and adjusted by SetExchangeRate. ConvertTOForienCurrency then writes
' ExchangeAmount and ExchangeRate onto every current payment row from that Tag. On closing, the
' rows of mdspayments go back to an owning sale form.
Option Compare Text
Imports Calritro.View.Common
Imports calritro.cardtransaction
Imports System.ComponentModel
Partial Public Class frmPaymentView
    Inherits frmBase

    ''' <summary>
    ''' Replaces only the rate (and optionally the effective date) of the currency already held in
    ''' rdoCurrecyCustomer.Tag, keeping its ID, symbol and name, so SetCurrencyInformation or
    ''' setCurrencyDetails must have filled the Tag first.
    ''' </summary>
    Public WriteOnly Property SetExchangeRate(Optional ByVal EffectiveDate As Date = #1/1/1800#) As Decimal
        Set(ByVal Value As Decimal)
            Dim objCurrencyDetails As CurrencyDetails = New CurrencyDetails() 'Global default object of CurrencyDetails structure
            Dim exRate As Decimal
            Dim Currencysymbol As String

            ' The default #1/1/1800# acts as "no date given": SetExchangeRate(...) = 1.25 keeps
            ' the stored effective date, while passing a date replaces it.
            If EffectiveDate = #1/1/1800# Then

                objCurrencyDetails.ID = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ID
                objCurrencyDetails.ExchangeRate = Value
                objCurrencyDetails.EffectiveDate = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate
                objCurrencyDetails.Symbol = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
                objCurrencyDetails.Name = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Name

            Else

                objCurrencyDetails.ID = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ID
                objCurrencyDetails.ExchangeRate = Value
                objCurrencyDetails.EffectiveDate = EffectiveDate
                objCurrencyDetails.Symbol = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
                objCurrencyDetails.Name = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Name

            End If

            ' The rebuilt details become the Tag; the label, the radio text and the conversion
            ' below all read their values back from this new Tag.
            rdoCurrecyCustomer.Tag = Nothing
            rdoCurrecyCustomer.Tag = objCurrencyDetails
            ' "#.###0" always shows four decimals, so a rate of 1.25 displays as "1.2500"; the
            ' date appears like "05/Mar/2024".
            lblCurrencyMsg.Text = CStr(TranslateText("Exchange rate: 1")) & " " & cSession.CurrencySymbol & " = " & _
                                  Format(DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#.###0") & " " & _
                                  DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " (" & TranslateText("Effective Date:") & " " & _
                                  Format(DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate, "dd/MMM/yyyy") & ")"
            rdoCurrecyBase.Text = "(" & cSession.CurrencySymbol & ") " & cSession.CurrencyName
            rdoCurrecyCustomer.Text = "(" & DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Name

            exRate = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
            Currencysymbol = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
            ' Reapplies the new rate to each payment row so the stored exchange amounts match the
            ' label just shown.
            ConvertTOForienCurrency() 'convert to particular currency NOTE: TotalAmout.Text when reach is currency apply
        End Set

    End Property

#Region " Set Currency details "

    ''' <summary>
    ''' The CV2AVS setters only store the given table, row or ID in form fields; nothing is
    ''' validated here.
    ''' </summary>
    Public WriteOnly Property SaleOrderForCV2AVS() As DataTable
        Set(ByVal value As DataTable)
            Me.dtSaleOrder = value
        End Set
    End Property

    Public WriteOnly Property Cv2AvsResultsForCV2AVS() As DataTable
        Set(ByVal value As DataTable)
            Me.dtCv2AvsCheck = value
        End Set
    End Property

    Public WriteOnly Property CustomerForCV2AVS() As DataRow
        Set(ByVal value As DataRow)
            Me.drSaleCustomer = value
        End Set
    End Property

    Public WriteOnly Property InvoiceAddressIDForCV2AVS() As Integer
        Set(ByVal value As Integer)
            Me.iInvoiceAddressID = value
        End Set
    End Property

    Public WriteOnly Property SaleChannelIDForCV2AVS() As [mCommon].SaleOrderChannel
        Set(ByVal value As [mCommon].SaleOrderChannel)
            Me.miSaleChannelID = value
        End Set
    End Property

    ''' <summary>
    ''' An ID of 0 means no customer currency: the Tag is cleared, which makes
    ''' ConvertTOForienCurrency exit without touching the rows.
    ''' </summary>
    Public WriteOnly Property SetCurrencyInformation() As CurrencyDetails
        Set(ByVal value As CurrencyDetails)
            Dim objCurrencyDetails As CurrencyDetails = New CurrencyDetails()

            If value.ID <> 0 Then
                objCurrencyDetails.ID = value.ID
                objCurrencyDetails.ExchangeRate = value.ExchangeRate
                objCurrencyDetails.EffectiveDate = value.EffectiveDate
                objCurrencyDetails.Symbol = value.Symbol
                objCurrencyDetails.Name = value.Name
                rdoCurrecyCustomer.Tag = objCurrencyDetails
            Else
                rdoCurrecyCustomer.Tag = Nothing
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Wired only to the customer button's CheckedChanged, but it reads rdoCurrecyBase.Checked to
    ''' give the selected button the "over" image and the other the "click" image. Any exception,
    ''' including one from the conversion call, is discarded without a message.
    ''' </summary>
    Private Sub rdoCurrecyBase_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCurrecyCustomer.CheckedChanged

        Try
            If rdoCurrecyBase.Checked = True Then
                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click
            Else
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click
            End If

            ConvertTOForienCurrency() 'convert to particular currency.

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Hands the owner the rows of mdspayments table 0 as an array; Select() with no filter returns
    ''' the table's current rows. Owners of any other type get nothing.
    ''' </summary>
    Private Sub frmCustomerPayment_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If TypeOf (Me.CalritroOwner) Is frmSaleBase Then
            CType(Me.CalritroOwner, frmSaleBase).drPayments = mdspayments.Tables(0).Select()
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the data must be fetched before it is displayed, and locking runs last so
    ''' DisplayPaymentDetails' own control setup is overridden to read-only. Exceptions rethrown by
    ''' the helpers end up in this message box.
    ''' </summary>
    Private Sub frmCustomerPayment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            LoadPaymentDetails()
            DisplayPaymentDetails()
            DisableTextbox(False)

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clearing mdrPayment before switching to Add means the form no longer points at the payment
    ''' being viewed.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        mdrPayment = Nothing
        SetFormStatus([Category].Add)
    End Sub

    ''' <summary>
    ''' Manual entry of the security key, auth code and the two key fields needs user right 1084 at
    ''' level 2 for the logged-in employee.
    ''' </summary>
    Private Sub chkUseManualAuthentication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseManualAuthentication.CheckedChanged

        If chkUseManualAuthentication.Checked = True Then

            Dim bAllowCreate As Boolean = False

            If frmUserRightsValidate.VerifyUserRight(1084, 2, cSession.LogedInEmployeeID, True) = True Then
                bAllowCreate = True
            End If

            If bAllowCreate = True Then

                If chkUseManualAuthentication.Checked = True Then
                    txtSecurityKey.ReadOnly = False
                    txtAuthCode.ReadOnly = False
                    txtSagePayKey.Enabled = True
                    txtCalritroUniqueKey.Enabled = True
                Else
                    txtSecurityKey.ReadOnly = True
                    txtAuthCode.ReadOnly = True
                    txtSagePayKey.Enabled = False
                    txtCalritroUniqueKey.Enabled = False
                End If

            Else
                ' Unchecking here raises this handler again with Checked False, so the outer Else
                ' branch relocks the four fields.
                chkUseManualAuthentication.Checked = False
            End If

        Else

            txtSecurityKey.ReadOnly = True
            txtAuthCode.ReadOnly = True
            txtSagePayKey.Enabled = False
            txtCalritroUniqueKey.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Sets Handled to IsNonNumeric's result, so the keystroke is dropped whenever that returns
    ''' True.
    ''' </summary>
    Private Sub txtStartDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = (IsNonNumeric(sender, e))
    End Sub

    Private Sub txtExpiryDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = (IsNonNumeric(sender, e))
    End Sub

    ''' <summary>
    ''' Fills mdsPayment for miPaymentID and the session dealer code; any error is rethrown so Load
    ''' reports it.
    ''' </summary>
    Private Sub LoadPaymentDetails()
        Try

            mdsPayment = oWS.PaymentList(miPaymentID, cSession.DealerCode)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Only the first row of table 0 is used. With no dataset or no rows it returns quietly,
    ''' leaving the form blank.
    ''' </summary>
    Private Sub DisplayPaymentDetails()
        Dim PayMentMethodID As Integer
        Dim dRow As DataRow
        Dim iPayMentMethodID As Integer
        Dim PayMentLedgerID As Integer
        Try
            If mdsPayment Is Nothing OrElse mdsPayment.Tables(0).Rows.Count <= 0 Then Exit Sub

            dRow = mdsPayment.Tables(0).Rows(0)
            ' These columns are converted with CType, so a DBNull in any of them throws and
            ' reaches Load's message box.
            PayMentMethodID = CType(dRow("PaymentMethodID"), Integer)
            PayMentLedgerID = CType(dRow("PaymentLedgerTypeID"), Integer)
            miCustomerID = CType(dRow("CustomerID"), Integer)

            ' Any ledger type other than 2, such as 1 or 3, is shown as a sales ledger payment.
            If PayMentLedgerID = 2 Then 'PayMentLedgerID = 2 is purchase ledger PayMentLedgerID=1 is sales ledger
                txtLedger.Text = "Purchase Ledger Payment"
            Else : txtLedger.Text = "Sales Ledger Payment"
            End If
            Me.btnViewFullRef.Visible = False
            ' Each known method sets up its controls, switches to Browse and clears bLoading. For
            ' a method ID outside these five cases none of that happens, and the form status and
            ' bLoading keep their previous values.
            Select Case PayMentMethodID

                Case PaymentMethods.Cash
                    DisplayControlsForPaymentMethod(PaymentMethods.Cash)
                    SetFormStatus([Category].Browse)
                    bLoading = False
                    txtPaymentMethod.Text = "Cash"

                Case PaymentMethods.Cheque

                    DisplayControlsForPaymentMethod(PaymentMethods.Cheque)
                    SetFormStatus([Category].Browse)
                    bLoading = False
                    txtPaymentMethod.Text = "Cheque"

                Case PaymentMethods.CreditCard

                    DisplayControlsForPaymentMethod(PaymentMethods.CreditCard)
                    SetFormStatus([Category].Browse)
                    bLoading = False
                    txtPaymentMethod.Text = "Credit Card"


                Case PaymentMethods.DebitCard

                    DisplayControlsForPaymentMethod(PaymentMethods.DebitCard)
                    SetFormStatus([Category].Browse)
                    bLoading = False
                    txtPaymentMethod.Text = "Debit Card"

                Case PaymentMethods.BACS
                    DisplayControlsForPaymentMethod(PaymentMethods.BACS)
                    SetFormStatus([Category].Browse)
                    bLoading = False
                    txtPaymentMethod.Text = "BACS"
            End Select

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Passing False locks the panel: text boxes become ReadOnly, pickers and check boxes are
    ''' disabled. Types are matched exactly, so a control derived from TextBox is handled only if it
    ''' is itself a CurrencyTextBox. Controls inside containers other than GroupBox are never
    ''' reached.
    ''' </summary>
    Private Sub DisableTextbox(ByVal bEnable As Boolean)
        Dim objctrl As Control

        Try
            For Each objctrl In pnlPayment.Controls

                If objctrl.[GetType]() Is GetType(GroupBox) Then

                    DisableContralsInGroupBox(objctrl, bEnable)

                ElseIf objctrl.[GetType]() Is GetType(DateTimePicker) Then

                    DirectCast(objctrl, DateTimePicker).Enabled = bEnable

                ElseIf objctrl.[GetType]() Is GetType(TextBox) Then

                    DirectCast(objctrl, TextBox).ReadOnly = Not (bEnable)

                ElseIf objctrl.[GetType]() Is GetType(CurrencyTextBox) Then

                    DirectCast(objctrl, CurrencyTextBox).ReadOnly = Not (bEnable)

                ElseIf objctrl.[GetType]() Is GetType(CheckBox) Then

                    DirectCast(objctrl, CheckBox).Enabled = bEnable
                End If
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same exact-type rules as DisableTextbox and recurses into nested group boxes to
    ''' any depth.
    ''' </summary>
    Private Sub DisableContralsInGroupBox(ByVal ctrl As Control, ByVal bEnable As Boolean)
        Dim objctrl As Control

        Try
            For Each objctrl In DirectCast(ctrl, GroupBox).Controls

                If objctrl.[GetType]() Is GetType(GroupBox) Then

                    DisableContralsInGroupBox(objctrl, bEnable)

                ElseIf objctrl.[GetType]() Is GetType(DateTimePicker) Then

                    DirectCast(objctrl, DateTimePicker).Enabled = bEnable

                ElseIf objctrl.[GetType]() Is GetType(TextBox) Then

                    DirectCast(objctrl, TextBox).ReadOnly = Not (bEnable)

                ElseIf objctrl.[GetType]() Is GetType(CurrencyTextBox) Then

                    DirectCast(objctrl, CurrencyTextBox).ReadOnly = Not (bEnable)

                ElseIf objctrl.[GetType]() Is GetType(CheckBox) Then

                    DirectCast(objctrl, CheckBox).Enabled = bEnable
                End If

            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Exits without change when there is no dataset, no table, or no customer currency in the Tag.
    ''' </summary>
    Private Sub ConvertTOForienCurrency()
        Try
            If mdsPayment Is Nothing Then Exit Sub
            If mdsPayment.Tables.Count = 0 Then Exit Sub

            Dim objCurrencyDetails As CurrencyDetails = New CurrencyDetails() 'Global default object of CurrencyDetails structure
            Dim drPay() As DataRow
            Dim drPayItem As DataRow
            Dim i As Integer = 0

            If rdoCurrecyCustomer.Tag Is Nothing Then Exit Sub

            ' An empty filter and sort with CurrentRows returns every row except deleted ones.
            drPay = mdsPayment.Tables(0).Select("", "", DataViewRowState.CurrentRows)

            For i = 0 To drPay.Length - 1

                drPayItem = drPay(i)
                ' For example, Amount 100 at rate 1.25 gives ExchangeAmount 125; the fallback rate
                ' 0 from setCurrencyDetails gives 0.
                drPayItem("ExchangeAmount") = drPayItem("Amount") * DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                drPayItem("ExchangeRate") = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
            Next

            ' Rewrites the total from its numeric Amount with two decimals, so 125.5 shows as
            ' "125.50".
            txtTotalAmount.Text = Format(txtTotalAmount.Amount, "#0.00")
            txtCashAmount.Text = txtCashAmount.Amount

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the rate for CurrencyID as of TransactionDate. The base button's Tag always gets the
    ''' session currency at rate 1, and the customer button's Tag gets the first returned rate row
    ''' together with the first tblCurrency row.
    ''' </summary>
    Private Sub setCurrencyDetails(ByVal CurrencyID As Integer, ByVal TransactionDate As Date)
        Try
            Dim objcurrencyrate As CurrencyDetails = New CurrencyDetails()
            Dim objcurrencyratepayments As New CurrencyDetails
            Dim mdsDropDowns As DataSet

            mdsDropDowns = oWS.CurrencyRatelist(CurrencyID, TransactionDate, cSession.DealerCode)
            grCurrency.Visible = True

            Dim objCurrencyDetailsPayment As CurrencyDetails = New CurrencyDetails()

            objCurrencyDetailsPayment.ID = cSession.CurrencyID
            objCurrencyDetailsPayment.ExchangeRate = 1
            objCurrencyDetailsPayment.Symbol = cSession.CurrencySymbol
            objCurrencyDetailsPayment.Name = cSession.CurrencyName

            rdoCurrecyBase.Tag = objCurrencyDetailsPayment
            objcurrencyrate = New CurrencyDetails

            ' When no rate row comes back, the symbol and name are still read from tblCurrency when
            ' that table holds a row.
            If Not mdsDropDowns Is Nothing AndAlso mdsDropDowns.Tables.Count > 0 AndAlso mdsDropDowns.Tables("tblCurrencyExchangeRates").Rows.Count > 0 Then

                objcurrencyrate.ID = CurrencyID
                objcurrencyrate.ExchangeRate = CType(mdsDropDowns.Tables("tblCurrencyExchangeRates").Rows(0)("Rate"), Decimal)
                objcurrencyrate.EffectiveDate = CType(mdsDropDowns.Tables("tblCurrencyExchangeRates").Rows(0)("EffectiveDate"), Date)
                objcurrencyrate.Symbol = CType(mdsDropDowns.Tables("tblCurrency").Rows(0)("Symbol"), String)
                objcurrencyrate.Name = CType(mdsDropDowns.Tables("tblCurrency").Rows(0)("Name"), String)

                rdoCurrecyCustomer.Tag = objcurrencyrate

            Else

                objcurrencyrate.ID = CurrencyID
                objcurrencyrate.ExchangeRate = 0
                ' The day and month are both 1, so the parsed date is 1 January 1800 under either
                ' day/month order. This matches the "no date" default of SetExchangeRate.
                objcurrencyrate.EffectiveDate = CType("1/1/1800", Date)
                ' When no rate row comes back, the symbol and name stay unset unless tblCurrency
                ' is present with at least one row.
                If Not mdsDropDowns Is Nothing AndAlso mdsDropDowns.Tables.Contains("tblCurrency") AndAlso mdsDropDowns.Tables("tblCurrency").Rows.Count > 0 Then
                    objcurrencyrate.Symbol = CType(mdsDropDowns.Tables("tblCurrency").Rows(0)("Symbol"), String)
                    objcurrencyrate.Name = CType(mdsDropDowns.Tables("tblCurrency").Rows(0)("Name"), String)
                End If
                rdoCurrecyCustomer.Tag = objcurrencyrate

                rdoCurrecyBase.Text = "(" & cSession.CurrencySymbol & ") " & cSession.CurrencyName
                rdoCurrecyCustomer.Text = "(" & DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Name

            End If

            ' Built for both branches, so in the fallback case the label shows the zero rate and
            ' the 1800 date.
            lblCurrencyMsg.Text = CStr(TranslateText("Exchange rate: 1")) & " " & cSession.CurrencySymbol & " = " & _
                                          Format(DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#.###0") & " " & _
                                          DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " (" & TranslateText("Effective Date:") & " " & _
                                          Format(DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate, "dd/MMM/yyyy") & ")"

            rdoCurrecyBase.Text = "(" & cSession.CurrencySymbol & ") " & cSession.CurrencyName
            rdoCurrecyCustomer.Text = "(" & DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Name

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' If tblPayment is missing, mdvPayment keeps whatever view it already held and the flags below
    ''' are applied to that view.
    ''' </summary>
    Private Sub BindPaymentDetails()
        If Not mdspayments.Tables("tblPayment") Is Nothing Then
            mdvPayment = mdspayments.Tables("tblPayment").DefaultView
        End If

        With mdvPayment
            .AllowNew = False
            .AllowDelete = False
            .AllowEdit = False
        End With
    End Sub

    'if payamount is 0 then no row will reffer to this method otherwise this metheod call only of due amount not 0
    Private Function CreateCustomerInvoiceWithPaymentDataRow(ByVal dsInvoice As DataSet, ByVal dsPayment As DataSet) As DataSet
        Dim dsApplyPayments As New DataSet
        ' Clone copies only the schema, so the result starts with no rows.
        dsApplyPayments = dsInvoice.Clone()
        Dim drInvoicesPayToMap As DataRow
        Dim drPaymentCorelate As DataRow
        Dim drInssertInvoiceAccount As DataRow
        Dim drSelectedPayToMap As DataRow
        Try
            ' Every account row whose InvoiceID matches an entry in mdrPaymentInfo is copied once
            ' per match, so an InvoiceID listed twice there imports the row twice.
            For Each drInvoicesPayToMap In dsInvoice.Tables("tblCustomerAccountDetail").Rows

                For Each drSelectedPayToMap In mdrPaymentInfo
                    If drSelectedPayToMap("InvoiceID") = drInvoicesPayToMap("InvoiceID") Then
                        drInssertInvoiceAccount = dsApplyPayments.Tables("tblCustomerAccountDetail").NewRow()
                        ' The new row is replaced by the source row; ImportRow then copies its
                        ' values into table 0, which is assumed to be tblCustomerAccountDetail.
                        drInssertInvoiceAccount = drInvoicesPayToMap
                        dsApplyPayments.Tables(0).ImportRow(drInssertInvoiceAccount)

                    End If
                Next

            Next
            ' One extra row, describing the first payment in tblPayment, is appended after the
            ' matched invoice rows.
            drPaymentCorelate = dsPayment.Tables("tblPayment").Rows(0)
            drInssertInvoiceAccount = dsApplyPayments.Tables("tblCustomerAccountDetail").NewRow()

            drInssertInvoiceAccount("PaymentID") = drPaymentCorelate("PaymentID")
            If (miDocumentType = DocumentType.Invoice) Then
                drInssertInvoiceAccount("PaymentTypeID") = [PaymentType].PaymentReceived
            Else
                drInssertInvoiceAccount("PaymentTypeID") = [PaymentType].CashRefundGiven
            End If
            ' Invoices record the payment as positive and other document types as negative, so
            ' Amount 50 becomes 50 or -50.
            If (miDocumentType = DocumentType.Invoice) Then
                drInssertInvoiceAccount("OutstandingAmount") = drPaymentCorelate("Amount")
            Else
                drInssertInvoiceAccount("OutstandingAmount") = CType(CDec(-1) * Convert.ToDecimal(drPaymentCorelate("Amount")), Decimal)
            End If
            drInssertInvoiceAccount("Date") = drPaymentCorelate("PaymentDate")
            dsApplyPayments.Tables("tblCustomerAccountDetail").Rows.Add(drInssertInvoiceAccount)
            Return dsApplyPayments
        Catch ex As Exception
            ' After the message is shown, the function returns Nothing, so callers must handle a
            ' missing DataSet.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

End Class
