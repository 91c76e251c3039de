' Declares a Windows Forms screen, derived from frmBase, for commission payments: designer-style
' control fields marked WithEvents, private state covering connections, a commission statement,
' payment elements, running totals and the DataSets that hold loaded data, a constructor that
' builds the controls, and a Dispose override. The constructor must run InitializeComponent before
' the control fields hold anything, and Dispose releases the designer component container before
' passing on to the base class.
Imports Calritro.View
Imports Calritro.CustomView
Imports Calritro.CustomView.TextBoxes
Imports Calritro.CustomView.Sizing
Imports callarel.Workflow.Application


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCommissionPayment
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses attach to these controls; assigning a new
    ''' control to a field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents btnConnectionHistory As System.Windows.Forms.Button
    Friend WithEvents txtReconciliationStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblPayDealer As System.Windows.Forms.Label
    Friend WithEvents chkbPayDealer As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Declared as a ComboBox, not a TextBox, whatever its prefix suggests.
    ''' </summary>
    Friend WithEvents txtPaymentRef As System.Windows.Forms.ComboBox
    Friend WithEvents lblDCDueDate As System.Windows.Forms.Label
    Friend WithEvents gbUnrecPayments As System.Windows.Forms.GroupBox
    Friend WithEvents lblUnrecDetails As System.Windows.Forms.Label
    Friend WithEvents lblUnrecAmount As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents lblUnrecDate As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtTotDealerCommission As callarel.CurrencyTextBox
    Friend WithEvents txtTotDealerOutstanding As callarel.CurrencyTextBox
    Friend WithEvents txtTotPayment As callarel.CurrencyTextBox
    Friend WithEvents txtTotDue As callarel.CurrencyTextBox
    Friend WithEvents lblElementPaymentExpectedDate As System.Windows.Forms.Label
    Friend WithEvents ttCommissionPayment As Calritro.View.Common.ToolTip
    Friend WithEvents txtLastReconciled As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents lblPayregardlessofcomm As System.Windows.Forms.Label
    Friend WithEvents lblTotalUnrecAmount As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnEnquireWithNetwok As System.Windows.Forms.Button
    Friend WithEvents btnAwaitingPayment As System.Windows.Forms.Button
    Friend WithEvents btnPhoneNo As Button
    Friend WithEvents lblUnrecPhoneNo As Label
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents btnSave As Button

#Region " Member Variables "

    'Members from Connection Detail Screen
    Private iConnectionIDs() As Integer

    'Related to Commission Statement 
    Private iCommissionStatementID As Integer
    Private sStatementRef As String
    Private sStatementNote As String
    ''' <summary>
    ''' Array field with no initializer, so it is Nothing until an array is assigned; reading its
    ''' length before then throws.
    ''' </summary>
    Private iCommissioPaymentID() As Integer
    ''' <summary>
    ''' This and the other DataSet fields start as Nothing; code that reads them must run after they
    ''' are loaded or check for Nothing first.
    ''' </summary>
    Private dsUnrecognisedPayment As DataSet
    Private miCurrentCommissionPaymentID As Integer
    ''' <summary>
    ''' The explicit 0 matches the Integer default and only makes the starting element visible.
    ''' </summary>
    Private miCurrentCommissionPaymentElement As Integer = 0
    Private bMatchedWithConnection As Boolean
    Private bChangedPhoneNo As Boolean
    Private iCurrentConnectionID As Integer
    Private iCueerntElement As Integer = 0
    Private iServiceProviderID As Integer
    Private bFromResolveDisputes As Boolean
    Private bIsClawback As Boolean
    Private iCommissionPaymentID As Integer
    Private iFromFormID As Integer
    Private bPaymentAdded As Boolean
    ''' <summary>
    ''' Money values use Decimal so sums of currency amounts keep exact cents, where Double could
    ''' drift in binary rounding.
    ''' </summary>
    Private dAdjustment As Decimal
    Private bChanged As Boolean
    Private bResolved As Boolean = False
    Private dTotDue As Decimal
    Private dTotPaid As Decimal
    Private dTotDealerCommission As Decimal
    Private dTotDealerOutstanding As Decimal

    'Dispute Resolve Members
    Private mdsResolveReason As DataSet
    Private mdsConnectionDetail As DataSet
    Private mdsConnectionElementPaymentDetail As DataSet
    Private mdsConnectionCommissionPayment As DataSet

    'Reconciliation
    Private mdsReconciliation As DataSet


    Private mdsCommissionStatment As DataSet
    Private mdsLookUp As DataSet

    Private ipnlHeight As Integer
    Private bElementPayment As Boolean


#End Region

    ''' <summary>
    ''' InitializeComponent has to come first; every control field above stays Nothing until it
    ''' runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when no designer component needs disposal, and disposing is False
        ' on the finalizer path, where managed objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Called on both paths so frmBase and Form release their own resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
