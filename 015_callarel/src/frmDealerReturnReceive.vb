' Holds the form's control fields, its private working state, a constructor and a Dispose
' override. Option Compare Text makes string comparisons with =, <, > and Like in this file ignore
' case. The constructor builds the controls before any other code can touch them, and Dispose
' releases the component container before handing off to frmBase.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDealerReturnReceive
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls' events through Handles clauses, so
    ''' renaming or removing a field breaks any handler that names it.
    ''' </summary>
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents pnlActions As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As Global.Calritro.View.Common.ToolTip
    Friend WithEvents lblSite As System.Windows.Forms.TextBox
    Friend WithEvents lblDealer As System.Windows.Forms.TextBox
    Friend WithEvents lblGRAnumber As System.Windows.Forms.TextBox
    Friend WithEvents lblRONumber As System.Windows.Forms.TextBox
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlBinBulk As System.Windows.Forms.Panel
    Friend WithEvents optBulkArea As System.Windows.Forms.RadioButton
    Friend WithEvents optBinLocation As System.Windows.Forms.RadioButton
    Friend WithEvents cmbBinLocation As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBulkArea As System.Windows.Forms.ComboBox
    Friend WithEvents btnPrintItemList As System.Windows.Forms.Button
    Friend WithEvents grCurrency As GroupBox
    Friend WithEvents rdoCurrecyCustomer As RadioButton
    Friend WithEvents rdoCurrecyBase As RadioButton
    Friend WithEvents lblCurrencyMsg As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents pnlCurrency As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents dgvDealerReturnReceive As System.Windows.Forms.DataGridView
    Friend WithEvents Panel7 As Panel
    Friend WithEvents btnIncreaseQty As Button
    Friend WithEvents btnDecreaseQty As Button
    Friend WithEvents btnProductdelivery As Button
    Friend WithEvents btnReceiveAll As Button
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents btnRejectReturn As Button
    Friend WithEvents btnUndoRejectReturn As Button

#Region "Declarations"
    Private dtInventory, dtInventoryClone, dtInventoryAudit, dtInventoryAuditDetail As DataTable
    Private Const strHeaderMainTitle As String = "Main"
    Private Const strHeaderDetailTitle As String = "Advanced"
    Private DealerReturnID As Integer
    Private strReturnStatusDealerReturn As String

    Private dsLocation As DataSet

    Private dsDealerReturnReceive As DataSet
    Private mdsDealerReturnreceive As DataSet

    Private NewMode As Boolean
    Private DealerReturnReciveID As Integer


    Private dsDealerReturnReceiveHeaderNDetail As DataSet
    Private DealerReturnReceiveFinalized As Boolean
    Private iObjectTypeID As Integer = 6
    Private isComplete As Boolean = False
    Private sTrackableItemList As String = ""
    Private bCompleted As Boolean = False

    Private QtyExpected As Integer = 0
    Private QtyReceived As Integer = 0

    Private dtDeliveryCost As DataTable
    ''' <summary>
    ''' Shared means one array is used by every instance of the form. A second open instance that
    ''' assigns it replaces the rows the first instance sees.
    ''' </summary>
    Public Shared drDeliveryCost As DataRow()

    Private TOTALTAXPERSALEORDER As Decimal
    Private imSaleOrderID As Integer

    Private mdsInvoice As DataSet
    Private bShowBinBulk As Boolean
    Private dsBinBulkLocations As DataSet
    ''' <summary>
    ''' With As New on a comma list, each variable gets its own DataTable instance. Both start empty
    ''' rather than Nothing, so they need no null check before use.
    ''' </summary>
    Private dtBin, dtBulk As New DataTable
    Private iDefaultLocation As Integer

    Private dtInventoryContainer As DataTable

    ''' <summary>
    ''' Plain Boolean fields like this start as False unless assigned, as do the uninitialised
    ''' Boolean, Integer and Decimal fields above.
    ''' </summary>
    Private bIsLoading As Boolean
    Private baseTotal As Decimal
    Private FCbaseTotal As Decimal
    Private baseTax As Decimal
    Private FCbaseTax As Decimal
    Private baseDiliveryCost As Decimal
    Private isChangeCurrrate As Boolean = False

    Private dsPickListData As DataSet

    ''' <summary>
    ''' Public, so code outside the form can set it before the form runs.
    ''' </summary>
    Public bInvoiceAfterDespatch As Boolean = False
    Private bFromManager As Boolean = False
    Private bFromManagerHasIcompleteDealerReturns As Boolean = False
    Private dDealerTaxRate As Decimal
    Private bDealerTaxAvaialble As Boolean
    Private iDealerTaxGroupID As Integer
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, since every WithEvents field above is Nothing until it
    ''' does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso skips the Dispose call when components was never created. The call runs only for
        ' an explicit dispose, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class disposes on every path, so frmBase cleanup still runs when components is
        ' Nothing or disposing is False.
        MyBase.Dispose(disposing)
    End Sub

End Class
