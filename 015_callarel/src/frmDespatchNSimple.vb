' Declares the controls and state fields of a despatch form derived from frmBase. The controls are
' a scan box, quantity entry, location and bin combo boxes, location and batch radio buttons, item
' grids, and navigation and action buttons. The state fields are datasets, data tables, integer
' IDs, file path strings and Boolean flags. Dispose frees the designer's component container and
' then always defers to the base class. Option Compare Text makes string comparisons with = or
' Like in this file ignore case.
Option Compare Text

Imports callarel.dsInventoryTableAdapters
Imports calritrotrackable
Imports calritrodespatch

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDespatchNSimple
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so Handles clauses bind to whatever instance the field
    ''' currently holds. Assigning a new control to one of these fields moves the handlers to it.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtScan As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvDespatchedItems As System.Windows.Forms.DataGridView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cmbLocation2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dgvSelectItems As System.Windows.Forms.DataGridView
    Friend WithEvents cmbLocation1 As System.Windows.Forms.ComboBox
    Friend WithEvents pnlDespatchedItems As System.Windows.Forms.Panel
    Friend WithEvents pnlSelectQuantity As System.Windows.Forms.Panel
    Friend WithEvents pnlSelectItems As System.Windows.Forms.Panel
    Friend WithEvents lblPicked As System.Windows.Forms.Label
    Friend WithEvents lblDespatched As System.Windows.Forms.Label
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents lblOutstanding As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnLoadExcel As System.Windows.Forms.Button
    Friend WithEvents lblBinbulk As System.Windows.Forms.Label
    Friend WithEvents cmbbinBulk As System.Windows.Forms.ComboBox
    Friend WithEvents rdolocation As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBatch As System.Windows.Forms.RadioButton
    Friend WithEvents dgvSelectItemsBatch As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbbinbulkNT As System.Windows.Forms.ComboBox
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents txtBatchSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button

#Region "Member Declarations"
    ''' <summary>
    ''' These datasets are Public, so code outside the form can read or replace them directly.
    ''' Changing a reference here replaces the whole dataset the form sees.
    ''' </summary>
    Public mdsDespatch As DataSet
    Public mdsSaleLocal As DataSet
    Public mdsLookups As DataSet
    Public mdsInventory As DataSet
    Public mdsNewInventory As DataSet
    Public mdsTrackableItemDespatch As DataSet
    ''' <summary>
    ''' These integer IDs default to 0 until assigned.
    ''' </summary>
    Private iDespatchID As Integer
    Private iSaleID As Integer
    Private iStockSiteID As Integer
    Private iProductID As Integer
    Private iTrackableOption As Integer
    Private iTrackableItemID As Integer
    Private iDespatchDetailID As Integer
    Private bIsTrackable As Boolean
    Private mBinBulk As DataSet
    Private dtDespatch As DataTable
    Private dtDespatchDetail As DataTable
    Private dtSaleOrder As DataTable
    Private dtSaleOrderItem As DataTable
    Private dtSaleOrderDetail As DataTable
    Private dtConnection As DataTable
    Private dtConnectionComponent As DataTable
    Private dtConnectionComponentCommission As DataTable
    Private dtConnectionComponentCashBack As DataTable
    Private dtInventoryAudit As DataTable
    Private dtInventoryAuditDetail As DataTable
    Private dtProduct As DataTable
    Private dtProductBarcode As DataTable
    Private dtTrackableItem As DataTable
    Private dtProductClassTracking As DataTable
    Private dtInventoryNew As DataTable
    Private dtInventory As DataTable
    Private dtInventoryContainer As DataTable
    Private dtInventoryContainerNew As DataTable
    Private dtTrackableFormat As DataTable
    Private dtProductClass As DataTable
    Private dtTrackableItemDespatch As DataTable
    Private dtLookupProduct As DataTable
    Private dtLookupProductCategory As DataTable
    Private dtRefProduct As DataTable
    Private dtRefProductCategory As DataTable
    ''' <summary>
    ''' Booleans default to False and strings to Nothing until set, so code that reads them must
    ''' handle those starting values.
    ''' </summary>
    Private bCloseForm As Boolean
    Private sXlsFilepath As String
    Private sXlsFileName As String
    Private bVerifiedUserRights As Boolean
    Private mdtSaleOrderItemCopy As DataTable
    Private bCheckForConnectAfterDispatch As Boolean
    ''' <summary>
    ''' This view is Shared, so every open instance of frmDespatchNSimple sees the same DataView.
    ''' Assigning it from one instance changes it for all of them.
    ''' </summary>
    Private Shared dvTrackableItemDespatchSource As DataView
    Private IsBinLoaded As Boolean
    Private sBatchNumber As String
    Private bPopulateNotrequired As Boolean
    ''' <summary>
    ''' iSaleChannelID is Public Shared, so it holds a single value for the whole application rather
    ''' than one per form. Anything can set it without an instance.
    ''' </summary>
    Public Shared iSaleChannelID As Integer

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False on the finalizer path, where other managed objects must not be
        ' touched. The Nothing check covers the case where no component container was ever
        ' created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs whether or not components existed, so frmBase and Form release
        ' their own handles on every path.
        MyBase.Dispose(disposing)
    End Sub

End Class
