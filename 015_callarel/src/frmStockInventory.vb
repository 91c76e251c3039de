' Declares the stock inventory form's fields and its construction and disposal. The fields cover
' the filter controls, two grids with matching quantity columns, state flags, row indices, data
' holders, expand and collapse bitmaps, fonts and running stock totals. The constructor builds the
' controls before anything else touches them, and Dispose releases the component container before
' handing off to the base form. Option Compare Text makes every string comparison and Like test in
' this file case-insensitive, so product or site text that differs only in case counts as equal.
Option Compare Text
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Calritro.SDAL
Imports callarel.BusinessFacade
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmStockInventory
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These controls (site, location, department, category, product text and the two checkboxes)
    ''' hold the search filters, and btnSearch triggers the search; they are created in
    ''' InitializeComponent and stay Nothing until the constructor has run it.
    ''' </summary>
    Friend WithEvents pnlSelection As System.Windows.Forms.Panel
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSite As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtProduct As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents dgvSummary As System.Windows.Forms.DataGridView
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents lblProdDepartment As System.Windows.Forms.Label
    Friend WithEvents cboProdDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents lblProductCategory As System.Windows.Forms.Label
    Friend WithEvents cboProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents chkShowStockHandProduct As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents btnCopytoClipBoard As System.Windows.Forms.Button
    ''' <summary>
    ''' Image through ReservedByLaywayQty form one set of per-quantity grid columns; the
    ''' Sum-prefixed ones from SumDescription onward form a parallel set, so a quantity added to one
    ''' set usually needs a matching column in the other.
    ''' </summary>
    Friend WithEvents Image As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AverageCost As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchasePrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyInStock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AvailableQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RentedQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyOnOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyReserved As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyBackOrdered As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyReturnPool As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyInTransit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyInTransitToReturnPool As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyLostPool As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WriteOffQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyAtRepairCenter As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyOnLoan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyRepairPool As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TemporaryReservedQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReservedByStockTransferQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReservedByLaywayQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchasPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AerageCost As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyInStock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumAvailableQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyRented As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyOnOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyReserved As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyBackOrdered As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyReturnPool As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyInTransit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyInTransitToReturnPool As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyLostPool As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyWriteOff As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyAtRepairCenter As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyOnLoan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyRepairPool As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumTemporaryReservedQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumReservedByStockTransfers As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SumQtyReservedByLayaway As System.Windows.Forms.DataGridViewTextBoxColumn

    Private mbUseDealerPriceasCost As Boolean

#Region "class variable "
    ''' <summary>
    ''' Both flags start False; they are instance fields, so each open form keeps its own values.
    ''' </summary>
    Private mbRemoveing As Boolean = False
    Private mbRefreshing As Boolean = False
    ''' <summary>
    ''' mbDirect and mbAutoExpanding have no initializer, so the language gives them False.
    ''' </summary>
    Private mbDirect As Boolean
    Dim mbAutoExpanding As Boolean
    ''' <summary>
    ''' Both row indices start at 0, which is also a real first-row index, so a stored 0 cannot be
    ''' told apart from an unset value.
    ''' </summary>
    Dim miFromRowIndex As Integer = 0
    Dim miToRowIndex As Integer = 0
    ''' <summary>
    ''' -1 is never a valid DataGridView row index, so this value marks that no row has been clicked
    ''' yet.
    ''' </summary>
    Dim miClickedRow As Integer = -1
    ''' <summary>
    ''' dsSearch and dtView stay Nothing until something assigns them, so code reading them must
    ''' check for Nothing first.
    ''' </summary>
    Private dsSearch As DataSet
    Private dtView As DataTable
    ''' <summary>
    ''' When the resource is missing, an empty 16x16 bitmap takes its place, so PLUS, MINUS and
    ''' BLANK are never Nothing. New Bitmap(image) draws the resource into a separate bitmap owned
    ''' by this form.
    ''' </summary>
    Private PLUS As Bitmap = If(WinResourceFile.ss_sub_plus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_plus_16))
    Private MINUS As Bitmap = If(WinResourceFile.ss_sub_minus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_minus_16))
    Private BLANK As Bitmap = If(WinResourceFile.blank Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.blank))
    ''' <summary>
    ''' Small Tahoma fonts, 7 points, in a regular and a bold style, created once for each form
    ''' instance.
    ''' </summary>
    Dim FontNormal As New Font("Tahoma", 7)
    Dim FontBold As New Font("Tahoma", 7, FontStyle.Bold)

#Region "Variables for total stock values displayed"
    ''' <summary>
    ''' Every total starts at zero. They are Integer, so with VB's default overflow checking a sum
    ''' past 2,147,483,647 throws an OverflowException instead of wrapping around.
    ''' </summary>
    Dim iTotQtyInStock As Integer = 0
    Dim iTotQtyOnOrder As Integer = 0
    Dim iTotQtyInTransit As Integer = 0
    Dim iTotQtyReturnPool As Integer = 0
    Dim iTotQtyInTransitToReturnPool As Integer = 0
    Dim iTotQtyAtRepairCenter As Integer = 0
    Dim iTotQtyOnLoan As Integer = 0
    Dim iTotQtyReserved As Integer = 0
    Dim iTotQtyLostPool As Integer = 0
    Dim iTotQtyBackOrdered As Integer = 0
    Dim iTotQtyRented As Integer = 0
    Dim iTotQtyAvailable As Integer = 0
    Dim iTotQtyWriteOffQty As Integer = 0
    Dim iTotQtyRepairPool As Integer = 0
    Dim iTotQtyTempReserved As Integer = 0
    ''' <summary>
    ''' False unless changed, so reserved quantities start out hidden by default.
    ''' </summary>
    Dim mbShowReservedQty As Boolean = False
    Private mdsSite As DataSet
#End Region


#End Region

    ''' <summary>
    ''' Field initializers such as the bitmaps and fonts run before this body. InitializeComponent
    ''' must come first so that the WithEvents controls exist and their handlers are wired before
    ''' anything uses them.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is always disposed, even when disposing the component
        ' container throws.
        Try
            ' disposing is False when called from a finalizer, and then managed objects must not
            ' be touched. components is Nothing when the designer added no components, hence both
            ' checks.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
