' Holds the designer-generated half of a partial form class derived from frmBase, along with the
' form-level state it carries: record IDs, cached DataSet and DataTable fields, status flags and
' three small images. The constructor runs the base constructor and then InitializeComponent, so
' the WithEvents control fields are populated only after construction finishes. Dispose releases
' the designer component container before handing off to the base class. Option Compare Text makes
' string comparisons with =, <> and Like in this file case-insensitive and culture-aware.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBlindStockTake
    Inherits callarel.frmBase

#Region "Windows Form Designer generated code "
    Public Sub New()
        ' VB requires the base constructor call to be the first statement, and field initializers
        ' such as the bitmaps below run right after it, so they are ready before
        ' InitializeComponent creates the controls.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The Finally block guarantees the base Dispose still runs if releasing the components
        ' throws.
        Try
            ' Managed components are released only on an explicit Dispose call, when Disposing is
            ' True, and not when finalization passes False.
            If Disposing Then
                ' The container stays Nothing when the designer added no components, so the check
                ' avoids a NullReferenceException.
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declaring the controls WithEvents lets Handles clauses bind to them, and assigning a new
    ''' control to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDecription As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExportToExcel As System.Windows.Forms.Button
    Friend WithEvents btnResolveDiscrepancy As System.Windows.Forms.Button
    Friend WithEvents btnExcess As System.Windows.Forms.Button
    Friend WithEvents btnShortage As System.Windows.Forms.Button
    Friend WithEvents btnDiscrepancy As System.Windows.Forms.Button
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents pnlScan As System.Windows.Forms.Panel
    Friend WithEvents pnlFilters As System.Windows.Forms.Panel
    Friend WithEvents lblScan As System.Windows.Forms.Label
    Friend WithEvents txtScanItem As System.Windows.Forms.TextBox
    Friend WithEvents grpConfiguration As System.Windows.Forms.GroupBox
    Friend WithEvents chkListProductDepartments As System.Windows.Forms.CheckedListBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblProductCategory As System.Windows.Forms.Label
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents cboProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblSite As System.Windows.Forms.Label
    Friend WithEvents cmbSite As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents btnOpenSaleorder As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents lblDispalyScanedProductName As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents btnComplete As System.Windows.Forms.Button
    Friend WithEvents btnGenerateDiscipencies As System.Windows.Forms.Button
    Friend WithEvents lblInstock As System.Windows.Forms.Label
    Friend WithEvents cmbItemStatus As System.Windows.Forms.ComboBox
    Friend WithEvents pnlOpenNew As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents flpnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlConfiguration As System.Windows.Forms.Panel
    Friend WithEvents PnlGrpBox As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lnkSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents btnReviewComplete As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTrackableInfo As System.Windows.Forms.Label
    Friend WithEvents txtDisplayDepartments As System.Windows.Forms.TextBox
    Friend WithEvents cmbBinBulk As System.Windows.Forms.ComboBox
    Friend WithEvents lblBinBulk As System.Windows.Forms.Label
    Friend WithEvents btnFileImport As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbLocation2 As System.Windows.Forms.ComboBox
#End Region

#Region "Variables"

    'Generic
    Private iBlindStockTakeID As Integer
    ''' <summary>
    ''' These IDs are not initialized explicitly, so they start at the Integer default of 0, the
    ''' same value the fields below set explicitly.
    ''' </summary>
    Private iStockTakeDetailID As Integer
    Private iStockTakeItemID As Integer
    Private iCurrentlySelectedDetailID As Integer = 0
    Private iCurrentlySelectedProductID As Integer = 0
    Private iWithTaskSiteID As Integer = 0
    Private iTaskID As Integer = 0

    Private iDescepancyTypeForExport As Integer = 0


    'Data
    Dim dsLookups As DataSet
    ''' <summary>
    ''' Dim at class level declares a Private field, so these DataSet and DataTable references are
    ''' reachable only inside this form class.
    ''' </summary>
    Dim dsBlindStockTake As DataSet

    Dim dtItemStatus As DataTable
    Dim dtStockTake As DataTable
    Dim dtStockTakeDepartment As DataTable
    Dim dtStockTakeDetail As DataTable
    Dim dtStockTakeItem As DataTable
    Dim dtDetailDisplay As DataTable
    Dim dtProduct As DataTable
    Dim dtProductBarcode As DataTable
    Dim dtTrackableItem As DataTable
    Dim dtInventory As DataTable
    Dim dtProductClass As DataTable
    Dim dtWithTaskDepartments As DataTable
    Dim dtGenerateDiscrepancy As DataTable
    'Flags
    Dim bFormLoaded As Boolean
    ''' <summary>
    ''' Unassigned Boolean fields start as False until form code sets them.
    ''' </summary>
    Dim bStarted As Boolean
    Dim bWithTask As Boolean

    Dim bAllowToViewDiscripencyDetails As Boolean
    Dim bCompleted As Boolean
    Dim bWithDiscrepancies As Boolean

    Private tStockTakeStatus As StockTakeStatus

    'BINBULK
    Dim bExpandBinBulk As Boolean = False
    ''' <summary>
    ''' The If operator evaluates only the branch it selects. When the resource is present, it is
    ''' copied into a new Bitmap owned by this form; otherwise a 16x16 32bpp ARGB bitmap with
    ''' all-zero, fully transparent pixels is used.
    ''' </summary>
    Private PLUS As Bitmap = If(WinResourceFile.ss_sub_plus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_plus_16))
    ''' <summary>
    ''' Uses the same fallback as PLUS, so MINUS is never Nothing even when the resource is missing.
    ''' </summary>
    Private MINUS As Bitmap = If(WinResourceFile.ss_sub_minus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_minus_16))
    ''' <summary>
    ''' BLANK also falls back to a transparent 16x16 bitmap, so code that draws any of these three
    ''' images never receives Nothing.
    ''' </summary>
    Private BLANK As Bitmap = If(WinResourceFile.blank Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.blank))

#End Region

End Class
