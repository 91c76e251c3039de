' Holds the designer-managed half of a Windows Forms dialog built on frmBase: its disposal, its
' controls and its private working state. The controls include panels, a network list, connection,
' business type and manufacturer filter combos, and a tab control with a deals tab and a matrix
' tab holding a grid. There are also a channel checklist, search text boxes with buttons, VAT
' checkboxes and a regenerate button. The fields record the current network, handset, tariff and
' product, money amounts, and DataTables grouped by matrix, sale order, connection, insurance,
' proof and credit check.
Imports CalritroCustomParameter.CustomParameter.Customer


Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports sscode.SSCode
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Calritro.BusinessLayer.Domain
Imports Calritro.BusinessLayer.DBAccess
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDealsandMatrix
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer adds no container-based parts, so the check
        ' avoids a null reference; when disposing is False, as on the finalizer path, managed
        ' objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on every path so that frmBase and the underlying Form release their
        ' own resources and window handle.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets event procedures elsewhere in this partial class
    ''' attach to them through Handles clauses, and rebinding a field moves those handlers to the
    ''' new instance.
    ''' </summary>
    Friend WithEvents pnlActions As System.Windows.Forms.Panel
    Friend WithEvents pnlSelection As System.Windows.Forms.Panel
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlNetwork As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lstNetwork As System.Windows.Forms.ListBox
    Friend WithEvents pnlTypes As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkHideUnavailableHandset As System.Windows.Forms.CheckBox
    Friend WithEvents cboManufacture As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboBusinessType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboConnectionType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tcDealsandMatrix As System.Windows.Forms.TabControl
    Friend WithEvents tpDeals As System.Windows.Forms.TabPage
    Friend WithEvents tpMatrix As System.Windows.Forms.TabPage
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fcpDeal As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents clbChannels As System.Windows.Forms.CheckedListBox
    Friend WithEvents pnlChannel As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' The tooltip is typed to Calritro.View.Common.ToolTip, not System.Windows.Forms.ToolTip, so
    ''' its members come from that class.
    ''' </summary>
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSearchHandset As System.Windows.Forms.TextBox
    Friend WithEvents lblSearchForProduct As System.Windows.Forms.Label
    Friend WithEvents lblSearchForHandset As System.Windows.Forms.Label
    Friend WithEvents txtSearchProduct As System.Windows.Forms.TextBox
    Friend WithEvents btnSearchHandsetTariff As System.Windows.Forms.Button
    Friend WithEvents btnSearchDeals As Button
    Friend WithEvents lblSearchDeals As Label
    Friend WithEvents txtSearchDeals As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludingVATDeals As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludingVAT As System.Windows.Forms.CheckBox
    Friend WithEvents btnRegeneratecombinations As System.Windows.Forms.Button

#Region "Variable   "

#Region "Common Variable"

    ''' <summary>
    ''' Decimal fields at class level start at zero, so any sale limit or margin compared before
    ''' assignment is 0.
    ''' </summary>
    Private mdSaleLimit As Decimal
    Private mdMinimumMargin As Decimal
    Private miSaleChannel As mCommon.SaleOrderChannel
    Private miStcockSiteID As mCommon.SaleOrderChannel

    Private mbIsEditing As Boolean
    Private mbConnectionProofMandatory As Boolean
    Private mbIsCv2AvsMandetory As Boolean
    Private mbPORecieved As Boolean

    ''' <summary>
    ''' These Integer IDs default to 0 until a selection sets them, so 0 is what unset state reads
    ''' as.
    ''' </summary>
    Private iNetworkID As Integer
    Private iServiceProviderID As Integer

    Private iHandsetID As Integer
    Private iTariffID As Integer
    Private iProductID As Integer

    Private iCustomerID As Integer
    ''' <summary>
    ''' The array is declared without bounds and stays Nothing until assigned, so reading its Length
    ''' before then throws.
    ''' </summary>
    Private iSelectedProductIDs() As Integer

    ''' <summary>
    ''' The handset and tariff amounts are Decimal like the limits above and also start at zero.
    ''' </summary>
    Private dHandsetCommission As Decimal
    Private dHandsetCashBack As Decimal
    Private dHandsetPrice As Decimal
    Private dTariffCommission As Decimal
    Private dTariffCashBack As Decimal
    Private dTariffPrice As Decimal
    ''' <summary>
    ''' A Boolean field defaults to False until it is set.
    ''' </summary>
    Private bDisplayGP As Boolean

#End Region

#Region "Data Table"

#Region "Matrix"
    ''' <summary>
    ''' Every DataTable field here is Nothing until the form fills it, so use before loading throws
    ''' a NullReferenceException.
    ''' </summary>
    Private dtMatrix As DataTable
    Private dtProduct As DataTable
    Private dtTrackableItem As DataTable
    Private dtProductClassTracking As DataTable
    Private dtProductClass As DataTable
    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtConnectionDefinitionComponentProductClass As DataTable
#End Region
#Region "Sale Order"
    Private dtSaleOrder As DataTable
    Private dtSaleOrderDetail As DataTable
    Private dtSaleOrderItem As DataTable
#End Region
#Region "Connection"
    Private dtConnection As DataTable
    Private dtConnectionComponent As DataTable
    Private dtConnectionComponentCommission As DataTable
    Private dtConnectionComponentCashBack As DataTable
#End Region

#Region "Insurance"
    Private dtInsurance As DataTable
#End Region

#Region "Proof"
    Private dtProof As DataTable
    Private dtProofConnection As DataTable
    Private dtProofCustomer As DataTable
#End Region

#Region "Credit Check"
    Private dtCreditCheck As DataTable
#End Region

    Private dtSaleOrderDetailsTemp As DataTable
    ''' <summary>
    ''' The DataSet is a separate field from the DataTables and also starts as Nothing.
    ''' </summary>
    Private mdsCustomerReturn As DataSet
    Private mbExcludeTax As Boolean
    ''' <summary>
    ''' The custom deal panel reference is Nothing until a panel is created and assigned.
    ''' </summary>
    Private mCustomPanel As Calritro.View.Common.CustomDealPanel
#End Region

    ''' <summary>
    ''' This array of wsReference.ReferenceData is unallocated until assigned, just like
    ''' iSelectedProductIDs.
    ''' </summary>
    Private btArrayMain() As Calritro.View.Common.wsReference.ReferenceData

    ''' <summary>
    ''' Dim at class level declares a Private field, and Size is a structure, so this starts as
    ''' width 0 and height 0 rather than Nothing.
    ''' </summary>
    Dim sizePreviewMaxSize As Size

    ''' <summary>
    ''' The channel string is Nothing until set, so string methods called on it before then throw.
    ''' </summary>
    Dim msChannel As String

#End Region

End Class
