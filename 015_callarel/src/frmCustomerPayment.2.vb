' Holds the state and entry points that callers set up before showing the customer payment form.
' The constructors record the sale channel, document type, customer and any payment rows to merge.
' Write-only properties pass in CV2AVS data, the ledger choice, account codes, the sale order and
' the exchange rate. The Payment setter copies the caller's table into the form's own DataSet and
' totals its amounts. On closing, the rows of that DataSet's first table are handed back to an
' owning sale form. The exchange-rate setter rebuilds the customer currency details kept in a
' radio button's Tag, then refreshes the labels and converts the amounts.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Data.Odbc
Imports callarel.connectPayment
Imports Calritro.View.Common

Partial Public Class frmCustomerPayment
    Inherits callarel.frmBase

    Private mboolEditpayment As Boolean = False
    Private mSaleOrderID As Integer = 0
    Private bUsePaymentIntegration As Boolean = False
    Private intIntegrationTypeID As Byte = 1
    Private tempExternalSupplierID As Integer = 0
    Private strPort As String = "25000"
    Private intLoginCount As Integer = 0
    Private bAllowedToRedeemExpiredGiftVouchers As Boolean = False
    Private mintPaymentRowID As Int32 = 0
    Private bLoading As Boolean = False

    Private mdecRateAdjust As Decimal
    Private mdbRateBase As Decimal

    Private mbDisplayInFC As Boolean = False

    Private mCurrencyID As Integer = 1
    Private InvalidTransaction As Boolean = False

    Private bRetryPayment As Boolean = False
    ''' <summary>
    ''' Defaults to 1. Only the nine-argument constructor replaces it, with the PaymentTypeID of the
    ''' first merged payment row.
    ''' </summary>
    Private intTxnType As Integer = 1

    ' CV2AVS Vars
    Public WriteOnly Property SaleOrderForCV2AVS() As DataTable
        Set(ByVal value As DataTable)
            dtSaleOrder = value
        End Set
    End Property
    Public WriteOnly Property Cv2AvsResultsForCV2AVS() As DataTable
        Set(ByVal value As DataTable)
            dtCv2AvsCheck = value
        End Set
    End Property
    Public WriteOnly Property CustomerForCV2AVS() As DataRow
        Set(ByVal value As DataRow)
            drSaleCustomer = value
        End Set
    End Property
    Public WriteOnly Property InvoiceAddressIDForCV2AVS() As Integer
        Set(ByVal value As Integer)
            iInvoiceAddressID = value
        End Set
    End Property
    Public WriteOnly Property SaleChannelIDForCV2AVS() As mCommon.SaleOrderChannel
        Set(ByVal value As mCommon.SaleOrderChannel)
            miSaleChannelID = value
        End Set
    End Property
    ''' <summary>
    ''' Value becomes the new rate. The default date 1/1/1800 acts as a marker meaning "keep the
    ''' effective date already in the Tag", and any other date replaces it. ID, symbol and name are
    ''' always copied from the existing Tag, so the Tag must already hold a CurrencyDetails before
    ''' this is set.
    ''' </summary>
    Public WriteOnly Property SetExchangeRate(Optional ByVal EffectiveDate As Date = #1/1/1800#) As Decimal
        Set(ByVal Value As Decimal)
            Dim CurrencyDet As New CurrencyDetails
            Dim dec As Decimal
            Dim shtValue As Int16
            Dim strSymbol As String
            If EffectiveDate = #1/1/1800# Then
                CurrencyDet.ID = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ID
                CurrencyDet.ExchangeRate = Value
                CurrencyDet.EffectiveDate = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate
                CurrencyDet.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
                CurrencyDet.Name = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
            Else
                CurrencyDet.ID = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ID
                CurrencyDet.ExchangeRate = Value
                CurrencyDet.EffectiveDate = EffectiveDate
                CurrencyDet.Symbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
                CurrencyDet.Name = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
            End If

            ' A new CurrencyDetails object is stored in the Tag, and every read below takes the
            ' rate, symbol and date from it.
            rdoCurrecyCustomer.Tag = Nothing
            rdoCurrecyCustomer.Tag = CurrencyDet


            ' Builds the message "Exchange rate: 1 <base symbol> = <rate> <customer symbol>
            ' (Effective Date: ...)". The rate uses the format #.###0 and the date uses
            ' dd/MMM/yyyy.
            lblCurrencyMsg.Text = Calritro.View.Common.mCommon.TranslateText("Exchange rate") & ": " & "1 " & cSession.CurrencySymbol & " = " &
                                  Format(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#.###0") & " " &
                                  CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " (" & Calritro.View.Common.mCommon.TranslateText("Effective Date") & ": " &
                                  Format(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).EffectiveDate, "dd/MMM/yyyy") & ")"
            rdoCurrecyBase.Text = "(" & cSession.CurrencySymbol & ") " & cSession.CurrencyName
            rdoCurrecyCustomer.Text = "(" & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
            dec = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
            strSymbol = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
            ' Runs last, so the conversion sees the updated Tag.
            ConvertTOForienCurrency()
        End Set
    End Property

    ''' <summary>
    ''' Attached only to the customer button's CheckedChanged. The button that is checked gets the
    ''' "over" image and the other gets the "click" image, then the amounts are converted again. Any
    ''' exception is caught and ignored, so the user sees no message.
    ''' </summary>
    Private Sub rdoCurrecyBase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCurrecyCustomer.CheckedChanged
        Try
            If rdoCurrecyBase.Checked = True Then
                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click
            Else
                rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_over
                rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click
            End If
            ConvertTOForienCurrency()
        Catch ex As Exception

        End Try

    End Sub

    ' CV2AVS Vars

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        miDocumentType = mCommon.DocumentType.CustomerPayments
        mdrPaymentInfo = Nothing
        ' With the parameterless constructor, the channel defaults to Retail and there are no
        ' payment rows.
        miSaleChannelID = mCommon.SaleOrderChannel.Retail
    End Sub
    Public Sub New(ByVal SaleChannelID As Integer, ByVal CustomerID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        miDocumentType = mCommon.DocumentType.CustomerPayments
        mdrPaymentInfo = Nothing
        miSaleChannelID = CType(SaleChannelID, mCommon.SaleOrderChannel)
        miCustomerID = CustomerID
    End Sub

    ''' <summary>
    ''' DueAmount defaults to 0 and the unique key to an empty string when the caller leaves them
    ''' out.
    ''' </summary>
    Public Sub New(ByVal SaleChannelID As mCommon.SaleOrderChannel, ByVal DocumentType As mCommon.DocumentType, ByVal PaymentInfo As DataRow(), ByVal CustomerID As Integer, Optional ByVal DueAmount As Decimal = 0, Optional ByVal SaleOrderIDForUniqueKey As String = "")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        miDocumentType = DocumentType
        mdrPaymentInfo = PaymentInfo
        miSaleChannelID = SaleChannelID
        miCustomerID = CustomerID
        mdDueAmount = DueAmount
        mSaleOrderIDForUniqueKey = SaleOrderIDForUniqueKey
    End Sub
    Public Sub New(ByVal SaleChannelID As Integer, ByVal DocumentType As Integer, ByVal PaymentInfo As DataRow(), ByVal CustomerID As Integer, ByVal FromDate As Date, ByVal ToDate As Date, ByVal boolUnallocated As Boolean, ByVal boolPLedger As Boolean, ByVal boolSLedger As Boolean)
        ' This call is required by the Windows Form Designer.

        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        miDocumentType = CType(DocumentType, mCommon.DocumentType)
        mdrPaymentInfo = PaymentInfo
        miSaleChannelID = CType(SaleChannelID, mCommon.SaleOrderChannel)
        miCustomerID = CustomerID
        mFromDate = FromDate
        mToDate = ToDate
        mboolUnallocated = boolUnallocated
        mboolPLedger = boolPLedger
        mboolSLedger = boolSLedger

        ' Merges the supplied rows into dsInvoice, then reads the transaction type from the
        ' PaymentTypeID of the first row in its first table.
        If Not mdrPaymentInfo Is Nothing Then
            dsInvoice.Merge(mdrPaymentInfo)
            intTxnType = CInt(dsInvoice.Tables(0).Rows(0)("PaymentTypeID"))
        End If
    End Sub

    ''' <summary>
    ''' Same as the nine-argument version, but also fills the account and BBM code boxes. It does
    ''' not read PaymentTypeID, so intTxnType stays 1.
    ''' </summary>
    Public Sub New(ByVal SaleChannelID As Integer, ByVal DocumentType As Integer, ByVal PaymentInfo As DataRow(), ByVal CustomerID As Integer, ByVal FromDate As Date, ByVal ToDate As Date, ByVal boolUnallocated As Boolean, ByVal boolPLedger As Boolean, ByVal boolSLedger As Boolean, ByVal BBMCode As String, ByVal AccountCode As String)
        ' This call is required by the Windows Form Designer.

        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        miDocumentType = DocumentType
        mdrPaymentInfo = PaymentInfo
        miSaleChannelID = SaleChannelID
        miCustomerID = CustomerID
        mFromDate = FromDate
        mToDate = ToDate
        mboolUnallocated = boolUnallocated
        mboolPLedger = boolPLedger
        mboolSLedger = boolSLedger
        txtAccCode.Text = AccountCode
        txtBBMCode.Text = BBMCode

        If Not mdrPaymentInfo Is Nothing Then dsInvoice.Merge(mdrPaymentInfo)
    End Sub
    Public Property PaymentVoucher() As DataTable
        Get
            Return mdtPaymentVoucher
        End Get
        Set(ByVal Value As DataTable)
            mdtPaymentVoucher = Value
        End Set
    End Property

    Public Property CustomerName() As String
        Get
            Return mStrCustomerName
        End Get
        Set(ByVal Value As String)
            mStrCustomerName = Value
        End Set
    End Property

    Public Property TotalAmount() As Decimal
        Get
            Return mdecTotalAmount
        End Get
        Set(ByVal Value As Decimal)
            mdecTotalAmount = Value
        End Set
    End Property
    Public Property Payment() As DataTable
        Get
            Return mdtPayment
        End Get
        Set(ByVal Value As DataTable)

            Dim recordToValidate As DataRow

            ' The form edits a copy of the till's payments in a DataSet of its own (the till merges it back).
            mdtPayment = Value.Copy()
            ' Edits go through this view, which is barred from adding or deleting rows, so only
            ' existing payment lines can change.
            mdvPayment = mdtPayment.DefaultView
            If mdspayments Is Nothing Then mdspayments = New DataSet
            ' The closing handler returns Tables(0) of this DataSet to the owner, so the table
            ' added here is the one handed back.
            mdspayments.Tables.Add(mdtPayment)

            With mdvPayment
                .AllowNew = False
                .AllowDelete = False
            End With

            ' The total is reset and then summed from the copied rows. For example, amounts of
            ' 20.00 and 15.50 give 35.50, and an empty table gives 0.
            mdecTotalPaid = 0

            For Each recordToValidate In mdtPayment.Rows
                mdecTotalPaid += recordToValidate.Item("Amount")
            Next recordToValidate
        End Set
    End Property
    ''' <summary>
    ''' Stores the display flag and the currency together. mCurrencyID keeps its default of 1 until
    ''' this is set.
    ''' </summary>
    Public WriteOnly Property DisplayInFC(ByVal CurrencyID As Integer) As Boolean
        Set(ByVal Value As Boolean)
            mbDisplayInFC = Value
            mCurrencyID = CurrencyID

        End Set
    End Property

    Public WriteOnly Property SelectTranstationRate As Decimal
        Set(ByVal value As Decimal)
            mSelectTranstationRate = value
        End Set
    End Property

    Private Sub frmCustomerPayment_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling the close keeps the form open so the user can retry the save. The owner
        ' handoff below still runs in this case, because nothing exits early.
        If bRetryPayment Then
            mCommon.MsgBox("Please retry saving the payment details.", MsgBoxStyle.Information, "salestar connect")
            e.Cancel = True
        End If

        If TypeOf SalestarOwner Is frmSaleBase Then
            ' Select with no filter returns the rows of the form's payment table as an array, and
            ' these replace the owner's payments.
            CType(SalestarOwner, frmSaleBase).drPayments = mdspayments.Tables(0).Select
        End If
    End Sub

    Public WriteOnly Property SetCustomerAccountsCode As String
        Set(ByVal value As String)
            txtAccCode.Text = value
        End Set
    End Property

    Public WriteOnly Property AllowSelectLedgerType As Boolean
        Set(ByVal value As Boolean)
            ' Turns the whole ledger group box on or off, which decides whether the user may
            ' switch between P and S ledgers.
            GrBoxLedger.Enabled = value
        End Set
    End Property

    Public WriteOnly Property SetSelectLedgerType As Integer
        Set(ByVal value As Integer)
            ' A value of 2 selects the P ledger, and any other value selects the S ledger.
            If value = 2 Then
                optPLedger.Checked = True
                optSLedger.Checked = False
            Else
                optPLedger.Checked = False
                optSLedger.Checked = True
            End If

        End Set
    End Property

    Public WriteOnly Property SetCustomerBBMCode As String
        Set(ByVal value As String)
            txtBBMCode.Text = value
        End Set
    End Property

    Public WriteOnly Property SaleOrderID As Integer
        Set(ByVal value As Integer)
            mSaleOrderID = value
        End Set
    End Property


End Class
