' Declares the controls and working state of a product price form that inherits from frmBase,
' together with its disposal and construction. Option Compare Text makes every string comparison
' and Like test in this file case-insensitive. The WithEvents fields let handlers in the class
' attach to control events through Handles clauses. The DataSet, DataView, list and integer fields
' are per-instance state shared across the partial class.
Option Compare Text
Imports VS.TableGateway
Imports Salestar.DTO.TableDTO
Imports Calritro.View.Common
Imports Salestar.BO.ControlBO
Imports VS.CoreFrameworkDAL
Imports System.Collections.Generic
Imports DataObjects
Imports Calritro.View.Stock
Imports callarel.ImportExportBase
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProductPrice
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is disposed only when disposing is True (a Dispose call rather
        ' than a finalizer) and only if it is not Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whatever the flag is, so frmBase and Form still release their own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCommission As System.Windows.Forms.Button
    Friend WithEvents btnCommPeriod As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtProductSerch As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbViewPrice As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbProductCategpry As System.Windows.Forms.ComboBox
    Friend WithEvents lblProductDepartment As System.Windows.Forms.Label
    Friend WithEvents cmbDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnWithinResult As System.Windows.Forms.Button
    Friend WithEvents CMpaste As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PastToThisColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkOnlyProductSupplyBy As System.Windows.Forms.CheckBox
    Friend WithEvents btnCopytoClipBoard As System.Windows.Forms.Button
    Friend WithEvents chkIncVat As System.Windows.Forms.CheckBox
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView

    Private Const tblProductPriceName As String = "tblProduct"
    Dim mProduct As New DataSet
    ''' <summary>
    ''' Declared without New, so this field and the later lists and DataSets stay Nothing until
    ''' assigned. Only mProduct, dvPriceProduct, dsSave, mdt and productSearchObjId are created with
    ''' the form.
    ''' </summary>
    Dim CategoryCommList As List(Of String)
    Dim CategoryCommIDList As List(Of Integer)
    Dim mdsProductPriceUpdate As DataSet
    Dim mdsProductAvgCostUpdate As DataSet
    Dim mdsProductSupplierCostUpdate As DataSet
    Dim mdsProductSupplierUpdate As DataSet
    Dim mdsProductCashBackUpdate As DataSet

    Dim mdsProductCommission As DataSet
    Dim mdsProductCommissionNew As DataSet
    Dim mdsProductKitFundUpdate As DataSet 'Refer to 3470

    Dim dvPriceProduct As New DataView
    Dim mdsSearch As DataSet
    Dim dsSave As New DataSet
    Dim mCatId As Integer
    Dim mCatIdDesc As String
    Dim mSaved As Boolean
    Dim mdt As New DataTable
    Dim IsPriceRuleUpdate As Boolean
    Dim mIsCommAllow As Integer
    Dim iProductID As Integer
    Dim iProductDepartmentID As Integer
    Dim iProductCategoryID As Integer
    Dim strProductName As String
    Dim iProductSupplierID As Integer ''Added by 4225
    ''' <summary>
    ''' Starts False explicitly, unlike the other Boolean fields, which rely on the default value.
    ''' </summary>
    Dim IsNewProductCategoryCommissionCreated As Boolean = False  '3289
    Dim iProductCategoryCommissionID As Integer '3289
    ''' <summary>
    ''' A new frmProductSearchNew is built for each instance of this form but typed as Object, so
    ''' calls made through this field are late-bound.
    ''' </summary>
    Dim productSearchObjId As Object = New frmProductSearchNew

    ''' <summary>
    ''' The control fields stay Nothing until InitializeComponent runs, so nothing should use them
    ''' before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
