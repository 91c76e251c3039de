' Declares the controls and private state of a repair order form that derives from frmBase and
' implements IRepairOrderView. The state fields are grouped in regions for item sale, receive,
' return, refund, loan issue and replacement. Only the check box and the GroupPane fields are
' declared WithEvents, so only they can have handlers bound through Handles clauses. Dispose
' releases the designer container and then always passes the call to the base form.
Imports BarTender
Imports Calritro.View.RepairOrder
Imports Calritro.View.Presenter.Repair
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Calritro.View.RepairView
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRepairOrder
    Inherits Calritro.View.Common.frmBase
    Implements Calritro.View.RepairView.IRepairOrderView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend fields can be reached from anywhere in the same assembly. They are declared without
    ''' WithEvents, so no Handles clause can attach to their events.
    ''' </summary>
    Friend pnldata As System.Windows.Forms.Panel
    Friend GroupBox1 As System.Windows.Forms.GroupBox
    Friend groupBox2 As System.Windows.Forms.GroupBox
    Friend lblRepairOrderReference As System.Windows.Forms.Label
    Friend label5 As System.Windows.Forms.Label
    Friend lblSacnItemDescription As System.Windows.Forms.Label
    Friend label4 As System.Windows.Forms.Label
    Friend lblInsuranceProduct As System.Windows.Forms.Label
    Friend lblSODate As System.Windows.Forms.Label
    Friend lblInvoiceCost As System.Windows.Forms.Label
    Friend txtDefectNotes As System.Windows.Forms.TextBox
    Friend label9 As System.Windows.Forms.Label
    Friend txtOtherNotes As System.Windows.Forms.TextBox
    Friend label12 As System.Windows.Forms.Label
    Friend lblUser As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike the other controls, this check box is declared WithEvents, so a handler in the class
    ''' can react to its events through a Handles clause.
    ''' </summary>
    Friend WithEvents chkPrintInvoice As System.Windows.Forms.CheckBox

    Private presenter As RepairOrderPresenter

    ''' <summary>
    ''' All six group panes are declared WithEvents so their events can be bound through Handles
    ''' clauses. Assigning a new pane to one of these fields moves those bindings to the new
    ''' instance.
    ''' </summary>
    Private WithEvents itemNotExpectedGP As GroupPane
    Private WithEvents itemReceiveFromCustomerGP As GroupPane
    Private WithEvents customerReplacementGP As GroupPane
    Private WithEvents itemReturnToCustomerGP As GroupPane
    Private WithEvents issueCustomerRefundGP As GroupPane
    Private WithEvents issueLoanItemGP As GroupPane
    Private iSiteShiftID As Integer


#Region "Mode Specific Controls"

#End Region

    Private iSelectedRepairOrderIDToLoad As Integer

    Private drAddedCharges As DataRow()


    Private bAllowToIssueNewLoanItem As Boolean

    'this is used to note if invoice printing is required to do as doing customizable printing failed
    Private bNeededToPrintInvoiceWithoutCustomizable As Boolean
    'this is used to note if Token printing is required to do as doing customizable printing failed
    Private bNeededToPrintTokenWithoutCustomizable As Boolean

    ''' <summary>
    ''' This is the same RepairOrder type as obRepairOrder in the Item Sale region, but it is held
    ''' in a separate field, so the two can refer to different instances.
    ''' </summary>
    Private obRepairOrderBeforeModify As Calritro.View.Common.wsRepairOrderAPI.RepairOrder

    ''' <summary>
    ''' These three separate DataTable fields keep general, card and voucher payment rows apart.
    ''' </summary>
    Private dtPayment As DataTable
    Private dtPaymentCard As DataTable
    Private dtPaymentVoucher As DataTable

    ''' <summary>
    ''' These two Payment fields sit beside obOrderPayment, so the form can hold three Payment
    ''' objects at the same time.
    ''' </summary>
    Private obDipositPayment As Payment
    Private obReturnDipositPayment As Payment
    ''' <summary>
    ''' This will be used to store manualPayment object created from payment screen after selecting "Handle Payment Later" button
    ''' </summary>
    ''' <remarks></remarks>
    Private obOrderPayment As Payment
    Private bSaleOrderActionComplete As Boolean
#Region "Item Search Properties"

    Private obSaleSearchWithItemResult As SaleSearchWithItemResult
    Private iSelectedNewTrackableItemID As Integer
    Private iSelectedNewProductID As Integer

#End Region

#Region "Item Sale Properties"
    Private obRepairOrder As Calritro.View.Common.wsRepairOrderAPI.RepairOrder
    Private iRepairOrderID As Integer
    Private iSelectedRepairOrderItemID As Integer
    Private iCurrentItemNo As Integer
    Private iCustomerID As Integer
    Private sCustomerCode As String
    Private drSaleCustomer As DataRow
    Private iCustomerNoOfPreviousSales As Integer
    Private iUserID As Integer
    Private drSaleOrderDetail As DataRow

    Private obROItems As List(Of SaleSearchWithItemResult)

#End Region

#Region "Item Receive Properties"

    Private iSupplierID As Integer
    Private iNoOfRepairsDone As Integer

#End Region

#Region "Item return Properties"

    Private iLoanPhoneProductID As Integer
    Private iLoanPhoneTrackableItemID As Integer
    Private iLoanPhoneLocationID As Integer

#End Region

#Region "Cusomer Item Refund Properties"

    Private bDepositPaid As Boolean

#End Region

#Region "Issue Loan Item Properties "
    ''' <summary>
    ''' The two loan deposit amounts use Decimal, which keeps money values free of binary
    ''' floating-point rounding.
    ''' </summary>
    Private dLoanPhoneDeposit As Decimal
    Private dLoanPhoneReturnDeposit As Decimal
    Private bDepositReturnPaid As Boolean
#End Region

#Region "Customer Item Replacement Properties"

    Private iCustomerItemReplacedProductID As Integer
    Private iCustomerItemReplacedTrackableItemID As Integer
    Private iCustomerItemReplacedLocationID As Integer

    Private iSupplierItemReplacedProductID As Integer
    Private iSupplierItemReplacedTrackableItemID As Integer
    Private iSupplierItemReplacedLocationID As Integer
    Private dSupplierItemReplacedProductPrice As Decimal

    ''' <summary>
    ''' This array stays Nothing until something assigns it, so code that reads it must allow for a
    ''' null reference.
    ''' </summary>
    Private obSupplierItemReplacedAddedTrackableNumbers As TrackableItemNumber()

    Private iSupplierCreditNoteID As Integer

#End Region

    ''' <summary>
    ''' The designer container is disposed only when disposing is True and it exists. On a finalizer
    ''' call, managed components must not be touched. A form that never created components skips
    ''' this step.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call sits outside the If block, so frmBase always runs its own cleanup,
        ' whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

End Class
