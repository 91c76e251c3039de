' Declares the controls and per-form state of an invoice window derived from frmBase. The
' constructor calls InitializeComponent, which creates and wires the control fields; every
' WithEvents control is Nothing until that call has run. Dispose releases the designer's component
' container before passing control to the base class. The private fields hold the current
' invoice's selected customer or dealer and sale order, running money totals in two sets,
' navigation position and several mode flags. Option Compare Text makes =, <, >, StrComp-free
' comparisons and Like on strings anywhere in this file ignore letter case, so "ABC" = "abc" is
' True here.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Calritro.View
Imports Calritro.View.Common
Imports Calritro.View.Customer
Imports Calritro.View.DynamicReporting
Imports Calritro.View.Invoice
Imports Calritro.View.Delivery
Imports Calritro.View.Lookup
Imports Calritro.View.Product
Imports Calritro.View.Sale
Imports Calritro.View.Utility
Imports Calritro.View.Common.GenericExport
Imports Calritro.View.Presenter

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInvoice
    Inherits frmBase

    ''' <summary>
    ''' Field initializers, including the snapshot of cSession.LogedInEmployeeID, run before this
    ''' body, so they cannot read any control created by InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call; on the finalizer path other managed
        ' objects may already be gone, so the container is left alone. components stays Nothing
        ' when the designer adds no components, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes last so frmBase and Form release their own resources only after this
        ' form's container has been disposed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls; assigning a new control to one of
    ''' these fields moves the handlers to it and detaches them from the old one.
    ''' </summary>
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPrtOrSend As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Price As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Qty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Discount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents lnkLblShowHide As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlHeading As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents pnlMainHeader2 As System.Windows.Forms.Panel
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddFreeTextProduct As System.Windows.Forms.Button
    Friend WithEvents btnShowHide As System.Windows.Forms.Button
    Friend WithEvents lblNetVal As System.Windows.Forms.Label
    Friend WithEvents lblVat As System.Windows.Forms.Label
    Friend WithEvents lblGross As System.Windows.Forms.Label
    Friend WithEvents pnlMainHeader1 As System.Windows.Forms.Panel
    Friend WithEvents btnShowHide2 As System.Windows.Forms.Button
    Friend WithEvents lblDiscount As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents lblCustPurRefTitle As System.Windows.Forms.Label
    Friend WithEvents lnkFullFilmentRef As System.Windows.Forms.TextBox
    Friend WithEvents lblCompleteStatus As System.Windows.Forms.Label
    Friend WithEvents lblFulfilREf As System.Windows.Forms.Label
    Friend WithEvents lblCustPurRef As System.Windows.Forms.TextBox
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkDispatchRef As System.Windows.Forms.TextBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lnkSaleOrderRef As System.Windows.Forms.TextBox
    Friend WithEvents lblCustOrDealer As System.Windows.Forms.Label
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtChannel As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblInvRef As System.Windows.Forms.TextBox
    Friend WithEvents btnCustomerSearch As System.Windows.Forms.Button
    Friend WithEvents txtDealerAccNo As System.Windows.Forms.TextBox
    Friend WithEvents lblInvRef2 As System.Windows.Forms.Label
    Friend WithEvents txtCustOrDealer As System.Windows.Forms.LinkLabel
    Friend WithEvents lblChannel As System.Windows.Forms.Label
    Friend WithEvents btnDealerSearch As System.Windows.Forms.Button
    Friend WithEvents lblSaleOrderRef As System.Windows.Forms.Label
    Friend WithEvents btnSaleOrderSerch As System.Windows.Forms.Button
    Friend WithEvents lblDispatchRef As System.Windows.Forms.Label
    Friend WithEvents cmbInvoiceAddressList As System.Windows.Forms.ComboBox
    Friend WithEvents txtInvoiceAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDeliveryAddress As System.Windows.Forms.TextBox
    Friend WithEvents btnCancelInvoice As System.Windows.Forms.Button
    Friend WithEvents grCurrency As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCurrecyCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCurrecyBase As System.Windows.Forms.RadioButton
    Friend WithEvents lblCurrencyMsg As System.Windows.Forms.Label
    Friend WithEvents lblReversCharge As System.Windows.Forms.Label
    Friend WithEvents btnNavigateNext As System.Windows.Forms.Button
    Friend WithEvents btnNavigatePrevious As System.Windows.Forms.Button
    Friend WithEvents btnEmployeeSearchForFreeText As System.Windows.Forms.Button
    Friend WithEvents btnSaveDate As System.Windows.Forms.Button
    Friend WithEvents btnEditDate As System.Windows.Forms.Button
    Friend WithEvents lblImported As System.Windows.Forms.Label
    Friend WithEvents tsSaleOrder As System.Windows.Forms.ToolStrip
    Friend WithEvents tsSplitbtnExport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiSaveToLocalPC As System.Windows.Forms.ToolStripMenuItem

#Region "Class level Declarations"

    ''' <summary>
    ''' The drSelected represent the selected customer or dealer
    ''' </summary>
    ''' <remarks></remarks>
    Private drSeletedCustOrDealer As DataRow

    ''' <summary>
    ''' The drSeletedSaleOrder repesent the select Sale Order
    ''' </summary>
    ''' <remarks></remarks>
    Private drSeletedSaleOrder As DataRow
    ''' <summary>
    ''' sInvieceType represent the type of the invoice current invoice
    ''' </summary>
    ''' <remarks></remarks>
    Private sInviceType As String

    ''' <summary>
    ''' Integer fields start at 0 when not initialized, so an ID of 0 here means none has been
    ''' assigned yet.
    ''' </summary>
    Private intSelectedinvoiceID As Integer
    ''' <summary>
    ''' DataRow references start as Nothing, so code reading drAddedProduct, drSeletedCustOrDealer
    ''' or drSeletedSaleOrder before assignment must allow for Nothing.
    ''' </summary>
    Private drAddedProduct As DataRow
    Private CustermerSearchMODE As String
    ''' <summary>
    ''' An unassigned DateTime holds DateTime.MinValue, not Nothing, so "never set" can only be
    ''' detected by comparing against that value.
    ''' </summary>
    Private LastAccountStatementPrintDate As DateTime
    ''' <summary>
    ''' Explicit False matches the Boolean default; the flag starts cleared for each new form
    ''' instance.
    ''' </summary>
    Private bCancelInvoice As Boolean = False
    ''' <summary>
    ''' Decimal keeps money amounts in exact base-10 digits, so adding lines such as 0.10 three
    ''' times gives exactly 0.30 rather than a binary approximation.
    ''' </summary>
    Private mInvoiceAmount As Decimal
    Private mInvoiceTax As Decimal
    Private mInvoiceTotal As Decimal
    Private mInvoiceDiscount As Decimal
    Private mbVATRule As Boolean = False
    ''' <summary>
    ''' Starts at 0 alongside mbVATRule False, so both VAT-related settings begin in their cleared
    ''' state for every new form.
    ''' </summary>
    Private miReversVATStatus As Integer = 0

    Private mIsRestckColVisibal As Boolean = False

    ''' <summary>
    ''' The array is Nothing until assigned; reading iSelectedInvoiceIDs(miCurrentElement) before
    ''' then throws, and the index must stay between 0 and the array's upper bound.
    ''' </summary>
    Private iSelectedInvoiceIDs As Integer()
    ''' <summary>
    ''' Starts at 0, the first index of a Visual Basic array.
    ''' </summary>
    Private miCurrentElement As Integer = 0
    Private initialInvoiceStatus As Integer = 1
    ''' <summary>
    ''' The Integer is copied from the session when the form is constructed, so a later change to
    ''' the session value does not update this field.
    ''' </summary>
    Private iEmployeeID As Integer = cSession.LogedInEmployeeID
    Private iInvoiceID As Integer = 0
    ''' <summary>
    ''' A second Decimal set of totals, declared in the same pattern as the four above it, so each
    ''' amount can be held twice without one overwriting the other.
    ''' </summary>
    Private mInvoiceTotalinForiegnCurrency As Decimal
    Private mInvoiceAmountinForiegnCurrency As Decimal
    Private mInvoiceTaxinForiegnCurrency As Decimal
    Private mInvoiceDiscountinForiegnCurrency As Decimal
    Private miPrice As Decimal
    Private TaxRuleID As Integer = 2
    ''' <summary>
    ''' Starting from String.Empty instead of Nothing lets string members such as Length be called
    ''' on it without a Nothing check.
    ''' </summary>
    Private mInvoiceExportURLPath As String = String.Empty

    ''' <summary>
    ''' Short holds at most 32767, so a count above that overflows on assignment.
    ''' </summary>
    Private DisplayRowCount As Short

    ''' <summary>
    ''' dsInvoice is created with the form and is never Nothing at start, while DsSelectedInvoice
    ''' starts as Nothing and, being Friend, can be set by other code in the same assembly.
    ''' </summary>
    Private dsInvoice As New DataSet
    Friend DsSelectedInvoice As DataSet
    ''' <summary>
    ''' Boolean fields without an initializer start False, so the form begins editable and with
    ''' these conditions cleared until code sets them.
    ''' </summary>
    Private blnReadOnly As Boolean
    Private iCustOrDealerID As Integer
    Private iCustTypeID As Integer
    Private blnPrinterNotSet As Boolean
    Private blnIsCancelBtnPress As Boolean
    Private iNonFreeTextItems As Integer
    ''' <summary>
    ''' oReportView starts as Nothing; any use must first assign a frmReportViewer instance.
    ''' </summary>
    Private oReportView As frmReportViewer

    ''' <summary>
    ''' Set explicitly to False so the form starts out not in a closing state.
    ''' </summary>
    Private bClosing As Boolean = False

    Private bEditInvoiceDate As Boolean = False
    ''' <summary>
    ''' Both flags begin False, so date editing and the customer-currency preview state start
    ''' cleared for each instance.
    ''' </summary>
    Private bCustomerCurrenceyUncheckedWhenPreview As Boolean = False
#End Region

End Class
