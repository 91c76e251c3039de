Partial Public Class frmCustomerPayment

    ''' <summary>
    ''' The payment methods of tblPayment.PaymentMethodID (1 cash, 2 cheque, 3 debit card, 4 credit
    ''' card, 6 BACS, 7 voucher, as tblShiftDetail and frmPaymentView number them). Load is no
    ''' method: it resets the screen. The credit card taken on the site's terminal is the credit card
    ''' (4) under the name AcceptPaymentWithoutSave gives it.
    ''' </summary>
    Private Enum PaymentMethods
        Load = 0
        Cash = 1
        Cheque = 2
        DebitCard = 3
        CreditCard = 4
        PaymentOnAccount = 5
        BACS = 6
        Voucher = 7
        Vouchers = 7
        BankTransfer = 8
        Contra = 9
        CreditDebitCard = 11
        CreditCardByPaymentOffice = 4
    End Enum

    ''' <summary>
    ''' The currency a payment is taken in: its rate against the base currency from the given
    ''' date, as frmReceivedPaymentBatch and frmDealer hold it.
    ''' </summary>
    Public Structure CurrencyDetails
        Public Symbol As String
        Public Name As String
        Public ExchangeRate As Decimal
        Public ID As Integer
        Public EffectiveDate As Date
        Public IsBaseCurrency As Boolean
    End Structure

    ''' <summary>What SetFormStatus prepares the form for: clearing it, adding a payment, editing one.</summary>
    Private Enum FormMode
        Cancel = 0
        Add = 1
        Edit = 2
    End Enum

    Private Enum FormStatus
        Add = FormMode.Add
    End Enum

    ''' <summary>tblPayment.PaymentTypeID of a card payment taken by collection (INVENTED number).</summary>
    Private Enum PaymentTypes
        Collection = 1
    End Enum

    ''' <summary>External supplier 9, the card payment page the form opens and tests by number.</summary>
    Private Class BarTenderFacade
        Public Const SalesBarTenter As Integer = 9
    End Class

    ''' <summary>The access level of the manual card authentication right (INVENTED number).</summary>
    Private Enum UserAccessLevel
        Admin = 3
    End Enum

    Private mdtPaymentCard As DataTable
    Private mbIsRefund As Boolean
    Private mdSaleOrderDate As Date = Date.Today
    Private mbSettleCreditNoteFromOutStandingCredit As Boolean
    Private mdPartialyVoucherRedeemBalance As Decimal
    Private mbIsPartialyVoucherRedeemed As Boolean

    ''' <summary>The card details of the sale's card payments (tblPaymentCard), as the till hands them in and reads them back.</summary>
    Public Property PaymentCard() As DataTable
        Get
            Return mdtPaymentCard
        End Get
        Set(ByVal value As DataTable)
            mdtPaymentCard = value.Copy()
            If mdspayments Is Nothing Then mdspayments = New DataSet
            mdspayments.Tables.Add(mdtPaymentCard)
        End Set
    End Property

    Public Property CustomerID() As Integer
        Get
            Return miCustomerID
        End Get
        Set(ByVal value As Integer)
            miCustomerID = value
        End Set
    End Property

    ''' <summary>The sale is a refund: the payments are paid out to the customer.</summary>
    Public Property IsRefund() As Boolean
        Get
            Return mbIsRefund
        End Get
        Set(ByVal value As Boolean)
            mbIsRefund = value
        End Set
    End Property

    Public Property SaleOrderDate() As Date
        Get
            Return mdSaleOrderDate
        End Get
        Set(ByVal value As Date)
            mdSaleOrderDate = value
        End Set
    End Property

    ''' <summary>A card was authorised by hand (the Use Manual Authentication box).</summary>
    Public ReadOnly Property UseManualAuthentication() As Boolean
        Get
            Return chkUseManualAuthentication.Checked
        End Get
    End Property

    ''' <summary>The total of the payments taken: the payment rows the form holds now (those handed in and those added).</summary>
    Public ReadOnly Property TotalPaid() As Decimal
        Get
            Dim oSum As Object = If(mdtPayment Is Nothing, Nothing, mdtPayment.Compute("Sum(Amount)", Nothing))
            Return If(oSum Is Nothing OrElse IsDBNull(oSum), 0D, CDec(oSum))
        End Get
    End Property

    ''' <summary>A refund settles the customer's outstanding credit first (the till's setting).</summary>
    Public Property SettleCreditNoteFromOutStandingCredit() As Boolean
        Get
            Return mbSettleCreditNoteFromOutStandingCredit
        End Get
        Set(ByVal value As Boolean)
            mbSettleCreditNoteFromOutStandingCredit = value
        End Set
    End Property

    ''' <summary>What is left on a voucher that paid only part of its value.</summary>
    Public Property PartialyVoucherRedeemBalance() As Decimal
        Get
            Return mdPartialyVoucherRedeemBalance
        End Get
        Set(ByVal value As Decimal)
            mdPartialyVoucherRedeemBalance = value
        End Set
    End Property

    Public Property IsPartialyVoucherRedeemed() As Boolean
        Get
            Return mbIsPartialyVoucherRedeemed
        End Get
        Set(ByVal value As Boolean)
            mbIsPartialyVoucherRedeemed = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the details the payment method takes (the amount for every method; the cheque number;
    ''' the card's type (of the channel's card types), holder, dates, issue number, authorisation and security codes; the account
    ''' codes for BACS; the voucher panel) and hides the others. Load shows none: no method chosen.
    ''' </summary>
    Private Sub DisplayControlsForPaymentMethod(ByVal iMethod As PaymentMethods)
        Dim bCard As Boolean = (iMethod = PaymentMethods.CreditCard OrElse iMethod = PaymentMethods.DebitCard OrElse iMethod = PaymentMethods.CreditDebitCard)
        Dim bCheque As Boolean = (iMethod = PaymentMethods.Cheque)
        Dim bAccount As Boolean = (iMethod = PaymentMethods.BACS OrElse iMethod = PaymentMethods.BankTransfer)
        Dim bVoucher As Boolean = (iMethod = PaymentMethods.Voucher)
        For Each ctl As Control In New Control() {cmbCardType, lblCardType, txtHoldersName, lblName, dtpStartDate, lblIssuedDate, dtpExpiryDate, lblExpiry, lblExpiryDateStar, _
                                                  txtIssueNumber, lblIssueNo, txtAuthCode, lblAuthCode, txtSecurityCode, lblSecurityCode, lblSecurityCodeStar, chkUseManualAuthentication}
            ctl.Visible = bCard
        Next
        For Each ctl As Control In New Control() {txtSagePayKey, lblSagePayKey, txtCalritroUniqueKey, lblCalritroKey, txtSecurityKey, lblSecurityKey}
            ctl.Visible = bCard AndAlso mboolEditpayment
        Next
        For Each ctl As Control In New Control() {lblChequeNo, txtChequeNumber, lblCheque}
            ctl.Visible = bCheque
        Next
        For Each ctl As Control In New Control() {txtAccCode, lblAccountCode, lblAccountStar, txtBBMCode, lblBBMCode, lblBBMStar}
            ctl.Visible = bAccount
        Next
        pnlVoucher.Visible = bVoucher
        pnlVoucher.Enabled = bVoucher
        ' A card's type is picked from the channel's card types, as frmPaymentView loads them.
        If bCard Then LoadCardType(False)
        For Each ctl As Control In New Control() {lblAmount, Label3, txtCashAmount}
            ctl.Visible = (iMethod <> PaymentMethods.Load)
        Next
        GroupBox7.Enabled = (iMethod <> PaymentMethods.Load)
        If iMethod <> PaymentMethods.Load Then miPaymentMethodID = iMethod
    End Sub

    ''' <summary>Shows the payments taken so far (tblPayment of the payments DataSet, else the till's payment table).</summary>
    Private Sub BindPaymentData()
        If mdspayments IsNot Nothing AndAlso mdspayments.Tables.Contains("tblPayment") Then
            dgvPayment.DataSource = mdspayments.Tables("tblPayment").DefaultView
        ElseIf mdvPayment IsNot Nothing Then
            dgvPayment.DataSource = mdvPayment
        End If
    End Sub

    ''' <summary>The payment grid's columns: method, reference, date and amount (read only when bReadOnly).</summary>
    Private Sub CreateGridColumnStyle(ByVal bReadOnly As Boolean)
        dgvPayment.AutoGenerateColumns = False
        dgvPayment.Columns.Clear()
        dgvPayment.Columns.Add(mCommon.AddDataGridViewColumn("Method", "PaymentMethod", 120, [ReadOnly]:=bReadOnly))
        dgvPayment.Columns.Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 140, [ReadOnly]:=bReadOnly))
        dgvPayment.Columns.Add(mCommon.AddDataGridViewColumn("Date", "PaymentDate", 100, [ReadOnly]:=bReadOnly, sFormat:="dd-MMM-yyyy"))
        dgvPayment.Columns.Add(mCommon.AddDataGridViewColumn("Amount", "Amount", 90, DataGridViewContentAlignment.MiddleRight, bReadOnly, sFormat:="#0.00"))
    End Sub

    ''' <summary>
    ''' The invoices with the payments just saved against them, for PaymentAllocation: the saved
    ''' tblPayment (and tblPaymentCard) rows are merged into the invoice DataSet.
    ''' </summary>
    Private Function CreateCustomerInvoiceWithPaymentDataRow(ByVal dsInvoice As DataSet, ByVal dsPayment As DataSet) As DataSet
        If dsInvoice Is Nothing Then dsInvoice = New DataSet()
        For Each sTable As String In New String() {"tblPayment", "tblPaymentCard"}
            If dsPayment IsNot Nothing AndAlso dsPayment.Tables.Contains(sTable) Then
                If dsInvoice.Tables.Contains(sTable) Then dsInvoice.Tables.Remove(sTable)
                dsInvoice.Merge(dsPayment.Tables(sTable))
            End If
        Next
        Return dsInvoice
    End Function

    ''' <summary>The reference the card payment page is given for this payment: the sale (or customer) and the time.</summary>
    Private Function getExtrSupInternalReference() As String
        Dim sKey As String = If(String.IsNullOrEmpty(mSaleOrderIDForUniqueKey), CStr(miCustomerID), mSaleOrderIDForUniqueKey)
        Return sKey & "-" & Date.Now.ToString("yyyyMMddHHmmss")
    End Function

    ''' <summary>Leaving the card payment closes the card payment page and stops watching it.</summary>
    Private Sub btnCreditCard_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnCreditCard.CheckedChanged
        If Not btnCreditCard.Checked Then
            onlinePaymentTimer.Enabled = False
            PaymentCardWebBrowser.Visible = False
            btnSave.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Enter on the voucher reference finds the voucher (wsMain.SearchVoucher, outstanding ones):
    ''' its amount, item and expiry (N/A for 1 Jan 2100) become the voucher payment's.
    ''' </summary>
    Private Sub txtVoucherReference_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtVoucherReference.KeyUp
        If e.KeyCode <> Keys.Enter OrElse txtVoucherReference.Text.Trim = "" Then Exit Sub
        Try
            Dim dsVoucher As DataSet = Common.oWS.SearchVoucher(txtVoucherReference.Text.Trim, True, cSession.DealerCode)
            ' The voucher is the one of the reference typed.
            Dim drVouchers() As DataRow = If(dsVoucher Is Nothing OrElse dsVoucher.Tables.Count = 0, New DataRow() {}, dsVoucher.Tables(0).Select("VoucherReference = '" & txtVoucherReference.Text.Trim.Replace("'", "''") & "'"))
            If drVouchers.Length = 0 Then
                mDecCurrentVoucherAmount = 0
                txtVoucherAmount.Text = "0.00"
                MsgBox("Voucher not found.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            Dim drVoucher As DataRow = drVouchers(0)
            mDecCurrentVoucherAmount = CDec(drVoucher("VoucherAmount"))
            txtVoucherAmount.Text = Format(mDecCurrentVoucherAmount, "#0.00")
            If drVoucher.Table.Columns.Contains("TrackableItemID") AndAlso Not IsDBNull(drVoucher("TrackableItemID")) Then iTrackableItemID = CInt(drVoucher("TrackableItemID"))
            If drVoucher.Table.Columns.Contains("ExpiryDate") AndAlso Not IsDBNull(drVoucher("ExpiryDate")) Then
                dtpVoucherExpiryDate.Value = CDate(drVoucher("ExpiryDate"))
                txtVoucherExpiryDate.Text = If(dtpVoucherExpiryDate.Value = New Date(2100, 1, 1), "N/A", Format(dtpVoucherExpiryDate.Value, "dd/MMM/yyyy"))
            End If
            sVoucherReference = txtVoucherReference.Text.Trim
            txtVoucherCustomer.Text = mStrCustomerName
            chkAutoRefund.Enabled = mDecCurrentVoucherAmount > mdecTotalAmount - mdecTotalPaid
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
