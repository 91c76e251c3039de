' Declares one part of a Windows form that inherits frmBase: its labels, panels, radio buttons and
' combo boxes, fixed type ids, and the datasets, flags, counters and money totals the form keeps
' while it is open. The constructor builds the controls, and Dispose releases the component
' container before handing off to the base class. Option Compare Text makes string comparisons and
' Like in this file ignore case, so "ABC" = "abc" is True.
Option Compare Text

Imports callarel.clsCommon
Imports callarel.clsUtility
Imports callarel.clsDealerReturnReceive
Imports callarel.clsEnum
Imports callarel.clsSalesOrder
Imports callarel.clsSalesInvoice
Imports callarel.clsInventory
Imports callarel.clsPickLocationDetails
Imports callarel.clsSales
Imports callarel.clsCreditNote
Imports callarel.clsConstant
Imports callarel.clsItem
Imports callarel.clsSerialNumber
Imports System.Math
Imports callarel.clsMisc

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDealerReturnReceiveNew
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method in this class attach to these controls' events with a Handles
    ''' clause.
    ''' </summary>
    Friend WithEvents lblCurrencyMsg As System.Windows.Forms.Label
    Friend WithEvents pnlFooterMain As System.Windows.Forms.Panel
    Friend WithEvents pnlBinBulk As System.Windows.Forms.Panel
    Friend WithEvents optBulkArea As System.Windows.Forms.RadioButton
    Friend WithEvents optBinLocation As System.Windows.Forms.RadioButton
    Friend WithEvents cmbBinLocation As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBulkArea As System.Windows.Forms.ComboBox
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblReceivedProducts As System.Windows.Forms.Label
    Friend WithEvents lblDelivaryCost As System.Windows.Forms.Label
    Friend WithEvents lblReceivedValue As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents txtScanItem As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label

#Region " Declarations "

    ''' <summary>
    ''' Being Const, these ids are fixed at compile time and shared by every instance of the form.
    ''' </summary>
    Const iSaleObjectTypeID As Integer = 6
    Const iCreditNoteObjectTypeID As Integer = 33
    ' Instantiate the objects to be used.
    Private dsCourier As DataSet
    Private dsDespatchMethod As DataSet
    Private dsBinBulkLocations As DataSet
    Private dsLocation As DataSet
    Private dsReturnReason As DataSet
    Private dsDealerReturnReceive As DataSet
    Private dsCurrencyInfo As DataSet
    Private dsCustomerInfo As DataSet
    Private dsEmptyTables As DataSet
    ''' <summary>
    ''' These start as empty objects, so they can be read before anything is loaded; the DataSet and
    ''' DataTable fields without New stay Nothing until assigned.
    ''' </summary>
    Private dsSaleOrder As New DataSet
    Private dsInvoice As New DataSet
    Private dsInventory As New DataSet
    Private dsPickListData As DataSet
    Private dtBin As New DataTable
    Private dtBulk As New DataTable
    Private dtInventoryContainer As DataTable
    Private dtDeliveryCost As DataTable
    Private dtProduct As DataTable
    ''' <summary>
    ''' Shared, so one array serves every open instance of this form, and a value set by one
    ''' instance is seen by all the others.
    ''' </summary>
    Public Shared drDeliveryCost As DataRow()
    Private bShowBinBulk As Boolean
    Private bFromManager As Boolean = False
    Private bInvoiceAfterDespatch As Boolean = False
    Private bDealerTaxAvaialble As Boolean
    Private bComplete As Boolean = False
    Private bCompleteInvWithoutPrint As Boolean
    Private bLogoNotRequired As Boolean
    Private bDisplayPaymentTermsOnInvoice As Boolean
    Private bDisplayInvoiceDiscount As Boolean
    Private DefaultLocationID As Integer
    Private iDealerReturnID As Integer
    Private iDealerReturnReciveID As Integer
    Private iDealerID As Integer
    ''' <summary>
    ''' Integer counters start at 0, so a total built from them is 0 until something changes them.
    ''' </summary>
    Private QtyExpected As Integer = 0
    Private QtyReceived As Integer = 0
    Private iDealerTaxGroupID As Integer
    Private iDealerCurrencyID As Integer
    Private iInvoiceFormat As Integer
    Private iNumberofCopies As Integer
    Private iSaleOrderID As Integer
    Private sPrinterName As String
    Private sCompanyName As String
    Private sCompanyAddress As String
    Private sRegistration As String
    Private sVatNumber As String
    Private sCompanyRegNumber As String
    ''' <summary>
    ''' Decimal keeps money sums exact in base ten; the FC-prefixed fields are held alongside the
    ''' plain ones as separate totals.
    ''' </summary>
    Private TotalReceivedValue As Decimal
    Private TotalReceivedTax As Decimal
    Private DeliveryCost As Decimal
    Private FCTotalReceivedValue As Decimal
    Private FCTotalReceivedTax As Decimal
    Private dDealerTaxRate As Decimal
    Private dRestockingFee As Decimal
    Private FCdRestockingFee As Decimal
    Private mbUseActualCost As Boolean = False
    ''' <summary>
    ''' Starts at 2 rather than the Integer default of 0.
    ''' </summary>
    Private TaxRuleID As Integer = 2

#End Region

    ''' <summary>
    ''' Every control field is Nothing until InitializeComponent runs, so no control can be used
    ''' before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base class is disposed even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose, and only when a container was
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
