Option Compare Text

Imports Calritro.View.Common.Helpers
Imports Calritro.View.Repair
Imports Calritro.View.StaffCommission
Imports callarel.wsi
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Commission
Imports Calritro.View.Presenter

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPurchaseOrder : Inherits ReportPageBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents cmbAddressInvoice As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents lblCompleteStatus As System.Windows.Forms.Label
    Friend WithEvents pnlStatusDisplay As System.Windows.Forms.Panel
    Friend WithEvents chkStatusApproved As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatusSettled As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatusReceived As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatusSupplierResponded As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatusSentToSupplier As System.Windows.Forms.CheckBox
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents lblTotalTax As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmount As System.Windows.Forms.Label
    Friend WithEvents lblTotalGrand As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents pnlStatusButtons As System.Windows.Forms.Panel
    Friend WithEvents tsActions As System.Windows.Forms.ToolStrip
    Friend WithEvents tssbAction As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiAuthorize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiResponded As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFinalise As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCancelRemainder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveIncomplete As System.Windows.Forms.Button
    Friend WithEvents chkStatusSupplierConfirmed As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDeliveryMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblSupplierRespondedStatus As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSupplierResComments As System.Windows.Forms.Label
    Friend WithEvents lblSupResStatus As System.Windows.Forms.Label
    Friend WithEvents lblSupProductCodeEditMsg As System.Windows.Forms.Label
    Friend WithEvents txtReserveComment As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chkReserveOrder As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblReversedBy As System.Windows.Forms.Label
    Friend WithEvents tsmiReject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSupSearch As System.Windows.Forms.Button
    Friend WithEvents lblReversCharge As System.Windows.Forms.Label
    Friend WithEvents txtSaleReference As System.Windows.Forms.TextBox
    Friend WithEvents lblSaleReference As System.Windows.Forms.Label
    Friend WithEvents txtAddressDelivery As System.Windows.Forms.TextBox
    Friend WithEvents cmbAddressDelivery As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkNoVAT As System.Windows.Forms.CheckBox

#Region "class constants"
    ''' <summary>
    ''' These captions are compile-time constants rather than resource strings, so changing one
    ''' means changing code.
    ''' </summary>
    Private Const strHeaderMainTitle As String = "Main" 'Panel header caption
    Private Const strHeaderDetailTitle As String = "Advanced" 'Panel header caption
    Private Const strHeaderNotesTitle As String = "Notes" 'Panel header caption

#End Region


#Region "Class Variables"

    'Complete Status captions

    ''' <summary>Dataset containing supplier(s) costs for product(s) contained in this purchase order</summary>
    Private mdsProductSupplierCost As DataSet

    ''' <summary>
    ''' Reference fields such as these datasets are Nothing until filled, and anything reading them
    ''' before that must check.
    ''' </summary>
    Private mdsDeliverymethod As dataset

    ''' <summary>
    ''' An array field is Nothing until assigned, so any code that indexes it must allow for that.
    ''' </summary>
    Private outPurchaseOrderLoadObeject() As Object

    Private intCountryIDSentToService As Integer


    Private dsSite As DataSet


#End Region

    ''' <summary>
    ''' Unlike most of the state here, this is a public field, so code outside the form can read or
    ''' set it directly. It starts at 0 until assigned.
    ''' </summary>
    Public StockTransferID As Integer

#Region "Declarations"

    '-- Get default dataset from DisplayMain for the form
    Public dsMain As DataSet
    ''' <summary>
    ''' These are public like dsMain, so callers can replace them. Each stays Nothing until
    ''' assigned, and code using them must allow for that.
    ''' </summary>
    Public dsMainCopy As DataSet
    Public dsLookups As DataSet

    Private vwAddressDelivery As DataView
    Private vwSupplier As DataView

    '-- Used to store the mode which the form is currently in
    Private meMode As enumMode

    'Order status type ID - used to track the current order status type ID value for this order
    Private miOrderStatusTypeID As Integer
    '-- Define members to receive, store & forward data
    Private iCountryID As Integer
    ''' <summary>
    ''' Integer fields start at 0 until set.
    ''' </summary>
    Private iPurchaseOrderID As Integer

    'Authorise order amount - used for triggering the "authorise" action
    Private decPOAuthorisationAmount As Decimal

    'total amount on PO; used in check against authorise amount permitted
    Private mdecPOTotal As Decimal
    Private mdecPOTax As Decimal
    ''' <summary>
    ''' This is a Decimal like the totals, so rates and amounts combine without floating-point
    ''' rounding.
    ''' </summary>
    Private decDeliveryVATRate As Decimal 'holds VATRate value of delivery calculated when check VAT on delivery

    'Flag to check whether stock fulfilled from various sites. If
    ' there are different sites for the product then the stock fulfilment
    ' should not be permitted.
    Private blPOAuthorisationAllowed As Boolean

    '-- Properties used to drive the form
    Private bIsRejected As Boolean
    ''' <summary>
    ''' Public, so code outside the form can supply the reason. It is Nothing, not an empty string,
    ''' until assigned.
    ''' </summary>
    Public sPORejectionReason As String

    '-- report which will be used to store the report name to display
    'for this supplier order
    Public oReport As ReportDocument
#End Region

#Region "Flag to store current status of purchase order complete status"

    ''' <summary>
    ''' This value will store whether or not the current purchase order has been declared ready for sending to the supplier as having passed
    ''' all data value (e.g., products contained in the supplier order, pricing, quantities, etc.) checks
    ''' </summary>
    ''' <remarks></remarks>
    Private blCurrentCompletionStatus As Boolean

#End Region

    ''' <summary>
    ''' Int16 holds values only from -32768 to 32767. A larger response or confirmation ID cannot be
    ''' stored in these fields.
    ''' </summary>
    Private iSupResponseID As Int16
    Private iSupConfirmedID As Int16
    Private strSupRespondComments As String
    Private strSupOrderNo As String
    Private strFullfilmentSupplierOrderNo As String

#Region "Country Code"

    ''' <summary>DataSet to store countries and their related parameters</summary>
    ''' <remarks></remarks>
    Private mDScountries As DataSet

    Private TPointSupplierID As Integer
    ''' <summary>
    ''' These are plain String fields held for the lifetime of the form.
    ''' </summary>
    Private mUserName As String
    Private mPassWord As String

#End Region

    Private dtTpointSuppilers As DataTable

#Region "Action status"

    ''' <summary>
    ''' Hold current state of the action buttons.
    ''' </summary>
    Private meActionStatus As enumActionStatus

#End Region

    ''' <summary>
    ''' One viewer reference is held per form, so each new assignment replaces the previous
    ''' reference.
    ''' </summary>
    Private oReportView As frmReportViewer

#Region "Edit Purchase Order Data"
#End Region

    Private bPOwithoutVATAllowed As Boolean
    Private SysSettingPOCreationgWithoutVAT As Boolean

#Region "Dispose"
    ''' <summary> 
    ''' Dispose control resources
    ''' </summary>
    ''' <param name="disposing">Dispose all controls?</param>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the designer's components container is released here, and only on the explicit
        ' Dispose path. When the finaliser runs, disposing is False, and other managed objects may
        ' already have been collected, so they are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form must be disposed on both paths. This call therefore sits outside the If
        ' and runs after the child components are released.
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
