' Holds the designer-managed part of the form: the disposal override, the control fields and the
' form-level state that the rest of the class shares. Each control is declared WithEvents, so any
' method of the class can attach to its events with a Handles clause. The remaining fields are
' datasets, data tables, totals, mode values and flags. Every method of the form instance reads
' and writes the same copies of these fields. None of them is initialised here, so each starts at
' its type's default until code assigns it.
Imports Calritro.VO
Imports Calritro.BO.CommissionBO
Imports Calritro.BO
Imports Calritro.View.Utility
Imports Calritro.View.Common
Imports Calritro.BO.Condition
Imports System.Windows.Forms
Imports Calritro.BO.VoucherBO
Imports System.io
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConsumerReturn
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True, meaning Dispose was called
        ' explicitly rather than from finalisation. The Nothing check covers a form whose
        ' container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so frmBase always gets to clean up. Because it comes
        ' last, the components are released before the base form tears down its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new control to one of these fields moves any Handles-bound
    ''' handlers from the old instance to the new one. Setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents btnSearch1 As System.Windows.Forms.Button
    Friend WithEvents btnSearch2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSearchInvoiceRef As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchBarcode As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceRef As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblSaleDate As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblSalesPerson As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlActions As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlStatusButtons As System.Windows.Forms.Panel
    Friend WithEvents btnStatusContinueToRO As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnStatusCancel As System.Windows.Forms.Button
    Friend WithEvents lblHeaderCustomer As System.Windows.Forms.Label
    Friend WithEvents lnklblCustomer As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlFooterMain As System.Windows.Forms.Panel
    Friend WithEvents dgvSecondary As System.Windows.Forms.DataGridView
    Friend WithEvents btnDisconnect As System.Windows.Forms.Button
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents btnUndoReturn As System.Windows.Forms.Button
    Friend WithEvents btnExchange As System.Windows.Forms.Button
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents dgvPrimary As System.Windows.Forms.DataGridView
    Friend WithEvents btnExchangeReturned As System.Windows.Forms.Button
    Friend WithEvents lblCompleteStatus As System.Windows.Forms.Label
    Friend WithEvents lblChannel As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkSwap As System.Windows.Forms.CheckBox
    Friend WithEvents btnUndoRejectReturns As System.Windows.Forms.Button
    Friend WithEvents btnRejectReturns As System.Windows.Forms.Button
    Friend WithEvents btnNavigateNext As System.Windows.Forms.Button
    Friend WithEvents btnNavigatePrevious As System.Windows.Forms.Button
    Friend WithEvents lnkSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents chkDisconnectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkReturnAll As System.Windows.Forms.CheckBox

#Region "Properties"
    Private Const iObjectTypeID As Integer = 6

    'Properties for Navigation Button
    ''' <summary>
    ''' Declared without bounds, so these arrays stay Nothing until assigned; check for Nothing
    ''' before reading Length or indexing.
    ''' </summary>
    Private iConnectionIDs() As Integer
    ''' <summary>
    ''' Once sized, a String array holds Nothing in each element, not empty strings, until values
    ''' are stored.
    ''' </summary>
    Private strInvoiceRerenceIDs() As String
    ''' <summary>
    ''' This starts as Nothing, so string calls on it fail until it is assigned.
    ''' </summary>
    Private strSelectedInvoiceReferences As String

    Private dtExchangeTrackableFormatList As DataTable

    Private dtTrackableItemNew As DataTable
    ''' <summary>
    ''' This Integer reads as 0 until code sets it.
    ''' </summary>
    Private iSaleOrderItemID As Integer

    ''Property which holds Initial Original Connection Value
    Private mdsOriginalConnection As DataSet
    ''' <summary>
    ''' These Boolean flags all start False until code sets them.
    ''' </summary>
    Private bAccessoryOnlySale As Boolean

    Private bShowRetailReturn As Boolean
    Private bExcludeVat As Boolean

#End Region

#Region "Public Properties"


    ''' <summary>
    ''' An enum field starts at whichever member has the underlying value 0. If no member has that
    ''' value, it holds a bare 0.
    ''' </summary>
    Private meInitiationType As enumInitiationType

    ''' <summary>
    ''' Public fields have no setter, so any code holding the form can replace these datasets
    ''' without the form running any logic.
    ''' </summary>
    Public dsReturnOrder As DataSet
    Public dsLookups As DataSet


#End Region

#Region "Internal Properties"
    Public dsOriginalInvoice As DataSet
    Public dsOriginalSaleOrder As DataSet

    Private miOrderStatusTypeID As Integer
    Private iReturnOrderID As Integer
    ''' <summary>
    ''' This keeps a reference to a single DataRow and starts as Nothing. A row removed from its
    ''' table becomes Detached, and its fields can then no longer be read.
    ''' </summary>
    Private mdrLastOpenedReturnOrder As DataRow

    Private dtProduct As DataTable
    Private dtProductPrice As DataTable
    Private dtProductBarcode As DataTable
    Private dtProductClassTracking As DataTable
    Private dtSiteLocation As DataTable
    Private dtProductClass As DataTable

    Private dtTrackableItem As DataTable
    Private dtInventory As DataTable
    Private dtInventoryAudit As DataTable
    Private dtInventoryAuditDetail As DataTable

    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtConnectionDefinitionComponentProductClass As DataTable

    Private dtReturnOrder As DataTable
    Private dtReturnOrderDetail As DataTable
    Private dtReturnOrderItem As DataTable
    Private dtReturnOrderItemCopy As DataTable
    Private dtReturnConnection As DataTable
    Private dtReturnConnectionComponent As DataTable

    Private dtOriginalSaleOrder As DataTable
    Private dtOriginalSaleOrderDetail As DataTable
    Private dtOriginalSaleOrderItem As DataTable
    Private dtOriginalSaleOrderVoucherItem As DataTable
    Private dtOriginalConnection As DataTable
    Private dtOriginalConnectionComponent As DataTable
    Private dtOriginalInvoice As DataTable
    Private dtConnectionComponentCommission As DataTable

    Private dtInventoryClone As DataTable
    Private dtInventoryUpdate As DataTable
    Private dtInventoryAuditDetailUpdate As DataTable
    Private dtInventoryAuditUpdate As DataTable


#End Region

#Region "Private Properties"
    ''' <summary>
    ''' This follows the same enum default rule: it starts at the member whose value is 0.
    ''' </summary>
    Private meMode As enumMode
    Private bRequirementComplete As Boolean
    ''Property which tells (System is UnBinding/Viewing First/Last/Prev/Next Record
    Private mblCurrentCompletionStatus As Boolean

    ''' <summary>
    ''' Decimal keeps exact base-10 arithmetic when totals are summed. For example, 0.1D + 0.2D
    ''' gives exactly 0.3, whereas Double gives 0.30000000000000004. All five fields start at 0
    ''' until computed.
    ''' </summary>
    Private dTotal As Decimal
    Private dSubTotal As Decimal
    Private dTotalTax As Decimal
    Private dTotalDiscount As Decimal
    Private dRestockingFee As Decimal
    Private dtInventoryContainer As DataTable
    ''' <summary>
    ''' Despite its region, this field is Public, so code outside the form can read or replace it
    ''' directly.
    ''' </summary>
    Public dsOriginalSaleOrderDetail As DataSet
    Private bTariffAutoExchanged As Boolean
    Private dtSaleOrderLayawayItem As DataTable


#End Region

End Class
