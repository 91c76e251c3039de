Imports callarel.wsPay
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Printing
Imports callarel.wsEmail.wsEmail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCustomerPayment
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the call comes from the finalizer, and managed objects must not
        ' be touched then, so components is released only on an explicit Dispose. The Nothing
        ' check covers a form whose designer code never created the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs on both paths so that frmBase and Form still release the window
        ' handle and their own resources. It runs after components so those are freed before the
        ' base class tears down the form.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtCalritroUniqueKey As System.Windows.Forms.TextBox
    Friend WithEvents lblCalritroKey As System.Windows.Forms.Label
    Friend WithEvents chkUseManualAuthentication As System.Windows.Forms.CheckBox
    Friend WithEvents txtSecurityCode As System.Windows.Forms.TextBox
    Friend WithEvents lblSecurityCode As System.Windows.Forms.Label
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSecurityCodeStar As System.Windows.Forms.Label
    Friend WithEvents lblExpiryDateStar As System.Windows.Forms.Label
    Friend WithEvents pnlVoucher As System.Windows.Forms.Panel
    Friend WithEvents txtVoucherExpiryDate As System.Windows.Forms.TextBox
    Friend WithEvents txtVoucherCustomer As System.Windows.Forms.TextBox
    Friend WithEvents lblVoucherCustomer As System.Windows.Forms.Label
    Friend WithEvents chkAutoRefund As System.Windows.Forms.CheckBox
    Friend WithEvents lblVoucherExpiryDate As System.Windows.Forms.Label
    Friend WithEvents dtpVoucherExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblVoucherRefMand As System.Windows.Forms.Label
    Friend WithEvents lblAmountMand As System.Windows.Forms.Label
    Friend WithEvents txtVoucherReference As System.Windows.Forms.TextBox
    Friend WithEvents lblVoucherReference As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtVoucherAmount As CurrencyTextBox
    Friend WithEvents lblVoucherAmount As System.Windows.Forms.Label
    Friend WithEvents btnVoucher As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The timer below is a Windows Forms timer, so its Tick runs on the UI thread and can touch
    ''' these controls directly.
    ''' </summary>
    Friend WithEvents PaymentCardWebBrowser As System.Windows.Forms.WebBrowser
    'this timer for online payment Processing purpose
    Friend WithEvents onlinePaymentTimer As System.Windows.Forms.Timer

#Region "Variables"

    ''' <summary>
    ''' Type of document that payment document
    ''' </summary>
    ''' <remarks></remarks>
    Private miDocumentType As DocumentType

    ''' <summary>
    ''' row information about payment
    ''' </summary>
    ''' <remarks></remarks>
    Private mdrPaymentInfo() As DataRow

    ''' <summary>
    ''' Payment channel ID(Store Name)
    ''' </summary>
    ''' <remarks></remarks>
    Private miSaleChannelID As SaleOrderChannel

    ''' <summary>
    ''' Customer ID
    ''' </summary>
    ''' <remarks></remarks>
    Private miCustomerID As Integer

    ''' <summary>
    ''' Invoice Number information for overpayment 
    ''' </summary>
    ''' <remarks></remarks>
    Private mdrInvoiceNumbers() As DataRow

    ''' <summary>
    ''' from date if date filteration applied for customer ledger
    ''' </summary>
    ''' <remarks></remarks>
    Private mFromDate As Date

    ''' <summary>
    ''' to date if date filteration applied for customer ledger
    ''' </summary>
    ''' <remarks></remarks>
    Private mToDate As Date

    ''' <summary>
    ''' Flag to set unallocated payment screen
    ''' </summary>
    ''' <remarks></remarks>
    Private mboolUnallocated As Boolean

    ''' <summary>
    ''' flag to set payment screen from purchase ledger(in case of supplier)
    ''' </summary>
    ''' <remarks></remarks>
    Private mboolPLedger As Boolean

    ''' <summary>
    ''' flag to set payment screen from sale ledger(In case of customer account)
    ''' </summary>
    ''' <remarks></remarks>
    Private mboolSLedger As Boolean

    ''' <summary>
    ''' a due amount of unallocated payment
    ''' </summary>
    ''' <remarks></remarks>
    Private mdDueAmount As Decimal

    Private mTransactionID As String

    Private mSecurityKey As String
    Private mCalritroUniqueKey As String
    Private mAuthNo As String
    'property for the CV2avs, AVS or BOTH fields.
    Private mAVSCV2 As String
    Private vendorCode As String
    'gets the unique key count by bay id and current date
    Private mUniqueKeyCount As Integer

#Region "WebServicePayment"

    ''' <summary>
    ''' Inside this class the name wsPay refers to this field and hides the imported callarel.wsPay
    ''' namespace, so code here has to write callarel.wsPay to reach the namespace. Renaming the
    ''' field changes which one a bare wsPay means.
    ''' </summary>
    Private wsPay As wsPayment
    Private LastAccountStatementPrintDate As Date

    ' Term: External Supplier is to mean the chosen Supplier for third party Authorisation
    Private externalSupplierID As Integer
    Private strIPAddress As String
    Private strAccountCode As String

#End Region
    Private mStrCustomerName As String

#Region "Voucher"

    ''' <summary>
    ''' Decimal keeps voucher and payment amounts exact in base 10. This avoids the rounding drift a
    ''' Double would add when amounts are summed.
    ''' </summary>
    Private mDecCurrentVoucherAmount As Decimal

    ' Used to identify voucher item in tracking table
    Private iTrackableItemID As Integer
    Private sVoucherReference As String
    Private mdtPaymentVoucher As DataTable
#End Region

    ''' <summary>
    ''' Datatable to get added the rows of payment information before Save button press.
    ''' </summary>
    ''' <remarks></remarks>
    Private mdtPayment As DataTable

    ''' <summary>
    ''' it store the external supplier  for  third party authorisation.
    ''' </summary>
    ''' <remarks></remarks>
    Private strExtrSupInternalRef As String

    ''' <summary>
    ''' Dataset for getting a exinsting payment
    ''' </summary>
    ''' <remarks></remarks>
    Private mdspayments As DataSet

    ''' <summary>
    ''' view of dataset getting payment
    ''' </summary>
    ''' <remarks></remarks>
    Private mdvPayment As DataView

    ''' <summary>
    ''' ID of existing payment
    ''' </summary>
    ''' <remarks></remarks>
    Private miPaymentID As Integer

    ''' <summary>
    ''' Selected payment method (Cash,Cheque,BACS,CreditCard)]
    ''' </summary>
    ''' <remarks></remarks>
    Private miPaymentMethodID As PaymentMethods

    ''' <summary>
    ''' row information about payment
    ''' </summary>
    ''' <remarks></remarks>
    Private mdrPayment As DataRow

    ''' <summary>
    ''' Reference information 
    ''' </summary>
    ''' <remarks></remarks>
    Private mstrPaymentReference As String


    ''' <summary>
    ''' amount of payment
    ''' </summary>
    ''' <remarks></remarks>
    Private mdecTotalAmount As Decimal

    ''' <summary>
    ''' total amount paid
    ''' </summary>
    ''' <remarks></remarks>
    Private mdecTotalPaid As Decimal

    ''' <summary>
    ''' dataset for invoice infromation
    ''' </summary>
    ''' <remarks></remarks>
    Private dsInvoice As New DataSet

    ''' <summary>
    ''' selected currency rate
    ''' </summary>
    ''' <remarks></remarks>
    Private mSelectTranstationRate As Decimal

    ''' <summary>
    ''' total amount in base currency
    ''' </summary>
    ''' <remarks></remarks>
    Private mdecTotalAmountBase As Decimal

    ''' <summary>
    ''' unique sale order ID for sagepay confirmation
    ''' </summary>
    ''' <remarks></remarks>
    Private mSaleOrderIDForUniqueKey As String

    ''' <summary>
    ''' datatable for checking security code.
    ''' </summary>
    ''' <remarks></remarks>
    Private dtSaleOrder As DataTable
    ''' <summary>
    ''' Reference-type fields in this region start as Nothing. Code that reads a field before it is
    ''' filled must check for Nothing first.
    ''' </summary>
    Private dtCv2AvsCheck As DataTable
    Private drSaleCustomer As DataRow
    Private iInvoiceAddressID As Integer
    Private miCv2AvsCheckResultID As Integer

    ''' <summary>
    ''' customer address for validation purpose
    ''' </summary>
    ''' <remarks></remarks>
    Dim drCustomerAddress() As DataRow
    ''' <summary>
    ''' At class level Dim declares a Private field, the same as the Private declarations around it.
    ''' These three and drCustomerAddress above are shared by every method of the form.
    ''' </summary>
    Dim msPostCode As String

    Private Cv2AvsResultTypeID As Integer

#End Region

End Class
