' Defines the fields and cleanup for a form derived from frmBase. The Dispose override releases
' the component container, and the form declares Windows Forms controls (panels, text boxes,
' checked lists, tab pages, a grid, a date picker and buttons). It also holds private DataTable,
' DataSet, ID, flag and amount fields that keep the form's working state. The WithEvents controls
' are where event handlers attach, and the private fields are state shared by every member of the
' class. Option Compare Text makes string comparisons written in this file case-insensitive,
' ordered by the system locale's text rules.
Option Compare Text

Imports Salestar
Imports Calritro.View.Common
Imports System.Collections.Generic
Imports System.Data
Imports Salestar.Bussiness.Repair
Imports callarel.frmSelectReasonForReturn
Imports Calritro.View
Imports Salestar.AuthenticationManager
Imports Salestar.Stock
Imports Calritro.View.Customer
Imports Calritro.View.UserControls
Imports Salestar.TaxManager
Imports Salestar.PickListMaintenance
Imports Salestar.Sales
Imports Salestar.Bussiness.Sale
Imports Salestar.StockTransfer
Imports Salestar.ConnectionManager
Imports Salestar.ChangeStockItemNewCondition
Imports Salestar.Bussiness.StockManager
Imports Salestar.SaleManager
Imports Salestar.ProductManager
Imports Salestar.EstimateManager
Imports Salestar.Bussiness

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAddRemoveConnectionComponent
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base class still disposes even if releasing the component
        ' container throws.
        Try
            ' disposing is False when this runs during finalization, when other managed objects
            ' may already be finalized, so the container is released only on an explicit Dispose.
            ' The Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last, so frmBase releases its own resources after this form's components are
            ' gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls with Handles clauses, and assigning a new
    ''' control to one of these fields moves those handlers to the new control. Friend scope makes
    ''' the controls reachable from any code in the same assembly.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents pnlComponents As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTariff As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHandsetName As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSimCard As System.Windows.Forms.TextBox
    Friend WithEvents tcComponents As System.Windows.Forms.TabControl
    Friend WithEvents tpAddons As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTariffOptions As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkServices As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tpInsuarance As System.Windows.Forms.TabPage
    Friend WithEvents txtConnectionDate As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents chkInsurance As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lnkDealer As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDealer As System.Windows.Forms.Label
    Friend WithEvents lnkCustomer As System.Windows.Forms.LinkLabel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtServiceProvider As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNetwork As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Written with its full name, so this field is the Calritro.View.Common ToolTip type whatever
    ''' other ToolTip types the imports make visible.
    ''' </summary>
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents btnChangeTarrif As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents dtpEffectiveDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tpAdvance As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAddtionalCommission As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dgvAddtionalcommission As System.Windows.Forms.DataGridView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCommissionreference As System.Windows.Forms.TextBox
    Friend WithEvents lblMandatoryStar As System.Windows.Forms.Label
    Friend WithEvents btnChangeConnectionDate As System.Windows.Forms.Button
    Friend WithEvents chkRemainExistingCashback As System.Windows.Forms.CheckBox

#Region "Variables"

    ''' <summary>
    ''' Each DataTable and DataSet field starts as Nothing until assigned, so any member that reads
    ''' one before it is filled must expect Nothing.
    ''' </summary>
    Private dtConnection As DataTable
    Private dtConnectionComponent As DataTable
    Private dtConnectionComponentCommission As DataTable
    Private dtConnectionComponentCashBack As DataTable
    Private dtInsurance As DataTable
    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtConnectionDefinitionComponentProductClass As DataTable
    Private dtProduct As DataTable
    Private dtProductClass As DataTable
    Private dtTrackableItem As DataTable
    Private dsChanges As DataSet
    Private dsReturn As DataSet

    'Variable used to hold the ConnectionID passed to this MODULE
    Private iConnectionID As Integer
    ''' <summary>
    ''' Integer ID fields read 0 until assigned, so a 0 here cannot be told apart from an ID that
    ''' was never set.
    ''' </summary>
    Private iCustomerID As Integer
    Private miDealerID As Integer
    Private iConnectionDefinitionID As Integer
    Private iNetworkID As Integer
    Private iServiceProviderID As Integer
    Private iConnectionTypeID As Integer
    ''' <summary>
    ''' Boolean flags start as False until a member sets them.
    ''' </summary>
    Private bNonMobileConnection As Boolean
    Private bIsLoadingConnection As Boolean
    Private sToolTipTitle As String
    Private dtProductPrice As DataTable
    Private dtProductBarcode As DataTable
    Private dtProductClassTracking As DataTable
    Private mdsExchangeItem As DataSet
    Private mdsExistingSaleOder As DataSet
    Private mdsOriginalConnection As DataSet
    Private dsAutoDespatchSaleData As DataSet
    Private dsInvoiceChanges As DataSet
    Private mdsSaleReturn As DataSet
    Private miSaleOrderID As Integer
    Private iInvoiceID As Integer
    Private iSaleOrderDetailID As Integer
    Private iConnectionComponentID As Integer

    ''' <summary>
    ''' As a Public field, this array can be replaced or changed by code outside the class. It is
    ''' Nothing until assigned, so a loop over it needs a Nothing check first. An assigned empty
    ''' array has length 0 and upper bound -1.
    ''' </summary>
    Public iSelectedProductIDs() As Integer

    Private dtExchangeTrackableItem As DataTable
    Private iOriginalSaleOrderIDForReturnSale As Integer
    ''' <summary>
    ''' Decimal holds base-10 amounts exactly, so adding currency values gains no binary rounding
    ''' error. The field starts at 0D.
    ''' </summary>
    Private dOriginalSaleOrderInvoiceBalance As Decimal
    Private bIsConnection As Boolean
    Private dtSaleOrder As DataTable
    Private dtSaleOrderItem As DataTable
    Private dtSaleOrderDetail As DataTable
    Private dtInvoice As DataTable
    Private dtInvoiceDetail As DataTable

    Private dtInventory As DataTable
    Private dtInventoryClone As DataTable
    Private dtInventoryAudit As DataTable
    Private dtInventoryAuditDetail As DataTable
    Private dtSaleOrderDetailReturn As DataTable
    Private iChannelID As Integer
    Private iInvoiceAddressID As Integer
    Private iDeliveryAddressID As Integer
    ''' <summary>
    ''' These amounts start at 0D. Any code that accumulates into them adds onto whatever an earlier
    ''' use left unless it resets them first.
    ''' </summary>
    Private dTotal As Decimal
    Private dSubTotal As Decimal
    Private dTotalTax As Decimal
    Private dTotalDiscount As Decimal
    Private dRestockingFee As Decimal

    Private dtAdditionalCommissionProduct As DataTable
    Private dtProductCategoryCommissionRule As DataTable
    Private dtProductCategoryLevelCommission As DataTable
    Private dtProductCategoryLevelCommissionElement As DataTable

    ''' <summary>
    ''' Like the other ID fields, this reads 0 until a member stores a value.
    ''' </summary>
    Private iExistingActiveSaleOrderDetailID As Integer

    ''' <summary>
    ''' Starts False, and keeps whatever value was last stored until a member changes it.
    ''' </summary>
    Private bManuallyAdded As Boolean
    Private iReturnedSaleOrderDetailID As Integer

#End Region

End Class
