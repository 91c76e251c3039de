' Designer-side partial of a form derived from frmBase, used to edit the financial details of a
' sale order line. It declares the checkboxes, currency text boxes, group boxes and commission
' grid, and the private fields for data tables, record IDs, Decimal amounts and flags, none of
' which are used in this file. Dispose frees the designer's component container and then always
' hands off to the base form.
Option Explicit On
Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmB2BFinancialDetailEdit
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets handler methods attach to their events through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents chkCost As System.Windows.Forms.CheckBox
    Friend WithEvents gbxPrice As System.Windows.Forms.GroupBox
    Friend WithEvents chkPrice As System.Windows.Forms.CheckBox
    Friend WithEvents pnlProduct As System.Windows.Forms.Panel
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkVat As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDiscount As callarel.CurrencyTextBox
    Friend WithEvents txtPrice As callarel.CurrencyTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCost As callarel.CurrencyTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCashBack As callarel.CurrencyTextBox
    Friend WithEvents btnPaymentTerms As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grCashBackDiscount As System.Windows.Forms.GroupBox
    Friend WithEvents txtCashBackDiscountAvalicableAmount As callarel.CurrencyTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCashBackDiscount As callarel.CurrencyTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents gbxCommission As System.Windows.Forms.GroupBox
    Friend WithEvents dgvCommission As System.Windows.Forms.DataGridView
    Friend WithEvents chkCommission As System.Windows.Forms.CheckBox

#Region "member variables"
    ''' <summary>
    ''' Private DataTable fields holding product, sale order detail, connection and commission data;
    ''' they are only declared here.
    ''' </summary>
    Private dtProductList As DataTable
    Private dtSaleOrderDetail As DataTable
    Private dtConnection As DataTable
    Private dtConnectionComponent As DataTable
    Private dtConnectionComponentCommission As DataTable
    Private dtProduct As DataTable
    Private dtProductCommission As DataTable

    ''' <summary>
    ''' Integer record IDs start at 0 until assigned.
    ''' </summary>
    Private miMainConnectionID As Integer
    Private miConnectionDefinitionID As Integer
    Private miSaleOrderDetailID As Integer
    Private miProductID As Integer
    Private miProductCategoryID As Integer
    Private miSupplierID As Integer
    Private miEmployeeID As Integer
    Private miPriceTypeID As Integer

    ''' <summary>
    ''' Amounts are kept as Decimal so currency values avoid binary floating-point rounding.
    ''' </summary>
    Private dTaxRate As Decimal
    Private dPrice As Decimal
    Private dPriceWithVAT As Decimal
    Private dDiscount As Decimal
    Private dDiscountWithVAT As Decimal
    Private dCost As Decimal
    Private dCashBack As Decimal
    Private dCashBackDescount As Decimal
    Private dCashBackDiscountAmount As Decimal

    ''' <summary>
    ''' Boolean flags default to False until set.
    ''' </summary>
    Private mbHasRights As Boolean
    Private mbIsConnectable As Boolean
    Private mbExcludeVat As Boolean  'Variable to check the request is for excluding VAT
    Private mbIsCommisionStructureChanged As Boolean
    Private miProductTypeID As Integer


    Private bAllowCashBackDiscount As Boolean

    Private iSaleStatusID As Integer
    Private iSaleOrderID As Integer
    Private dCurrentDealKitFundAmount As Decimal
    Private bAllowUtilizeKitFundFromSameSaleOrder As Boolean
    Private dPreviousDealsKitFundAmount As Decimal
    Private bShowTotalForProductLineLabel As Boolean
    Private mbKitFundProductwithVat As Boolean

    Private TaxRuleID As Integer
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even if disposing the
        ' components throws.
        Try
            ' Components are released only when disposing is True, which is the explicit Dispose
            ' call rather than finalization. The Nothing check covers forms where the designer
            ' never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
