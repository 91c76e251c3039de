' Holds the state of a customer payment form: the constructor builds the controls, points the
' unique-key box and label at the designer's controls, and records the payment ID with the
' customer-payments document type. Callers then use the write-only setters to pass in the rate,
' the foreign-currency display, the account codes and the sale order.
Partial Public Class frmPaymentView
    Inherits callarel.frmBase

    Protected Friend WithEvents btnCurrencyEdit As System.Windows.Forms.Button
    Friend WithEvents txtSalestarUniqueKey As System.Windows.Forms.TextBox
    Friend WithEvents lblSalestarKey As System.Windows.Forms.Label

    Protected mboolEditpayment As Boolean = False
    Protected mdDueAmount As Decimal = 0D
    Protected mTransactionID As String = ""
    Dim mSecurityKey As String = ""
    Dim mSalestarUniqueKey As String = ""
    Dim mAuthNo As String = ""
    Dim mAVSCV2 As String = ""
    Dim vendorCode As String = ""
    Dim mUniqueKeyCount As Integer = 0
    Friend WithEvents wsPay As New callarel.wsPay.wsPayment
    Dim strCreditCardNumber As String = ""
    Dim bLoading As Boolean = False
    Dim dsInvoice As New DataSet
    Protected mSaleOrderID As Integer = 0
    Protected mbDisplayInFC As Boolean = False
    ''' <summary>
    ''' Stays 1 unless DisplayInFC is set, which stores the flag and this currency together.
    ''' </summary>
    Protected mCurrencyID As Integer = 1
    Protected InvalidTransaction As Boolean = False

    ''' <summary>
    ''' InitializeComponent runs before the aliasing so that the designer's controls exist when they
    ''' are assigned.
    ''' </summary>
    Public Sub New(ByVal iPaymentID As Integer)
        InitializeComponent()
        ' The designer makes the unique key's box and label under their Salestar names.
        txtCalritroUniqueKey = txtSalestarUniqueKey
        lblCalritroKey = lblSalestarKey
        miPaymentID = iPaymentID
        miDocumentType = mCommon.DocumentType.CustomerPayments
    End Sub

    Public WriteOnly Property SelectTranstationRate() As Decimal
        Set(ByVal Value As Decimal)
            mSelectTranstationRate = Value
        End Set
    End Property

    ''' <summary>
    ''' Set as, for example, DisplayInFC(3) = True, which stores both values at once.
    ''' </summary>
    Public WriteOnly Property DisplayInFC(ByVal CurrencyID As Integer) As Boolean
        Set(ByVal value As Boolean)
            mbDisplayInFC = value
            mCurrencyID = CurrencyID
        End Set
    End Property

    Public WriteOnly Property SetCustomerAccountsCode() As String
        Set(ByVal value As String)
            ' Writes straight to the text box rather than to a field.
            txtAccCode.Text = value
        End Set
    End Property

    Public WriteOnly Property SetCustomerBBMCode() As String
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
