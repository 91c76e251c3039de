' Holds the designer-managed disposal and the field state of a Windows form derived from frmBase.
' Dispose releases the designer component container and then always hands off to the base form.
' The remaining fields are return-order, original-sale, lookup and inventory datasets and tables,
' plus IDs, flags and selection arrays, none of which are set or read here.
Imports System.Math
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConsumerReturnOptions
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form's disposal still runs even if releasing the
        ' components throws.
        Try
            ' Components are released only on an explicit dispose, and the Nothing check covers a
            ' form whose designer never created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to this text box's events through Handles clauses.
    ''' </summary>
    Friend WithEvents txtVAT As CurrencyTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label

#Region "Variable Declaration"

#Region "Variable Declaration_New"

    Private meTempReturnOption As enumReturnOption
    Private meReturnOption As enumReturnOption
    Private iLineID As Integer
    Dim iSaleOrderDetailID As Integer
    Dim iExistingSaleOrderDetailID As Integer
    Dim iTrackableItemID As Integer
    Dim iReturnableQuantity As Integer
    ''' <summary>
    ''' Both selection arrays are declared without bounds, so they stay Nothing until assigned and
    ''' must be checked before indexing or reading Length.
    ''' </summary>
    Dim iSelectedTrackableItemIDs() As Integer
    Dim iSelectedProductIDs() As Integer
    Dim iReturnedProductTypeID As Integer

    Dim iInventoryPreviousLocationID As Integer
    Dim iInventoryPreviousStatusID As Integer
    Dim bReturnableQuantityEditable As Boolean

#End Region

#Region "Variable Declaration_Original"

    ''' <summary>
    ''' These datasets are Public, so code outside the form can read or replace them directly.
    ''' </summary>
    Public mdsReturnOrder As DataSet
    Public mdsLookups As DataSet
    Public mdsOriginalInvoice As DataSet
    Public mdsOriginalSaleOrder As DataSet

    Private iChannelID As Integer

    ''' <summary>
    ''' Every DataTable field starts as Nothing until it is assigned.
    ''' </summary>
    Private dtReturnOrder As DataTable
    Private dtReturnOrderDetail As DataTable
    Private dtReturnOrderItem As DataTable
    Private dtReturnConnection As DataTable
    Private dtReturnConnectionComponent As DataTable

    Private dtOriginalInvoice As DataTable
    Private dtOriginalSaleOrder As DataTable
    Private dtOriginalSaleOrderDetail As DataTable
    Private dtOriginalSaleOrderItem As DataTable
    Private dtOriginalConnection As DataTable
    Private dtOriginalConnectionComponent As DataTable

    Private dtTrackableItem As DataTable
    Private dtInventory As DataTable
    Private dtInventoryAudit As DataTable
    Private dtInventoryAuditDetail As DataTable
    Private dtProduct As DataTable
    Private dtProductClass As DataTable
    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtProductPrice As DataTable

    Dim drAlreadyReturned As DataRow

    Private dtProductClassTracking As DataTable
    Private sExchangedTrackableDetails As String
    Private mdtExchangeTrackableItem As DataTable
    Private miSaleOrderItemID As Integer
    Private miNoOfFormats As Integer
    Private iMaxPeriod As Integer
    Private dtExchangeTrackableFormatList As DataTable

    Private sStockAge As String
    Private bIsTrackable As Boolean
    Private bShowBinBulk As Boolean
    Private iBinBulkPanelHeight As Integer
    Private dsBinBulkLocations As DataSet
    Private dsBin As DataSet
    Private dsBulk As DataSet

    Private bPostDespatch As Boolean

    Private iConnectionDefinitionID As Integer
    Private dtConnectionDefinitionComp As DataTable
    Private dtConnectionDefinitionComponentProductClass As DataTable

    Private dOriginalTaxRate As Decimal
    Private bUseOriginalTaxRate As Boolean
    Public bbtnEditRestockingEnable As Boolean

    Private bExcludeVat As Boolean
    ''' <summary>
    ''' Being Shared, this tax rule ID is one value across all instances of the form, so a change
    ''' made through one form is seen by every other.
    ''' </summary>
    Private Shared iTaxRuleID As Integer

#End Region

#End Region

End Class
