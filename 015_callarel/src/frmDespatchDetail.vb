' Holds the state and controls for one part of a despatch-detail form that inherits frmBase, with
' string comparisons in this file ignoring case because of Option Compare Text. The fields hold
' datasets and views for the despatch, despatchable products, lookups, inventory and trackable
' items, along with ID fields and flags that later code reads and changes. The constructor builds
' the designer controls, and Dispose frees the component container before handing disposal to the
' base form.
Option Compare Text
Imports callarel.Calritro.Repair
Imports calritro.cardtransaction
Imports callarel.Calritro.Utility
Imports callarel.Calritro.Globals
Imports callarel.Calritro.BusinessObjects
Imports callarel.Calritro.Database
Imports callarel.Calritro.Communications
Partial Public Class frmDespatchDetail
    Inherits frmBase

#Region "Declarations"

#Region "Constant"
    Private Const SIMPLE_FILTER_HEIGHT As Integer = 60
    Private Const ADVANCE_FILTER_HEIGHT As Integer = 110
#End Region

#Region "Dataset"

    ''' <summary>
    ''' Public, so code outside the form can read or replace this dataset, unlike the private
    ''' datasets that follow.
    ''' </summary>
    Public mdsDespatch As DataSet ' Stores all data pertaining to the despatch being viewed
    Private mdsDespathcableProducts As DataSet ' Stores Despatchable download products
    Private mdsLookUp As DataSet ' Product Category, Site Location
    Private mdsInventory As DataSet ' To store inventory
    Private mdsNewInventory As DataSet 'for temporary storing new inventory
    Private mdsTrackableItems As DataSet ' For storing the tarackable items either selected or scanned


#End Region

#Region "DataView"
    Private mdsSiteLocation As DataSet

    Private mdvDespathebaleProducts As DataView
    Private mdvUndoDespatchableProdutcs As DataView

    Private mdvAvailableTrackableItems As DataView
    Private mdvScannedItems As DataView

#End Region

    Private mbisCollection As Boolean

    Private mIsViewOnlyDespatch As Boolean

    ''' <summary>
    ''' Only this ID and mintDestinationSite are public. The ID starts at -1, while
    ''' mintDestinationSite has no initializer and so starts at 0.
    ''' </summary>
    Public mintDespatchID As Int32 = -1
    Public mintDestinationSite As Int32

    ''' <summary>
    ''' These ID fields all start at -1, except mintLocationID, which starts at 0.
    ''' </summary>
    Private mintStockTransferID As Int32 = -1
    Private mintSaleOrderID As Int32 = -1

    Private mintStockTransferDetailID As Int32 = -1
    Private mintSaleOrderDetailID As Int32 = -1

    Private mintProductID As Int32 = -1
    Private mintProductClassID As Int32 = -1
    Private mintLocationID As Int32 = 0

    ''' <summary>
    ''' Starts at 1, not at the -1 or 0 used by the ID fields above.
    ''' </summary>
    Private mintDespatchType As Int32 = 1
    ''' <summary>
    ''' Has no initializer, so it is Nothing until assigned, unlike sSupProCode, which starts as an
    ''' empty string.
    ''' </summary>
    Private mstrReference As String

    Private mintTempDespatchDetailIDCounter As Int32 = -1 ' holds the temp id for each added despatch detail
    Friend WithEvents chkOutstandingOnly As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Starts at -1, the same as the despatch detail counter above.
    ''' </summary>
    Private mintTempInventoryAuditIDCounter As Int32 = -1


    'flag to determine if product should be loaded
    Private mbLoadProduct As Boolean = True

#Region "Temporary Data Holders : used to update inventory in real - time"
    ''' <summary>
    ''' A class-level Dim declares private fields, so these tables cannot be seen outside the form.
    ''' </summary>
    Dim dtProductBarcode As DataTable
    Dim dtTrackableItem As DataTable
    Dim dtProductClassTracking As DataTable
    Dim dtProduct As DataTable

#End Region

    ''' <summary>
    ''' These flags start False. bVirtual and iSupplierID below are public, so code outside the form
    ''' can set them.
    ''' </summary>
    Dim bUndoDisgree As Boolean = False
    Friend WithEvents txtUndoDespatchQuantity As System.Windows.Forms.TextBox
    Dim bChecked As Boolean = False
    Dim bUndoChecked As Boolean = False
    Public bVirtual As Boolean = False
    Friend WithEvents btnChangeSupplierCode As System.Windows.Forms.Button
    Public iSupplierID As Integer = 0
    Private sSupProCode As String = ""

#End Region

#Region "New - Initialise"

    ''' <summary>
    ''' InitializeComponent must run before any control is used. Until it runs, the WithEvents
    ''' control fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Windows Form Designer generated code "

    'form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are freed only on an explicit Dispose call, not during finalization.
        ' The Nothing check covers a form that never created its component container.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so that frmBase can release its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach to these controls through Handles clauses, and Friend makes
    ''' the controls reachable from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents bnlBottom As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button

    Friend WithEvents pnlFilterContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlDataContainer As System.Windows.Forms.Panel
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox

    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblDespatchProduct As System.Windows.Forms.Label
    Friend WithEvents btnFromPO As System.Windows.Forms.Button
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnFromDespatch As System.Windows.Forms.Button
    Friend WithEvents btnApplyFilter As System.Windows.Forms.Button
    Friend WithEvents btnClearFilter As System.Windows.Forms.Button
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSimple As System.Windows.Forms.Button
    Friend WithEvents cmbProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents txtProduct As System.Windows.Forms.TextBox
    Friend WithEvents pnlNonTrackeable As System.Windows.Forms.Panel
    Friend WithEvents pnlTrackable As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblDespatchQuantity As System.Windows.Forms.Label

#End Region

End Class
