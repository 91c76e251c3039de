' Declares the control fields, working state and translated message strings of a Windows Forms
' dialog that derives from frmBase and implements IDespatchRangeSelectView. It also has a
' constructor that builds the controls and a Dispose override that releases them. On construction,
' the field initializers run first, then InitializeComponent, which must finish before any control
' field is used. The state fields hold a presenter, a lookup list, identifiers, flags, DataSets,
' DataTables and integer lists. None is given more than its default, so each starts as Nothing,
' zero or False.
Imports Calritro.View.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDespatchRangeSelect
    Inherits Calritro.View.Common.frmBase
    Implements Calritro.View.SaleView.IDespatchRangeSelectView

#Region "Global Variables"
    ''' <summary>
    ''' Container for components that need disposal; Dispose releases it only when it is not
    ''' Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to a
    ''' field moves those handlers to it. Friend scope makes them reachable from anywhere in the
    ''' same assembly.
    ''' </summary>
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lblOutstanding As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblDespatched As System.Windows.Forms.Label
    Friend WithEvents lblPicked As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlTopSeperator As System.Windows.Forms.Panel
    Friend WithEvents lblSeperator As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTrackableFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblTrackableFormat As System.Windows.Forms.Label
    Friend WithEvents txtStartingSerial As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents txtEndingSerial As System.Windows.Forms.TextBox
    Friend WithEvents rdoEndSerial As System.Windows.Forms.RadioButton
    Friend WithEvents rdoQty As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtFindSerial As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSearchWithinResult As System.Windows.Forms.Button
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlSelectOptions As System.Windows.Forms.Panel
    Friend WithEvents lblSelectedQty As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblSearchedQty As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents pnlCenter As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Starts as Nothing, so any call through the presenter needs it assigned first.
    ''' </summary>
    Private objPresenter As Calritro.View.Presenter.Sale.DespatchRangeSelectPresenter = Nothing
    ''' <summary>
    ''' Starts as Nothing rather than an empty list, so code reading it must assign it or check for
    ''' Nothing before enumerating.
    ''' </summary>
    Private mTrackableFormatLookUpList As List(Of wsUtilityAPI.ReferenceData) = Nothing
    ''' <summary>
    ''' Integer identifiers default to zero until assigned.
    ''' </summary>
    Private mProductClassID As Integer
    Private mProductID As Integer
    Private mIsTrackable As Boolean
    Private mIsConnectAfterDispatch As Boolean
    Private mDespatchID As Integer
    Private mDespatchDetailID As Integer
    ''' <summary>
    ''' These DataSets and DataTables all begin as Nothing; none is created here.
    ''' </summary>
    Private mdsDespatch As DataSet
    Private mdsSaleLocal As DataSet
    Private mdsTrackableItemDespatch As DataSet
    Private mdsInventory As DataSet
    Private mdsInventoryNew As DataSet
    Private mdtDespatchDetail As DataTable
    Private mdtProduct As DataTable
    Private mdtSaleOrder As DataTable
    Private mdtProductClass As DataTable
    Private mdtDespatch As DataTable
    Private mdtSaleOrderDetail As DataTable
    Private mdtSaleOrderItem As DataTable
    Private mdtConnection As DataTable
    Private mdtConnectionComponent As DataTable
    Private mdtInventoryAudit As DataTable
    Private mdtInventoryAuditDetail As DataTable
    Private mdtTrackableItemDespatch As DataTable
    Private mdtSaleOrderItemCopy As DataTable
    Private mdtTrackableItem As DataTable
    Private mdtInventory As DataTable
    Private mdtInventoryNew As DataTable
    Private mdtInventoryContainer As DataTable
    Private mdtInventoryContainerNew As DataTable
    Private mLocationID As Integer
    Private mSiteID As Integer
    Private mSaleOrderID As Integer
    Private mSaleOrderTypeID As Integer
    Private mdsSearchResults As DataSet
    Private mdsDespatchedItems As DataSet
    ''' <summary>
    ''' Boolean flags default to False until set.
    ''' </summary>
    Private mIsExpandBinBulk As Boolean
    Private mIsExitSelectAll As Boolean
    Private bVerifiedUserRights As Boolean
    Private bVerifiedSharedUserRights As Boolean
    Private mTempDespatchDetailID As Integer
    Private mDespatchTotal As Decimal
    ''' <summary>
    ''' These lists are declared but not created, so Add or Contains on them fails until a List is
    ''' assigned.
    ''' </summary>
    Private untickedList As List(Of Integer)
    Private despatchList As List(Of Integer)
    Private mVisibleFormatList As List(Of Integer)

    ''' <summary>
    ''' Field initializers run once per instance, after the base constructor and before the
    ''' constructor body, so each message holds the text TranslateText returned at construction. The
    ''' fields are Public and not ReadOnly, so other code can replace the text.
    ''' </summary>
    Public strAlreadyAdded As String = TranslateText("This product is already added, cannot process this item.", "")
    Public strDespatchFullForItem As String = TranslateText("Despatch is full for this product, cannot process this item.", "")
    Public strSupplierRestriction As String = TranslateText("This item could not be associated with a connection due to supplier restriction.", "")
    Public strProductNotInDespatch As String = TranslateText("Product does not belong to this despatch.", "")

#End Region

#Region "Form Constructor"

    ''' <summary>
    ''' Until InitializeComponent runs, every WithEvents control field is Nothing.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' The attribute makes the debugger step over this method.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when releasing the container throws.
        Try
            ' When disposing is False, the method has been reached from finalization, where
            ' managed objects must not be touched. Components is Nothing when no component was
            ' ever added, so both conditions are checked.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets frmBase and the Form class release their own
            ' resources under the same rule.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
