' Declares the designer-managed half of a form derived from frmBase: the controls for entering
' tariff and handset commission amounts, public fields that any holder of the form can set or
' read, and private effective dates, datasets and totals. It also holds the constructor and
' Dispose override. Option Compare Text makes =, <, Like and InStr string comparisons in this file
' case-insensitive, so "ABC" = "abc" is True here but not in other files.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPriceSetup
    Inherits callarel.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents so Handles clauses can attach to it; assigning a new
    ''' control to the field moves those handlers to it automatically.
    ''' </summary>
    Friend WithEvents lblTariffCommissionEle1 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' The tariff group has five CurrencyTextBox inputs, txtTariffCommissionEle1 to 5, each with a
    ''' matching lblTariffExTaxN label.
    ''' </summary>
    Friend WithEvents txtTariffCommissionEle5 As callarel.CurrencyTextBox
    Friend WithEvents lblTariffExTax5 As System.Windows.Forms.Label
    Friend WithEvents txtTariffCommissionEle3 As callarel.CurrencyTextBox
    Friend WithEvents lblTariffExTax1 As System.Windows.Forms.Label
    Friend WithEvents txtTariffCommissionEle2 As callarel.CurrencyTextBox
    Friend WithEvents lblTariffExTax4 As System.Windows.Forms.Label
    Friend WithEvents txtTariffCommissionEle1 As callarel.CurrencyTextBox
    Friend WithEvents lblTariffExTax3 As System.Windows.Forms.Label
    Friend WithEvents txtTariffCommissionEle4 As callarel.CurrencyTextBox
    Friend WithEvents lblTariffExTax2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lnkHistoryTariff As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCommissionHeaderTariff As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpTariffDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkTariff As System.Windows.Forms.CheckBox
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' The handset group mirrors the tariff group, with five inputs and ex-tax labels numbered 1 to
    ''' 5.
    ''' </summary>
    Friend WithEvents txtHandsetCommissionEle5 As callarel.CurrencyTextBox
    Friend WithEvents lblHandsetExTax5 As System.Windows.Forms.Label
    Friend WithEvents txtHandsetCommissionEle4 As callarel.CurrencyTextBox
    Friend WithEvents lblHandsetExTax4 As System.Windows.Forms.Label
    Friend WithEvents txtHandsetCommissionEle3 As callarel.CurrencyTextBox
    Friend WithEvents lblHandsetExTax3 As System.Windows.Forms.Label
    Friend WithEvents txtHandsetCommissionEle2 As callarel.CurrencyTextBox
    Friend WithEvents lblHandsetExTax2 As System.Windows.Forms.Label
    Friend WithEvents txtHandsetCommissionEle1 As callarel.CurrencyTextBox
    Friend WithEvents lblHandsetExTax1 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblHandsetCommissionEle5 As System.Windows.Forms.Label
    Friend WithEvents lblHandsetCommissionEle4 As System.Windows.Forms.Label
    Friend WithEvents lblHandsetCommissionEle3 As System.Windows.Forms.Label
    Friend WithEvents lblHandsetCommissionEle2 As System.Windows.Forms.Label
    Friend WithEvents lblHandsetCommissionEle1 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents chkHandset As System.Windows.Forms.CheckBox
    Friend WithEvents pnlheader As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label

    ''' <summary>
    ''' These are public fields, not properties, so any code holding the form can set them with no
    ''' validation or change notification.
    ''' </summary>
    Public iHandsetID As Integer
    Public iTariffID As Integer
    Public sHandsetName As String
    Public sTariffName As String
    Public sSupplier As String
    Public dDate As Date
    Public iProductID As Integer
    Public iSupplierID As Integer
    Public iNetworkID As Integer
    Public bFuture As Boolean
    Public bFromHandsetTarrif As Boolean
    Public iSelectedOptionID As Integer

    ''' <summary>
    ''' Unassigned Date fields hold Date.MinValue (1/1/0001), so a comparison against such a date
    ''' succeeds for almost any real date.
    ''' </summary>
    Private dHandSetEffectiveDate As Date
    Private dTariffEffectiveDate As Date
    Private dEffectiveDate As Date
    Private dSellingPriceEffectiveDate As Date
    Private dCashBackEffectiveDate As Date
    Private dCommissionEffectiveDate As Date
    Private dPurchaseCostEffectiveDate As Date
    Private dProductEffectiveDate As Date


    ''' <summary>
    ''' DataSet fields start as Nothing and must be assigned before their tables are read.
    ''' </summary>
    Private mdsHandSetTariffPrice As DataSet
    Private mdsHandSetTariffCashBack As DataSet
    Private mdsHandSetTariffCommission As DataSet

    Private mdsProductCommission As DataSet
    Private mdsProductAverageCost As DataSet
    Private mdsProductCashBack As DataSet
    Private mdsProductPrice As DataSet
    Private mdsProductSupplierCost As DataSet

    ''' <summary>
    ''' Both fields are Decimal despite their prefix and start at 0.
    ''' </summary>
    Private iProductCommission As Decimal
    Private iHandSetTariffCommission As Decimal

    ''' <summary>
    ''' Starts False like every Boolean field.
    ''' </summary>
    Private bShownControls As Boolean

    Public bSavedData As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer created no container, so the check avoids a null
        ' call; a finalizer call (disposing False) skips managed cleanup.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs on every path, including when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
