' Holds the field state and designer-declared controls of a form derived from frmBase, along with
' its constructor and disposal. The constructor runs the base constructor and then
' InitializeComponent. Dispose releases the components container only when called with disposing
' True, and then always hands off to the base class. Option Compare Text makes =, <>, Like and
' StrComp comparisons in this file case-insensitive by default.
Option Compare Text

Imports Calritro.BLL
Imports Calritro.DAL
Imports System.text
Imports callarel.calritrotransaction.common

Partial Class frmSaleReturn
    Inherits frmBase

    ''' <summary>
    ''' Class-level Dim fields are Private, and these DataSets start as Nothing, so any use before
    ''' assignment throws NullReferenceException.
    ''' </summary>
    Dim mdsSaleInvoiceSearch As DataSet
    Dim mdsSaleBarcodeSearch As DataSet
    Dim mdsSaleReturn As DataSet
    Dim mdsExchangeItem As DataSet
    Dim mdsExistingSaleOder As DataSet
    Dim mdsOriginalConnection As DataSet

    ''' <summary>
    ''' The views and tables below also start as Nothing until assigned.
    ''' </summary>
    Dim dvInvoiceSearch As DataView
    Dim dvSaleReturn As DataView
    Dim dvSaleExchange As DataView
    Dim dtProduct As DataTable
    Dim dtProductPrice As DataTable
    Dim dtProductBarcode As DataTable
    Dim dtTrackableItem As DataTable
    Dim dtProductClassTracking As DataTable
    Dim dtConnectionDefinitionComponentProductClass As DataTable
    Dim dtSiteLocation As DataTable
    Dim dtExchangeTrackableFormatList As DataTable
    Dim iSaleOrderItemID As Integer
    Dim dtInventory As DataTable
    Dim dtConnection As DataTable
    Dim dtConnectionComponent As DataTable
    Dim dtConnectionDefinition As DataTable
    Dim dtConnectionDefinitionComponent As DataTable
    Dim dtProductClass As DataTable
    Dim bConnectedItem As Boolean
    Dim iConnectionDefinitionID As Integer

    ''' <summary>
    ''' This is the only Public field here, so code outside the form can read or replace the array
    ''' directly; it stays Nothing until assigned.
    ''' </summary>
    Public iSelectedProductIDs As Integer()
    Private iSelectedTrackableItemIDs As Integer()
    Private iReturnedTrackableItemIDs As Integer()

    ''' <summary>
    ''' Starts at 0, while iTempDetailID below starts at -1, so these two fields do not share a
    ''' common unset value.
    ''' </summary>
    Dim iExchangelinkID As Integer = 0

    Dim drvSelected As DataRowView

    Dim dvDetailView As DataView

    Dim bReturnPolicyOverrideSucess As Boolean

    Dim bDisconnectionMessageHasSet As Boolean
    Dim sInvoiceRefFromSaleSearch As String

    Dim bAccessoryOnlySale As Boolean
    Dim iAccessoryReturnableQty As Integer

    Dim iTempDetailID As Integer = -1
    ''' <summary>
    ''' Both flags start False explicitly, which matches the Boolean default.
    ''' </summary>
    Dim mbReturnEntireConnection As Boolean = False
    Dim mbEntireConnectionReturnableProductType As Boolean = False

    'ISM00048992 - Variable to store items already returned to an invoice
    Dim mdsAlreadyReturnedItems As DataSet = New DataSet()
    ''' <summary>
    ''' Unlike bExcludeVat on the next line, which relies on the implicit False default, this flag
    ''' is initialised explicitly.
    ''' </summary>
    Dim bUseCombinationCommissionsforCorporateConnections As Boolean = False
    Dim bExcludeVat As Boolean

    Dim dsOriginalSaleOrderDetail As DataSet
    Dim bReturnManuallyAddedTariff As Boolean = False
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class attach to these controls' events through Handles
    ''' clauses, and Friend exposes them to the rest of the assembly.
    ''' </summary>
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSoldDate As System.Windows.Forms.TextBox
    Friend WithEvents txtInvReference As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnUndoExchange As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public Sub New()
        ' VB requires the base constructor call to come first, so frmBase setup completes before
        ' InitializeComponent runs.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call, not for finalization, so managed
        ' components are released only on that path; components can be Nothing when no container
        ' was created.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs for both values of disposing so the base form always releases its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' These controls are declared outside the Region but are likewise Friend WithEvents, so
    ''' Handles clauses can bind to them.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtInvoiceRef As System.Windows.Forms.TextBox
    Friend WithEvents btnInvoiceSearch As System.Windows.Forms.Button
    Friend WithEvents dgSearchresult As callarel.GRNDataGrid
    Friend WithEvents pnlSearchResults As System.Windows.Forms.Panel
    Friend WithEvents pnlSearchValues As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnUndoReturn As System.Windows.Forms.Button
    Friend WithEvents btnExchange As System.Windows.Forms.Button
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents pnlExchange As System.Windows.Forms.Panel
    Friend WithEvents btnComplete As System.Windows.Forms.Button
    Friend WithEvents dgExchanged As System.Windows.Forms.DataGrid
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDateTime As System.Windows.Forms.TextBox
    Friend WithEvents txtSalePerson As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgReturn As System.Windows.Forms.DataGrid
    Friend WithEvents dgDetailSelect As callarel.DataGridNoSort
    Friend WithEvents btnBarcodeSearch As System.Windows.Forms.Button
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
#End Region
End Class
