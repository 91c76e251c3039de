' Declares the fields of a payment-viewing form that derives from frmBase: a set of WithEvents
' controls for amounts, dates, references, card, cheque and currency details, plus private state
' such as data rows, datasets, totals, customer and sale identifiers and ledger flags. Dispose
' releases the component container before handing off to the base form. Option Compare Text makes
' every string comparison with =, <>, Like or InStr in this file case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Utility
Imports Calritro.Reports

Imports calritro.cardtransaction



<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPaymentView
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so a container that was never created is skipped. When disposing
        ' is False the call comes from finalization and other managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whichever branch was taken, so the base form always gets to release its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Being WithEvents, these fields can be bound by Handles clauses elsewhere in the partial
    ''' class. Assigning a new control to one of them moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents lblTotalAmount As System.Windows.Forms.Label
    Friend WithEvents gbInvoice As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Uses the CurrencyTextBox type from Calritro.View.Common, not a standard TextBox, for the
    ''' total, pending and paid amounts.
    ''' </summary>
    Friend WithEvents txtTotalAmount As Calritro.View.Common.CurrencyTextBox
    Friend WithEvents txtAmountPending As Calritro.View.Common.CurrencyTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlPayment As System.Windows.Forms.Panel
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAmountPaid As Calritro.View.Common.CurrencyTextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpPaymentDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCashAmount As Calritro.View.Common.CurrencyTextBox
    Friend WithEvents lblExpiry As System.Windows.Forms.Label
    Friend WithEvents txtAuthCode As System.Windows.Forms.TextBox
    Friend WithEvents lblAuthCode As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtHoldersName As System.Windows.Forms.TextBox
    Friend WithEvents lblCardType As System.Windows.Forms.Label
    Friend WithEvents lblIssuedDate As System.Windows.Forms.Label
    Friend WithEvents txtIssueNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblIssueNo As System.Windows.Forms.Label
    Friend WithEvents lblChequeNo As System.Windows.Forms.Label
    Friend WithEvents txtChequeNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblAccountCode As System.Windows.Forms.Label
    Friend WithEvents txtAccCode As System.Windows.Forms.TextBox
    Friend WithEvents lblBBMCode As System.Windows.Forms.Label
    Friend WithEvents txtBBMCode As System.Windows.Forms.TextBox
    Friend WithEvents grCurrency As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCurrecyCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCurrecyBase As System.Windows.Forms.RadioButton
    Friend WithEvents lblCurrencyMsg As System.Windows.Forms.Label
    Friend WithEvents txtSagePayKey As System.Windows.Forms.TextBox
    Friend WithEvents lblSagePayKey As System.Windows.Forms.Label
    Friend WithEvents txtCalritroUniqueKey As System.Windows.Forms.TextBox
    Friend WithEvents lblCalritroKey As System.Windows.Forms.Label
    Friend WithEvents txtSecurityKey As System.Windows.Forms.TextBox
    Friend WithEvents lblSecurityKey As System.Windows.Forms.Label
    Friend WithEvents chkUseManualAuthentication As System.Windows.Forms.CheckBox
    Friend WithEvents txtSecurityCode As System.Windows.Forms.TextBox
    Friend WithEvents lblSecurityCode As System.Windows.Forms.Label
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtLedger As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPaymentMethod As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCardType As System.Windows.Forms.TextBox
    Friend WithEvents btnViewFullRef As System.Windows.Forms.Button
    ''' <summary>
    ''' Typed as Calritro.View.Common.ToolTip, not System.Windows.Forms.ToolTip.
    ''' </summary>
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents txtBatchRef As System.Windows.Forms.TextBox
    Friend WithEvents lblBatchRef As System.Windows.Forms.Label

#Region " Private Variables "

    Private miDocumentType As DocumentType
    ''' <summary>
    ''' An array of rows, unlike mdrPayment below, which holds a single DataRow.
    ''' </summary>
    Private mdrPaymentInfo As DataRow()
    Private mdrPayment As DataRow
    Private mstrPaymentReference As String
    ''' <summary>
    ''' Decimal keeps money amounts exact in base ten, so totals do not pick up binary rounding
    ''' error. Both totals start at 0 until assigned.
    ''' </summary>
    Private mdecTotalAmount As Decimal
    Private mdecTotalPaid As Decimal

    Private mdrInvoiceNumbers As DataRow()
    ''' <summary>
    ''' Until assigned, both dates hold the Date default, midnight on 1 January of year 1.
    ''' </summary>
    Private mFromDate As Date
    Private mToDate As Date

    ''' <summary>
    ''' These flags start as False.
    ''' </summary>
    Private mboolUnallocated As Boolean
    Private mboolPLedger As Boolean
    Private mboolSLedger As Boolean

#End Region

#Region " Common Helper constants "

    ''' <summary>
    ''' Typed with the SaleOrderChannel enum, so until assigned it holds that enum's zero value.
    ''' </summary>
    Private miSaleChannelID As SaleOrderChannel
    Private miCustomerID As Integer
    Private mSelectTranstationRate As Decimal
    Private mdecTotalAmountBase As Decimal

    ''' <summary>
    ''' Held as a String, not an Integer, even though it names a sale order ID.
    ''' </summary>
    Private mSaleOrderIDForUniqueKey As String

#End Region

#Region "Payment Variables"
    Private miPaymentID As Integer
    Private mdsPayment As DataSet
    Private LastAccountStatementPrintDate As Date
    ''' <summary>
    ''' VB identifiers ignore case, but this name differs from mdsPayment by its trailing s, so the
    ''' two are separate DataSet fields.
    ''' </summary>
    Private mdspayments As DataSet
    Private mdvPayment As DataView
    ''' <summary>
    ''' Holds a PaymentMethods enum value, which is zero until assigned.
    ''' </summary>
    Private miPaymentMethodID As PaymentMethods
    Private mCalritroUniqueKey As String
    Private dtSaleOrder As DataTable
    Private dtCv2AvsCheck As DataTable
    Private drSaleCustomer As DataRow
    Private iInvoiceAddressID As Integer
    Private miCv2AvsCheckResultID As Integer
    ''' <summary>
    ''' An array of rows, unlike the single drSaleCustomer row above.
    ''' </summary>
    Private drCustomerAddress As DataRow()
    Private msPostCode As String

#End Region

#Region " Event Declarations "

#End Region

End Class
