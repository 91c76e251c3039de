' Holds the designer-declared controls and form-level state of a Windows Forms form derived from
' frmBase, with panels, a results grid, cut-off and billing date pickers, dealer selection inputs,
' value range boxes, total labels and action buttons. Option Compare Text makes string comparisons
' with =, <, > and Like in this file ignore case according to the system locale. The constructor
' builds the controls, and Dispose releases the component container before handing off to the base
' form.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.ReportSource.ISCDReportClientDocument
Imports System.Web.Mail
Imports System.Web
Imports Calritro.View
Imports Calritro.View.StaffCommission
Imports Calritro.Reports
Imports Calritro.Common.Controls
Imports Calritro.View.Common
Imports Calritro.View.Commission
Imports Calritro.View.Customer
Imports Calritro.View.Presenter
Imports System.Data.SqlClient
Imports Calritro.View.Utility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSelfBill
    Inherits frmBase

    ''' <summary>
    ''' Container for the form's non-visual components; Dispose releases it only when it has been
    ''' assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnPrivireSelfBills As System.Windows.Forms.Button
    Friend WithEvents dtpCutOffDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDisCard As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnAddFreeText As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnFineshSend As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblFreeTextCommission As System.Windows.Forms.Label
    Friend WithEvents lblVat As System.Windows.Forms.Label
    Friend WithEvents lblSelfBillCommission As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents chkSelect As System.Windows.Forms.CheckBox
    Friend WithEvents lblAdjustmentCommission As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnSummary As System.Windows.Forms.Button
    Friend WithEvents chkIgnoreDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkFreetextOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lnkMore As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCommissionDate As System.Windows.Forms.Label
    Friend WithEvents grCommissionStatment As System.Windows.Forms.GroupBox
    Friend WithEvents chkPrintOpitons As System.Windows.Forms.CheckBox
    Friend WithEvents dtpBillingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnDealer As System.Windows.Forms.Button
    Friend WithEvents txtSelectedDealers As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents cmbDealerCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents txtLessThan As System.Windows.Forms.TextBox
    Friend WithEvents lblValLessThan As System.Windows.Forms.Label
    Friend WithEvents txtGreaterThan As System.Windows.Forms.TextBox
    Friend WithEvents lblValGreaterThan As System.Windows.Forms.Label

    ''' <summary>
    ''' Created along with the form instance, so it already exists before any code binds data to it.
    ''' </summary>
    Dim dvSearchData As New DataView

    Dim mdsInvoicePeriod As DataSet
    Dim mdsSelfBills As DataSet
    Dim IsDatabind As Boolean
    Dim VatPer As Decimal
    Dim PriodDate As DateTime
    Dim mSelfBillInvoiceFileName As String = ""
    Dim mSelfBillInvoiceDetailFileName As String = ""

    ' Boolean variable to capture the printer state
    Dim mPrinterNotConnect As Boolean = False
    ''' <summary>
    ''' These public fields let code outside the form supply the lookup data, the self bill type and
    ''' the selected dealer IDs before the form uses them.
    ''' </summary>
    Public mdsLookup As DataSet
    Public miSelfBillTypeID As Integer
    Dim iInvoiceFormat As Integer
    Public mSelectedDearlerIDs As String
    Public iSelectedDearlerIDs As String
    Dim mdsSelfBillsSource As DataSet

    Dim mSiteVATNumber As String

    ' bBinding denots whether the dataview was binded to gridview from code or by user selection
    Dim bBinding As Boolean

    ''' <summary>
    ''' InitializeComponent must run first, because until it does every control field above is
    ''' Nothing and touching one would throw a NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so the Nothing check stops a call on a missing container, and
        ' the disposing flag limits this cleanup to explicit disposal rather than finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Called on every path so the base form still releases its own resources when there is no
        ' container to dispose.
        MyBase.Dispose(disposing)
    End Sub
End Class
