' Declares the designer-generated half of a supplier despatch form: its disposal logic, the
' controls it hosts, and the form-level data sets, tables and flags that the form's other code
' works with. Option Compare Text makes string comparisons in this file, such as =, <> and Like,
' case-insensitive. The controls and data members are only declared here, so each is Nothing until
' other code creates or assigns it. Two Shared fields hold one value across every open instance of
' the form, while all other state belongs to a single form instance.
Option Compare Text

Imports Spire.Pdf
Imports Spire.Pdf.Widget
Imports Spire.Pdf.Fields
Imports Spire.Pdf.HtmlConverter

Imports System.Net.Mail
Imports System.Math
Imports System.Collections.Generic
Imports callarel.clsProgressBar


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSupplierDespatch
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call, since disposing is False
        ' when called from a finalizer. The Nothing check covers forms whose designer code never
        ' created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not disposing is True, so frmBase always gets to release
        ' its own resources after this form's components are gone.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control below is declared WithEvents so that handlers in this class can attach to it
    ''' with a Handles clause. Renaming or removing a field breaks any handler that names it.
    ''' </summary>
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnProductsAdvanced As System.Windows.Forms.Button
    Friend WithEvents dtpCollectionDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnConnectionMap As System.Windows.Forms.Button
    Friend WithEvents pnlActions As System.Windows.Forms.Panel
    Friend WithEvents pnlStatusButtons As System.Windows.Forms.Panel
    Friend WithEvents btnStatusCancel As System.Windows.Forms.Button
    Friend WithEvents btnStatusFinalise As System.Windows.Forms.Button
    Friend WithEvents pnlFooterMain As System.Windows.Forms.Panel
    Friend WithEvents txtScanItem As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnNavNext As System.Windows.Forms.Button
    Friend WithEvents btnNavPrevious As System.Windows.Forms.Button
    Friend WithEvents pnlHeaderMain As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents dtpDespatchDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlHeaderDetail As System.Windows.Forms.Panel
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents lblDespatchStatus As System.Windows.Forms.Label
    Friend WithEvents txtTrackingNos As System.Windows.Forms.TextBox
    Friend WithEvents btnStatusCollect As System.Windows.Forms.Button
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents chkDeliveryReceived As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnProductsSimple As System.Windows.Forms.Button
    Friend WithEvents lblDespatchReference As System.Windows.Forms.Label
    Friend WithEvents lblSRNReference As System.Windows.Forms.Label
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblAuthorizedBy As System.Windows.Forms.Label
    Friend WithEvents lblAuthorizedDate As System.Windows.Forms.Label
    Friend WithEvents lblSupplierAuthCode As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDecreaseQty As System.Windows.Forms.Button
    Friend WithEvents btnIncreaseQty As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotalValue As System.Windows.Forms.Label
    Friend WithEvents btnComplete As System.Windows.Forms.Button
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    ''' <summary>
    ''' Unlike the other text inputs, this field uses the project's own callarel.CurrencyTextBox
    ''' type rather than a standard TextBox.
    ''' </summary>
    Friend WithEvents txtTotalTax As callarel.CurrencyTextBox
    Friend WithEvents cmbCourier As System.Windows.Forms.ComboBox
    Friend WithEvents btnStatusDeliver As System.Windows.Forms.Button
    Friend WithEvents pnlStatusDisplay As System.Windows.Forms.Panel
    Friend WithEvents chkStatusDelivered As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatusCollected As System.Windows.Forms.CheckBox
    Friend WithEvents lblCompleteStatus As System.Windows.Forms.Label
    Friend WithEvents txtPostalDeliveryRef As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

#Region "Constants"
#End Region

#Region "Variables"
    ''' <summary>
    ''' Fields declared with Dim at class level are Private to this form. An enum field starts at
    ''' its zero value until assigned.
    ''' </summary>
    Dim meInitiationType As enumInitiationType
    ''' <summary>
    ''' Data sets declared Public can be read and replaced by code outside the form. Each starts as
    ''' Nothing, so code must assign it before use.
    ''' </summary>
    Public dsDespatch As DataSet
    Public dsDespatchCopy As DataSet
    Public dsSupplierReturnLocal As DataSet

    Public dsLookups As DataSet
    Public dsInventory As DataSet
    Public dsNewInventory As DataSet
    Public dsTrackableItemDespatch As DataSet

    ''' <summary>
    ''' These table fields are declared without New, so each stays Nothing until code assigns a
    ''' table to it.
    ''' </summary>
    Dim dtDespatch As DataTable
    Dim dtDespatchDetail As DataTable
    Dim dtSupplierReturn As DataTable
    Dim dtSupplierReturnItem As DataTable
    Dim dtSupplierReturnDetail As DataTable
    Dim dtConnection As DataTable
    Dim dtConnectionComponent As DataTable
    Dim dtConnectionComponentCommission As DataTable
    Dim dtConnectionComponentCashBack As DataTable
    Dim dtInventoryAudit As DataTable
    Dim dtInventoryAuditDetail As DataTable
    Dim dtInvoice As DataTable
    Dim dtInvoiceDetail As DataTable
    Dim dtProduct As DataTable
    Dim dtProductBarcode As DataTable
    Dim dtTrackableItem As DataTable
    Dim dtProductClassTracking As DataTable
    Dim dtProductClass As DataTable
    Dim dtTrackableItemDespatch As DataTable
    Dim dtInventory As DataTable
    Dim dtInventoryNew As DataTable
    Dim dtInventoryContainernew As DataTable
    Dim dtInventoryContainer As DataTable

    ''' <summary>
    ''' The integer IDs declared here start at 0, so code reading one before it is set gets 0 rather
    ''' than an error.
    ''' </summary>
    Dim meMode As enumMode
    Dim miOrderStatusTypeID As Integer
    Dim iDespatchID As Integer
    Dim miSupplierReturnID As Integer
    Dim iReturnSiteID As Integer
    Dim iSaleChannelID As Integer
    Dim iStockSiteID As Integer
    ''' <summary>
    ''' Shared means a single value is held for the class as a whole. Every instance of the form
    ''' reads and writes the same number, and the value persists after a form closes.
    ''' </summary>
    Public Shared miTempDespatchDetailID As Integer
    ''' <summary>
    ''' Decimal keeps currency totals exact; a Double would drift, for example giving
    ''' 0.30000000000000004 for 0.1 + 0.2.
    ''' </summary>
    Dim mdecDespatchTotal As Decimal
    Dim mdecDespatchTax As Decimal
    ''' <summary>
    ''' These Boolean flags all start as False until code sets them.
    ''' </summary>
    Dim bMergeQuestioned As Boolean
    Dim bMerge As Boolean
    Dim blSaveComplete As Boolean
    ''' <summary>
    ''' As a Shared field, this completion flag is common to all open instances of the form, so one
    ''' form can change the value another form later reads.
    ''' </summary>
    Public Shared blCurrentCompletionStatus As Boolean
    Dim bEnableNew As Boolean
    ''' <summary>
    ''' The array is declared without a size, so it stays Nothing until code assigns a byte array to
    ''' it.
    ''' </summary>
    Dim tsOriginalTimeStamp() As Byte

#End Region

End Class
