' Declares a form derived from frmBase: the labels, panels, combo box, check box, two grids and
' their columns, plus the flags, row indices, data holders, icons, fonts and decimal totals that
' the form's other code shares. The constructor calls InitializeComponent, and Dispose releases
' the component container before handing off to the base class. Option Compare Text makes string
' comparisons with = or Like in this file case-insensitive.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSalePipeline
    Inherits frmBase

    'frmBase overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees the base class still disposes even if releasing the container
        ' throws.
        Try
            ' Managed components are released only on an explicit Dispose, not from the finalizer
            ' path, and only if a container exists, since it may be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkUseDealerPriceasCost As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboChannel As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents dgvSummary As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Image is the one DataGridViewImageColumn declared here; every other column field, including
    ''' DataGridViewImageColumn1, is a text box column.
    ''' </summary>
    Friend WithEvents Image As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Descreption As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Incomplete As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PendingApproval As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents POPending As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PendingStockAllocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PendingDespatch As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PendingConnection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PipeLineTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Empty1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PreFulfilled As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CurFulfilled As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Empty2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PreCanceled As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CurCanceled As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' All three flags start False for each new form instance.
    ''' </summary>
    Private mbUseDealerPriceasCost, mbRemoveing, mbRefreshing As Boolean
    Private mbDirect As Boolean
    ''' <summary>
    ''' Both row indices default to 0 until assigned.
    ''' </summary>
    Private miFromRowIndex, miToRowIndex As Integer
    ''' <summary>
    ''' Starts at -1, which no grid row index can equal, so it marks that no row has been clicked
    ''' yet.
    ''' </summary>
    Private miClickedRow As Integer = -1
    Private dsSearch As DataSet
    Private dtView As DataTable

    ''' <summary>
    ''' If() evaluates only the chosen branch, so when the resource is Nothing a new 16x16 bitmap
    ''' takes its place and this field is never Nothing; otherwise New Bitmap makes a separate copy
    ''' of the resource image for this form.
    ''' </summary>
    Private PLUS As Bitmap = If(WinResourceFile.ss_sub_plus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_plus_16))
    Private MINUS As Bitmap = If(WinResourceFile.ss_sub_minus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_minus_16))
    ''' <summary>
    ''' Same fallback rule as the plus and minus icons, applied to the blank image.
    ''' </summary>
    Private BLANK As Bitmap = If(WinResourceFile.blank Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.blank))
    ''' <summary>
    ''' Both fonts are Tahoma 7 point and differ only in the bold style.
    ''' </summary>
    Private FontNormal As New Font("Tahoma", 7)
    Private FontBold As New Font("Tahoma", 7, FontStyle.Bold)

    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Private IsRoundedTotals As Boolean = False

    ''' <summary>
    ''' Each decimal total starts at zero when the form is created.
    ''' </summary>
    Private dTotalIncompletedGP As Decimal = 0
    Private dApprovalPendingGP As Decimal = 0
    Private dPOPendingGP As Decimal = 0
    Private dStockAllocationPendingGP As Decimal = 0
    Private dDespatchPendingGP As Decimal = 0
    Private dConnectionPendingGP As Decimal = 0
    Private dPipeLineGPTotal As Decimal = 0

    Private dPreFullfiledGP As Decimal = 0
    Private dCurFullfiledGP As Decimal = 0

    Private dPreCancelGPTotal As Decimal = 0
    Private dCurCancelGPTotal As Decimal = 0

    ''' <summary>
    ''' InitializeComponent is the constructor's only step.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
