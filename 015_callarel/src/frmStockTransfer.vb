' A Windows Forms stock-transfer screen, declared as a partial class over a shared base form,
' holding the controls and working state that the form's other parts fill in and read. Option
' Compare Text makes every string comparison in this file ignore case, so "abc" = "ABC" is True
' here. The two constructors differ only in the StockTransferID they store after the designer
' layout is built. Dispose releases the designer's component container before handing off to the
' base form.
Option Compare Text

Imports System.Net.Mail
Imports System.Data.SqlClient
Imports Calritro.Reports.Utility.PurchaseOrder
Imports Calritro.Reports
Imports Calritro.CardTransaction
Imports System.IO.Path
Imports system.String


Partial Class frmStockTransfer
    Inherits callarel.frmBase

    Private Const SHOW_EXCEPTION As Boolean = True

    ''' <summary>
    ''' Shared, so one list serves every open instance of this form; it is typed Object, so callers
    ''' must cast it back to SortedList to use its members.
    ''' </summary>
    Public Shared StatusTypeList As Object = New SortedList()

    ''' <summary>
    ''' Calling MyBase.New then InitializeComponent builds the base form before this form's controls
    ''' are created and placed on it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' With no ID supplied, the field is set to -1 explicitly rather than left at the Integer
        ' default of 0.
        StockTransferID = -1
    End Sub

    Public Sub New(ByVal _StockTransferID As Integer)
        MyBase.New()
        InitializeComponent()
        ' The caller's value is stored as given, with no range check, so any Integer, including 0
        ' or a negative, is accepted.
        StockTransferID = _StockTransferID
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A False value means the call came from finalization, where other managed objects may
        ' already be gone, so only the base cleanup runs then.
        If disposing Then
            ' The container can be Nothing when the designer created no components needing
            ' disposal, and calling Dispose on it would then throw.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs in both cases and after the container is released, so the base form always finishes
        ' its own cleanup last.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel


    ''' <summary>
    ''' Public and writable, so a caller can change it after construction and override what either
    ''' constructor stored.
    ''' </summary>
    Public StockTransferID As Integer
    Public EmployeeID As Integer

    Public SendingSiteID As Integer
    Public SendingCountryID As Integer
    Public ReceivingSiteID As Integer

    Private fOrderStatusTypeID As Integer
    Private fMode As TMode
    Private fbCanClose As Boolean

    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents tpDetails As System.Windows.Forms.TabPage
    Friend WithEvents tpMaster As System.Windows.Forms.TabPage

    Friend WithEvents dtpExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpOrderDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtTotalValue As callarel.CurrencyTextBox
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents txtTransferStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    Private mCurrentMode As TMode

    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnDespatch As System.Windows.Forms.Button
    Friend WithEvents btnOrderClosed As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    Public dsMain As DataSet

    Private TPointSupplierID As Integer
    Private mUserName As String
    Private mPassWord As String
    Private mURL As String = ""
    Private dtTpointSuppilers As DataTable
    Private mBSupplierRespond As Boolean = False
    Private mIsUpgrade As Boolean = False


    Protected Friend WithEvents cmbDeliveryMethod As System.Windows.Forms.ComboBox
    Protected Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblSupplierRepondStatus As System.Windows.Forms.LinkLabel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dgSTDetail As System.Windows.Forms.DataGridView
    Friend WithEvents pnlSupplierProductCode As System.Windows.Forms.Panel
    Friend WithEvents lblSupProductCodeEditMsg As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts at -1, a value no DataGridView row index can take, so the first row selected always
    ''' differs from it.
    ''' </summary>
    Private PrevRowIndex As Integer = -1
    Private DVstd As DataView
    Private DVea As DataView
    ''' <summary>
    ''' Created with the form, so this DataSet is never Nothing before other code first uses it.
    ''' </summary>
    Private mdsProductSupplierCostUpdate As New DataSet
    Private mChannel As String = ""
    Private mbAuthorised As Boolean = False

    Private drCustomer As DataRow
    Private dtSaleOrder As DataTable
    Private dtSaleOrderDetail As DataTable
    Private dvSOD As DataView
    Private bSendingSite As Boolean = False
    Private bReceivingSite As Boolean = False
    Private bISlodaing As Boolean = False
    Private bInitialLoad As Boolean = False
    Private bFromBind As Boolean = False
    Private mdsDeliverymethod As DataSet
    Private bUseActualCost As Boolean = False


    Friend WithEvents cmbReceingAddress As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSendingAddress As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtReceivingAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtSendingAddress As System.Windows.Forms.TextBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlShowCost As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel

End Class
