' Holds the designer-declared part of a supplier return note form built on frmBase: its controls,
' a dispose override and the fields that carry a note's data between event handlers. Each control
' is a Friend WithEvents field, so any Handles clause in the class can bind to its events. The
' data fields have no initialisers here, so they start as Nothing, False or 0 until other code in
' the class assigns them. The two product grids carry matching column sets kept apart by name
' prefixes.
Imports Calritro.Reports
Imports Microsoft.Office.Interop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSupplierReturnNote
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is False when the call comes from the finalizer, and then managed
        ' objects such as the container must not be touched; components can also be Nothing when
        ' no container was ever created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths so frmBase and the underlying Form can release their
        ' own resources, including the window handle.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means assigning a new control to one of these fields moves any Handles-bound
    ''' handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents pnlFooterMain As System.Windows.Forms.Panel
    Friend WithEvents txtScanItem As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlActions As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents btnNavNext As System.Windows.Forms.Button
    Friend WithEvents btnNavPrevious As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlHeaderMain As System.Windows.Forms.Panel
    Friend WithEvents cmbSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSupAuthorisationCode As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtpOrderDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnSelectItems As System.Windows.Forms.Button
    Friend WithEvents pnlHeaderDetail As System.Windows.Forms.Panel
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbSendMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnStatusResponded As System.Windows.Forms.Button
    Friend WithEvents btnSendForAuthorised As System.Windows.Forms.Button
    Friend WithEvents btnStatusFinalise As System.Windows.Forms.Button
    Friend WithEvents btnDispatch As System.Windows.Forms.Button
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents btnEditPrice As System.Windows.Forms.Button
    Friend WithEvents btnDecreaseQty As System.Windows.Forms.Button
    Friend WithEvents btnIncreaseQty As System.Windows.Forms.Button
    Friend WithEvents pnlFooterCredit As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtOutstandingAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCreditedAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnStatusCancel As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtCourierTrackingNos As System.Windows.Forms.TextBox
    Friend WithEvents txtCourier As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These three amount fields use the project's CurrencyTextBox rather than a plain TextBox, so
    ''' code reading them goes through that control's members, while the other amount boxes on the
    ''' form are ordinary TextBoxes.
    ''' </summary>
    Friend WithEvents txtGrandTotal As callarel.CurrencyTextBox
    Friend WithEvents txtTotalAmount As callarel.CurrencyTextBox
    Friend WithEvents pnlCreditDetails As System.Windows.Forms.Panel
    ''' <summary>
    ''' dgvProductDetails owns the CR-prefixed columns declared further down, and dgvDetails owns
    ''' the unprefixed and I-prefixed set.
    ''' </summary>
    Friend WithEvents dgvProductDetails As System.Windows.Forms.DataGridView
    Friend WithEvents txtAuthorizedBy As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents dtpAuthorizedDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents lblReturnSite As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblSRNReference As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' Every column is its own field, so names must be unique across the whole class; the CR prefix
    ''' keeps this set apart from the matching columns of dgvDetails.
    ''' </summary>
    Friend WithEvents CRQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CRProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CRSupplierProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CRProductName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrackableDetails As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodReceivedDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StockAge As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierReturnPolicy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CRInvoiceNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CRProductPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CRTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblTotalValue As System.Windows.Forms.Label
    Friend WithEvents btnComplete As System.Windows.Forms.Button
    Friend WithEvents txtDeliveryCost As callarel.CurrencyTextBox
    Friend WithEvents pnlStatusDisplay As System.Windows.Forms.Panel
    ''' <summary>
    ''' These four check boxes sit next to lblSRNStatus and the status buttons, but nothing in this
    ''' declaration links them to miStatus or to any button.
    ''' </summary>
    Friend WithEvents chkSupplierApproval As System.Windows.Forms.CheckBox
    Friend WithEvents chkDespatch As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceivedCreditNote As System.Windows.Forms.CheckBox
    Friend WithEvents chkSendToSupplier As System.Windows.Forms.CheckBox
    Friend WithEvents lblSRNStatus As System.Windows.Forms.Label
    ''' <summary>
    ''' This ToolTip comes from Calritro.View.Common, not System.Windows.Forms, so its members are
    ''' those of that type.
    ''' </summary>
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents pnlShowCost As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' The names here mirror the CR columns one for one, and columns four to eight use plain or
    ''' I-prefixed names because CR-less names such as TrackableDetails are already taken by the
    ''' other grid.
    ''' </summary>
    Friend WithEvents Quantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ITrackableDetails As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IGoodReceivedDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IStockAge As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ISupplierReturnPolicy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InvoiceNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Total As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' With no initialiser this flag starts False.
    ''' </summary>
    Private mbWithCreditNoteDetails As Boolean

    ''' <summary>
    ''' bIsSaved is private while bIsCompleted is Public, so callers outside the form can read or
    ''' set the completed state directly but not the saved state.
    ''' </summary>
    Private bIsSaved As Boolean
    Public bIsCompleted As Boolean
    ''' <summary>
    ''' Both integers start at 0 until assigned, so code that branches on them must treat 0 as the
    ''' unset value.
    ''' </summary>
    Private miStatus As Integer
    Private OrderStatusTypeID As Integer


    ''' <summary>
    ''' These Public fields can be written from outside the form, so their values may change between
    ''' any two handler calls; the name field starts as Nothing, not an empty string.
    ''' </summary>
    Public miCurrentProductID As Integer    'Product Id
    Public miTrackableMode As Integer
    Public miSupplierID As Integer
    Public msCurrentProductName As String

    ''' <summary>
    ''' One statement declares both DataSets as Public; each is Nothing until assigned, so members
    ''' must not be accessed before loading code runs.
    ''' </summary>
    Public mdsMain, mdsLookups As DataSet
    ''' <summary>
    ''' This view is private and also starts as Nothing.
    ''' </summary>
    Private mdvProductList As DataView

    ''' <summary>
    ''' The array stays Nothing until assigned, so comparing it or reading its Length needs a
    ''' Nothing check first.
    ''' </summary>
    Private tsOriginalTimeStamp() As Byte

    ''' <summary>
    ''' The field keeps the report viewer form for reuse; while it is Nothing, no viewer exists and
    ''' one must be created before it is shown.
    ''' </summary>
    Private oReportViwer As frmReportViewer
End Class
