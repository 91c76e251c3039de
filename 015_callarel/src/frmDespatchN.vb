' Holds the designer part of a partial form class derived from frmBase. It releases the designer
' component container on disposal and declares the screen's WithEvents controls. It also declares
' the datasets, data tables, IDs, flags and counters the form keeps as state. Only dsData gets a
' value here, so every other field starts at its type's default: Nothing, False, 0 or the minimum
' Date. Shared fields hold one value for the whole application, not one per form.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Math
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Web.HttpUtility
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.StartPanel
Imports Guifreaks.NavigationBar
Imports Calritro.Reports
Imports System.ComponentModel
Imports BarTender
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDespatchN
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call, not finalization, so only then are
        ' managed components released; components stays Nothing when the designer created no
        ' container-owned components, hence the guard.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs after the components are released and on both the disposing and finalizing paths,
        ' so the base form always gets to free its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses on these controls receive their events;
    ''' reassigning a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents lblDisplayInternalNotes As System.Windows.Forms.Label
    Friend WithEvents txtSaleInvoiceNote As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSaleInternalNote As System.Windows.Forms.TextBox
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents btnUndoConnect As System.Windows.Forms.Button
    Friend WithEvents dtCustomerReceivedDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblCustomerReceivedDate As System.Windows.Forms.Label
    Friend WithEvents btnCustomerReceived As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared as callarel.NumericTextBox rather than a plain TextBox, so this field can only hold
    ''' that control type.
    ''' </summary>
    Friend WithEvents txtweight As callarel.NumericTextBox
    Friend WithEvents lblCustomerDeliveryStatus As System.Windows.Forms.Label
    Friend WithEvents cmbCustomerDeliveryStatus As System.Windows.Forms.ComboBox
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents chkDocument As System.Windows.Forms.CheckBox
    Friend WithEvents btnBatch As System.Windows.Forms.Button
    ''' <summary>
    ''' Typed as Calritro.View.Common.ToolTip, not the Windows Forms ToolTip class.
    ''' </summary>
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents btnScanBatch As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDeliveryAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblSaleReference As System.Windows.Forms.LinkLabel
    Friend WithEvents btnTrackableRangeSelect As System.Windows.Forms.Button

    ' Localise header titles
    Private strHeaderMainTitle As String
    Private strHeaderDetailTitle As String
    Private strCompleteStatusIncomplete As String
    Private strCompleteStatusComplete As String
    Private mbPickListRequire As Boolean
    Private bVirtual As Boolean
    ''' <summary>
    ''' A Date field defaults to DateTime.MinValue, so comparisons against it before assignment see
    ''' the earliest possible date rather than Nothing.
    ''' </summary>
    Private LastAccountStatementPrintDate As Date
    Private dtSaleOrderItemCopy As DataTable
    Public bInvoicesMerged As Boolean
    Private bMergeInvoices As Boolean
    Private dsCustomerData As DataSet
    Public bInvoiceAfterDespatch As Boolean
    Private bConnectAfterDispatch As Boolean
    Private mbVATRule As Boolean
    Private mbPendingDocumentPrintingSystemSetting As Boolean
    Private miButton As String
    Private mIsbatchSelect As Boolean
    Private mdtBatch As DataTable
    Private mIsScanBatchOption As Boolean
    Private mdtScanBatchOption As DataTable
    Private bDespatchQtyAvailable As Boolean

    ''' <summary>
    ''' An enum field starts at the member whose value is 0 until assigned.
    ''' </summary>
    Private meInitiationType As enumInitiationType

    '// Datasets
    Public dsDespatch As DataSet
    ''' <summary>
    ''' A second DataSet reference; holding a separate copy depends on how it is assigned, since
    ''' assigning dsDespatch directly would only alias the same object.
    ''' </summary>
    Public dsDespatchCopy As DataSet
    Public dsSaleLocal As DataSet
    Public dsLookups As DataSet
    Public dsDespatchLabelPrint As DataSet
    Public dsInventory As DataSet
    Public dsNewInventory As DataSet
    Public dsTrackableItemDespatch As DataSet

    '// DataTables Set

    Private dtDespatchedTrackableNumbers As DataTable
    Private dtDespatchDetailInitaiallyLoaded As DataTable
    Private dtSaleOrder As DataTable
    Private dtSaleOrderItem As DataTable
    Private dtSaleOrderDetail As DataTable
    Private dtConnection As DataTable
    Private dtConnectionComponent As DataTable
    Private dtConnectionComponentCommission As DataTable
    Private dtConnectionComponentCashBack As DataTable
    Private dtInventoryAudit As DataTable
    Private dtInventoryAuditDetail As DataTable
    Private dtInvoice As DataTable
    Private dtInvoiceDetail As DataTable
    Private dtCreditCheck As DataTable
    Private dtDisregardConnection As DataTable
    Private dtDisregardConnectionComponents As DataTable
    Private dtProduct As DataTable
    Private dtProductBarcode As DataTable
    Private dtTrackableItem As DataTable
    Private dtProductClassTracking As DataTable
    Private dtProductClass As DataTable
    Private dtTrackableItemDespatch As DataTable
    Private dtInventory As DataTable
    Private dtInventoryNew As DataTable
    Private dtInventoryContainer As DataTable
    Private dtInventoryContainerNew As DataTable

    ''' <summary>
    ''' Like meInitiationType, starts at the enum member with value 0.
    ''' </summary>
    Private meMode As enumMode

    Private miOrderStatusTypeID As Integer
    Private iDespatchID As Integer
    Private iSaleID As Integer
    Private iSaleSiteID As Integer
    Private iSaleChannelID As Integer
    Private iStockSiteID As Integer
    '// To Despatch N items from Recipt N items fullfilled from different site
    Private iFulfillmentSiteID As Integer
    ''' <summary>
    ''' Shared, so one value is seen and changed by every instance of this form; a second open form
    ''' shares it.
    ''' </summary>
    Public Shared miTempDespatchDetailID As Integer

    Private mdecDespatchTotal As Decimal
    Private mdecDespatchTax As Decimal
    Private bMergeQuestioned As Boolean
    Private bMerge As Boolean
    Private Connect As Boolean
    Private blSaveComplete As Boolean
    ''' <summary>
    ''' Shared like the counters below, so the completion status and document counts set by one form
    ''' instance are visible to all others.
    ''' </summary>
    Public Shared blCurrentCompletionStatus As Boolean
    Public Shared iNoOfDespatchNotes As Integer
    Public Shared iNoOfInvoices As Integer
    Public Shared iNoOfCashBackVouchers As Integer
    Public Shared iNoOfTermsAndCons As Integer
    Public Shared iNoOfConnectionlist As Integer
    Public Shared iNoOfConnections As Integer

    Private CustomerID As Integer

    Private bRefreshWhenClosing As Boolean

    ''' <summary>
    ''' The only field created with New, so it is usable as soon as the form is constructed; the
    ''' other DataSet fields are Nothing until assigned.
    ''' </summary>
    Private dsData As New DataSet
    Private dsCompanyData As DataSet
    Private dsSavedInvoice As DataSet
    Private mdsConnetedConnections As DataSet
    Private sError As String
    Private bEditDespatchDate As Boolean
    Private bCancelling As Boolean
    Private bSingleInvoice As Boolean
    Private bUpdateCustomerReceived As Boolean
    Private bShowCustomerReceived As Boolean
    Private mbExpandBinBulk As Boolean
    ''' <summary>
    ''' Shared flag read and written across all form instances, like the export path and template
    ''' fields that follow.
    ''' </summary>
    Public Shared bExportSerials As Boolean
    '//TO export Despatch serial numbers
    Public Shared sExportFilePath As String
    ''' <summary>
    ''' Defaults to False and, being Shared, keeps its last value for the life of the application
    ''' rather than resetting per form.
    ''' </summary>
    Public Shared bFilePathNotExists As Boolean
    Private sDespatchReference As String
    Private bVerifiedUserRights As Boolean
    Public Shared bDespatchLetterPrint As Boolean
    ''' <summary>
    ''' Shared Integer, so it starts at 0 for the application and is not reset when a new form
    ''' opens.
    ''' </summary>
    Public Shared iTemplateID As Integer

End Class
