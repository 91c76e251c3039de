' Declares the controls and per-instance state of a form derived from frmBase, and releases its
' designer component container when the form is disposed. Option Compare Text makes string
' comparisons made with =, <>, <, > and Like in this file case-insensitive, so "ABC" = "abc"
' evaluates to True here.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDealsDetails
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on the disposing path, not during finalization. The Nothing
        ' check avoids a NullReferenceException when the container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both paths so that frmBase and Form always get to do their own cleanup
        ' after the container is handled.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class bind to these controls through Handles clauses.
    ''' Assigning a new control to one of these fields moves those bindings to the new instance.
    ''' </summary>
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents txtDealDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtDealName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnComplete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As callarel.CurrencyTextBox
    Friend WithEvents txtCommission As callarel.CurrencyTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAddConnection As System.Windows.Forms.Button
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents btnEditItem As System.Windows.Forms.Button
    Friend WithEvents btnIncreaseQty As System.Windows.Forms.Button
    Friend WithEvents btnDecreaseQty As System.Windows.Forms.Button
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents dtpTodate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblGP As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCashBack As callarel.CurrencyTextBox
    Friend WithEvents chkChannel As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents rdoIncVat As System.Windows.Forms.RadioButton
    Friend WithEvents rdoExVat As System.Windows.Forms.RadioButton
    Friend WithEvents chkHotDeal As System.Windows.Forms.CheckBox
    Friend WithEvents btnUploadIcon As System.Windows.Forms.Button
    Friend WithEvents btnColour As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents btnSampleDeal As System.Windows.Forms.Button
    Friend WithEvents lblColour As System.Windows.Forms.Label
    Friend WithEvents lblImage As System.Windows.Forms.Label

    ''' <summary>
    ''' Array fields start as Nothing, not as empty arrays, so any read of Length or an index must
    ''' first check for Nothing.
    ''' </summary>
    Private mSelectedProductIDs() As Integer
    Private mSelectedTrackableItemIDs() As Integer
    ''' <summary>
    ''' DataTable, DataSet and DataView fields are Nothing until some code assigns them.
    ''' </summary>
    Private mdtProduct As DataTable
    Private mdtTrackableItem As DataTable
    Private mdtProductClassTracking As DataTable
    ''' <summary>
    ''' Integer ID fields start at 0 until they are set.
    ''' </summary>
    Private mNetworkID As Integer
    Private mConnectionDefinitionID As Integer

    Private mDeals As DataSet
    Private mDealsitem As DataSet
    Private mDealsChannel As DataSet
    Private dvProduct As DataView
    ''' <summary>
    ''' Decimal stores base-ten values exactly, so 0.1D + 0.2D equals 0.3D, which is not true of
    ''' Double.
    ''' </summary>
    Private mGP As Decimal
    ''' <summary>
    ''' Both flags start as False.
    ''' </summary>
    Private isWizadEdit As Boolean
    Private isProductEdit As Boolean
    Private mSelectedProductIDsFromWizad() As Integer


    Private mdtConnectionComponent As DataTable
    Private dtInventoryClone As DataTable

    Private dtConnection As DataTable
    Private dtConnectionComponent As DataTable
    Private dtConnectionDefinition As DataTable
    Private iDealId As Integer
    Private isaveDalId As Integer

    ''' <summary>
    ''' These fields are Public, so any code holding the form can replace them. Both byte arrays and
    ''' DefaultColor start as Nothing.
    ''' </summary>
    Public Icons As Byte()
    Public bIcon As Byte()
    Public DefaultColor As String

End Class
