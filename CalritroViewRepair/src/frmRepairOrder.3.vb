' Implements the IRepairOrderView properties of the repair order form by mapping each one onto
' nested group panes and user controls: receiving the customer's item, in-house and external
' repair, the loan item, the customer replacement and the refund. Most properties read and write
' control state directly. Loan phone and replacement IDs, and the two deposit amounts and flags,
' are held in form fields and echoed into labels and text boxes. Money is shown rounded to two
' places with the "#0.00" format, and cost getters parse the box text back, treating a blank box
' as 0. Several setters also set visibility or enabled state from the loaded RepairOrder, its
' charges and CurrentItemNo, so that state reflects whatever order and item are loaded when the
' setter runs; the supplier setter may call the presenter to reload its list.
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.wsDataAPI
Imports Calritro.View.Common.wsStockAPI
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Calritro.View.Common.wsSecurityAPI
Imports BarTender
Imports Calritro.View.RepairView
Imports Calritro.View.Presenter.Repair
Imports Calritro.View.Common.mCommon
Partial Public Class frmRepairOrder
    Inherits Common.frmBase
    Implements IRepairOrderView

#Region "Private variables: LoanPhone"
#End Region

#Region "Private variables: CustomerItemReplaced"
#End Region

#Region "Support for child views"
    'GroupPanes

    'UserControls

#End Region

#Region " IRepairOrderView Implementation "

    ''' <summary>
    ''' Reads and writes the all-box-items-received check box on the item-received-from-customer
    ''' control directly, so the value is whatever the user last ticked and no copy is kept on the
    ''' form.
    ''' </summary>
    Public Property IsCustomerItemAllBoxItemReceived() As Boolean Implements IRepairOrderView.IsCustomerItemAllBoxItemReceived
        Set(ByVal value As Boolean)
            itemReceiveFromCustomer.chkAllBoxItemsReceived.Checked = value
        End Set
        Get
            Return itemReceiveFromCustomer.chkAllBoxItemsReceived.Checked
        End Get
    End Property

    ''' <summary>
    ''' Backed by the Checked state of the return-to-customer group pane; setting it checks or
    ''' unchecks that pane just as a user click would.
    ''' </summary>
    Public Property IsItemReturedToCustomer() As Boolean Implements IRepairOrderView.IsItemReturedToCustomer
        Get
            Return itemReturnToCustomerGP.Checked
        End Get
        Set(ByVal value As Boolean)
            itemReturnToCustomerGP.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The returned date comes straight from the date picker's Value, so it carries the picker's
    ''' time part as well as the date.
    ''' </summary>
    Public Property ItemReturedDateToCustomer() As Date Implements IRepairOrderView.ItemReturedDateToCustomer
        Get
            Return itemReturnToCustomer.dtpCustomerItemReturnedDate.Value
        End Get
        Set(ByVal value As Date)
            itemReturnToCustomer.dtpCustomerItemReturnedDate.Value = value
        End Set
    End Property

    Public Property IsLoanPhoneIssued() As Boolean Implements IRepairOrderView.IsLoanPhoneIssued
        Get
            Return issueLoanItemGP.Checked

        End Get
        Set(value As Boolean)
            issueLoanItemGP.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the loan product ID in a field and ties the selected-product panel's visibility to
    ''' it: any positive ID shows the panel, while 0 or a negative ID hides it. For example, setting
    ''' 0 hides the panel, but the description label keeps its old text until LoanPhoneDescription
    ''' is set.
    ''' </summary>
    Public Property LoanPhoneProductID As Integer Implements IRepairOrderView.LoanPhoneProductID
        Get
            Return iLoanPhoneProductID
        End Get
        Set(ByVal value As Integer)
            iLoanPhoneProductID = value
            If (value > 0) Then
                issueLoanItem.pnlSelectedProduct.Visible = True
            Else
                issueLoanItem.pnlSelectedProduct.Visible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Field-backed only; nothing on screen changes when the trackable item ID or the location ID
    ''' below is set.
    ''' </summary>
    Public Property LoanPhoneTrackableItemID As Integer Implements IRepairOrderView.LoanPhoneTrackableItemID
        Get
            Return iLoanPhoneTrackableItemID
        End Get
        Set(ByVal value As Integer)
            iLoanPhoneTrackableItemID = value
        End Set
    End Property

    Public Property LoanPhoneLocationID() As Integer Implements IRepairOrderView.LoanPhoneLocationID
        Get
            Return iLoanPhoneLocationID
        End Get
        Set(ByVal value As Integer)
            iLoanPhoneLocationID = value
        End Set
    End Property

    ''' <summary>
    ''' The description and price text live only in the labels of the loan-item control, so the
    ''' label text is the single copy the presenter reads back.
    ''' </summary>
    Public Property LoanPhoneDescription As String Implements IRepairOrderView.LoanPhoneDescription
        Get
            Return issueLoanItem.lblSelectedProduct.Text
        End Get
        Set(ByVal value As String)
            issueLoanItem.lblSelectedProduct.Text = value
        End Set
    End Property

    Public Property LoanPhoneSellingPriceText As String Implements IRepairOrderView.LoanPhoneSellingPriceText
        Get
            Return issueLoanItem.lblSellingPrice.Text
        End Get
        Set(ByVal value As String)
            issueLoanItem.lblSellingPrice.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The getter trims spaces, so " 1234 " comes back as "1234", but the setter writes the value
    ''' untouched.
    ''' </summary>
    Public Property LoanPhoneScanText As String Implements IRepairOrderView.LoanPhoneScanText
        Get
            Return issueLoanItem.txtScanItem.Text.Trim
        End Get
        Set(ByVal value As String)
            issueLoanItem.txtScanItem.Text = value
        End Set
    End Property


    ''' <summary>
    ''' Paying the deposit locks the deposit box and moves the amount into the caption. With a
    ''' deposit of 25 and the flag set True, the box shows "0.00" and is disabled, and the caption
    ''' is the translated "Received a deposit of" text, a space, the session currency symbol and
    ''' "25.00". Setting False re-enables the box, puts "25.00" back in it and clears the caption.
    ''' </summary>
    Public Property IsDepositPaid() As Boolean Implements IRepairOrderView.IsDepositPaid
        Get
            Return Me.bDepositPaid
        End Get
        Set(ByVal value As Boolean)
            Me.bDepositPaid = value
            issueLoanItem.ctxtDeposit.Enabled = Not value
            ' Reads the field just stored through the property, so the branch follows the new
            ' value.
            If (Me.IsDepositPaid) Then
                issueLoanItem.ctxtDeposit.Text = Format(Decimal.Round(0, 2), "#0.00")
                issueLoanItem.txtDepositText.Text = mCommon.TranslateText("Received a deposit of", "") & " " & cSession.CurrencySymbol & Format(Decimal.Round(Me.LoanPhoneDeposit, 2), "#0.00")
            Else
                issueLoanItem.ctxtDeposit.Text = Format(Decimal.Round(Me.LoanPhoneDeposit, 2), "#0.00")
                issueLoanItem.txtDepositText.Text = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirrors the IsDepositPaid setter so either can be set first: each reads the other's current
    ''' value and redraws the same two controls, leaving them consistent once both calls are made.
    ''' </summary>
    Public Property LoanPhoneDeposit() As Decimal Implements IRepairOrderView.LoanPhoneDeposit
        Get
            Return Me.dLoanPhoneDeposit
        End Get
        Set(ByVal value As Decimal)
            Me.dLoanPhoneDeposit = value
            ' The amount goes through Decimal.Round to 2 places, which rounds midpoints to even,
            ' so 12.345 shows as "12.34" and 12.355 as "12.36". The "#0.00" format keeps at least
            ' one integer digit, so 0.5 shows as "0.50".
            If (Me.IsDepositPaid) Then
                issueLoanItem.ctxtDeposit.Text = Format(Decimal.Round(0, 2), "#0.00")
                issueLoanItem.txtDepositText.Text = mCommon.TranslateText("Received a deposit of", "") & " " & cSession.CurrencySymbol & Format(Decimal.Round(value, 2), "#0.00")
            Else
                issueLoanItem.ctxtDeposit.Text = Format(Decimal.Round(value, 2), "#0.00")
                issueLoanItem.txtDepositText.Text = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lives on the return-loan-item pane nested inside the loan-item control, separate from the
    ''' issue pane behind IsLoanPhoneIssued.
    ''' </summary>
    Public Property IsLoanPhoneReturned As Boolean Implements IRepairOrderView.IsLoanPhoneReturned
        Get
            Return issueLoanItem.returnLoanItemGP.Checked
        End Get
        Set(ByVal value As Boolean)
            issueLoanItem.returnLoanItemGP.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Location and container come from the item-location user control on the return-loan-item
    ''' pane; the presenter gets whatever that control reports as selected.
    ''' </summary>
    Public Property LoanPhoneReceiveLocationID As Integer Implements IRepairOrderView.LoanPhoneReceiveLocationID
        Get
            Return issueLoanItem.returnLoanItem.ucItemLocation.SelectedItemLocationID
        End Get
        Set(ByVal value As Integer)
            issueLoanItem.returnLoanItem.ucItemLocation.SelectedItemLocationID = value
        End Set
    End Property

    Public Property LoanPhoneReceiveContainerID As Integer Implements IRepairOrderView.LoanPhoneReceiveContainerID
        Get
            Return issueLoanItem.returnLoanItem.ucItemLocation.SelectedItemContainerID
        End Get
        Set(ByVal value As Integer)
            issueLoanItem.returnLoanItem.ucItemLocation.SelectedItemContainerID = value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as LoanPhoneDeposit for the returned deposit, on the return-loan-item control.
    ''' While IsDepositReturnPaid is True, the box shows "0.00" and the caption carries the amount
    ''' after the translated "Deposit returned of" text.
    ''' </summary>
    Public Property LoanPhoneReturnDeposit() As Decimal Implements IRepairOrderView.LoanPhoneReturnDeposit
        Get
            Return Me.dLoanPhoneReturnDeposit
        End Get
        Set(ByVal value As Decimal)
            Me.dLoanPhoneReturnDeposit = value
            If (Me.IsDepositReturnPaid) Then
                issueLoanItem.returnLoanItem.ctxtDepositReturn.Text = Format(Decimal.Round(0, 2), "#0.00")
                issueLoanItem.returnLoanItem.txtDepositText.Text = mCommon.TranslateText("Deposit returned of", "") & " " & cSession.CurrencySymbol & Format(Decimal.Round(value, 2), "#0.00")
            Else
                issueLoanItem.returnLoanItem.ctxtDepositReturn.Text = Format(Decimal.Round(value, 2), "#0.00")
                issueLoanItem.returnLoanItem.txtDepositText.Text = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Toggling the returned-deposit flag disables the return box while paid and redraws from the
    ''' stored LoanPhoneReturnDeposit, so setting the flag and the amount in either order ends in
    ''' the same display.
    ''' </summary>
    Public Property IsDepositReturnPaid() As Boolean Implements IRepairOrderView.IsDepositReturnPaid
        Get
            Return Me.bDepositReturnPaid
        End Get
        Set(ByVal value As Boolean)
            Me.bDepositReturnPaid = value
            issueLoanItem.returnLoanItem.ctxtDepositReturn.Enabled = Not value
            If (Me.IsDepositReturnPaid) Then
                issueLoanItem.returnLoanItem.ctxtDepositReturn.Text = Format(Decimal.Round(0, 2), "#0.00")
                issueLoanItem.returnLoanItem.txtDepositText.Text = mCommon.TranslateText("Deposit returned of", "") & " " & cSession.CurrencySymbol & Format(Decimal.Round(Me.LoanPhoneReturnDeposit, 2), "#0.00")
            Else
                issueLoanItem.returnLoanItem.ctxtDepositReturn.Text = Format(Decimal.Round(Me.LoanPhoneReturnDeposit, 2), "#0.00")
                issueLoanItem.returnLoanItem.txtDepositText.Text = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the loan-item state above, this flag has no backing field; the check box is its only
    ''' store.
    ''' </summary>
    Public Property IsLoanPhoneNotExpected() As Boolean Implements RepairView.IRepairOrderView.IsLoanPhoneNotExpected
        Set(ByVal value As Boolean)
            issueLoanItem.chkLoanItemNotExpected.Checked = value
        End Set
        Get
            Return issueLoanItem.chkLoanItemNotExpected.Checked
        End Get
    End Property


    Public Property IsCustomerItemReplaced() As Boolean Implements IRepairOrderView.IsCustomerItemReplaced
        Get
            Return customerReplacementGP.Checked
        End Get
        Set(ByVal value As Boolean)
            customerReplacementGP.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' A replacement product ID drives three parts of the customer-replacement control. The
    ''' selected-product panel and remove button appear only for IDs above 0. The remove button is
    ''' enabled unless the current order item is invoiced for the replacement. The
    ''' supplier-replacement button depends on SupplierItemReplacedProductID.
    ''' </summary>
    Public Property CustomerItemReplacedProductID() As Integer Implements IRepairOrderView.CustomerItemReplacedProductID
        Get
            Return iCustomerItemReplacedProductID
        End Get
        Set(ByVal value As Integer)
            iCustomerItemReplacedProductID = value
            If (value > 0) Then
                'show controls for defective item replacement
                customerReplacement.pnlSelectedProduct.Visible = True
                customerReplacement.btnRemoveSelected.Visible = True
            Else
                customerReplacement.pnlSelectedProduct.Visible = False
                customerReplacement.btnRemoveSelected.Visible = False

            End If
            'if customer item replacement has been invoiced then need to disable removal of customer item replacement
            If Me.RepairOrder IsNot Nothing AndAlso Me.RepairOrder.RepairOrderItems IsNot Nothing AndAlso Me.RepairOrder.RepairOrderItems.Length > 0 AndAlso Me.CurrentItemNo >= 0 Then
                If Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).IsInvoicedForCustomerItemReplaced Then
                    customerReplacement.btnRemoveSelected.Enabled = False
                Else
                    customerReplacement.btnRemoveSelected.Enabled = True
                End If
            End If


            'cannot replace external supplier replacement item with an in-house trackable item
            If Me.SupplierItemReplacedProductID > 0 Then
                customerReplacement.btnSelectSupplierReplacedItem.Visible = True
                ' Reads the property back, which by now holds the value stored at the top of this
                ' setter.
                If Me.CustomerItemReplacedProductID > 0 Then
                    customerReplacement.btnSelectSupplierReplacedItem.Enabled = False
                Else
                    customerReplacement.btnSelectSupplierReplacedItem.Enabled = True
                End If
            Else
                customerReplacement.btnSelectSupplierReplacedItem.Visible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Field-backed like the loan phone IDs; no control shows the replacement's trackable item ID
    ''' or location ID.
    ''' </summary>
    Public Property CustomerItemReplacedTrackableItemID() As Integer Implements IRepairOrderView.CustomerItemReplacedTrackableItemID
        Get
            Return iCustomerItemReplacedTrackableItemID
        End Get
        Set(ByVal value As Integer)
            iCustomerItemReplacedTrackableItemID = value
        End Set
    End Property

    Public Property CustomerItemReplacedLocationID() As Integer Implements IRepairOrderView.CustomerItemReplacedLocationID
        Get
            Return iCustomerItemReplacedLocationID
        End Get
        Set(ByVal value As Integer)
            iCustomerItemReplacedLocationID = value
        End Set
    End Property

    ''' <summary>
    ''' Description, price and scan text for the replacement use the labels and text box of the
    ''' customer-replacement control, with the scan text trimmed only when read.
    ''' </summary>
    Public Property CustomerItemReplacedDescription() As String Implements IRepairOrderView.CustomerItemReplacedDescription
        Get
            Return customerReplacement.lblSelectedProduct.Text
        End Get
        Set(ByVal value As String)
            customerReplacement.lblSelectedProduct.Text = value
        End Set
    End Property

    Public Property CustomerItemReplacedSellingPriceText() As String Implements IRepairOrderView.CustomerItemReplacedSellingPriceText
        Get
            Return customerReplacement.lblSellingPrice.Text
        End Get
        Set(ByVal value As String)
            customerReplacement.lblSellingPrice.Text = value
        End Set
    End Property

    Public Property CustomerItemReplacedScanText() As String Implements IRepairOrderView.CustomerItemReplacedScanText
        Get
            Return customerReplacement.txtScanItem.Text.Trim
        End Get
        Set(ByVal value As String)
            customerReplacement.txtScanItem.Text = value
        End Set
    End Property


    ''' <summary>
    ''' IsCustomerRefunded and IsCustomerRefundIssued both map to the Checked state of the same
    ''' refund group pane, so setting either one changes what both return.
    ''' </summary>
    Public Property IsCustomerRefunded() As Boolean Implements IRepairOrderView.IsCustomerRefunded
        Get
            Return issueCustomerRefundGP.Checked
        End Get
        Set(ByVal value As Boolean)
            issueCustomerRefundGP.Checked = value
        End Set
    End Property

    Public Property IsCustomerRefundIssued() As Boolean Implements IRepairOrderView.IsCustomerRefundIssued
        Get
            Return issueCustomerRefundGP.Checked
        End Get
        Set(ByVal value As Boolean)
            issueCustomerRefundGP.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' An empty or all-space refund box reads as 0; any other text goes to Decimal.Parse as typed,
    ''' so text that isn't a number makes the getter throw. IIf returns Object, hence the ToString
    ''' before parsing.
    ''' </summary>
    Public Property CustomerRefundedAmount() As Decimal Implements IRepairOrderView.CustomerRefundedAmount
        Get
            Return Decimal.Parse(IIf(customerRefund.ctxtRefundAmount.Text.Trim = "", "0", customerRefund.ctxtRefundAmount.Text).ToString)
        End Get
        Set(ByVal value As Decimal)
            ' Writing rounds to 2 places and pads, so 10 shows as "10.00".
            customerRefund.ctxtRefundAmount.Text = Format(Decimal.Round(value, 2), "#0.00")
        End Set
    End Property

    Public Property IsCustomerCreditIssued() As Boolean Implements IRepairOrderView.IsCustomerCreditIssued
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property CustomerCreditedAmount() As Decimal Implements IRepairOrderView.CustomerCreditedAmount
        Get
            Return 0
        End Get
        Set(ByVal value As Decimal)

        End Set
    End Property


    ''' <summary>
    ''' Checks the in-house repair pane on the item-received control; the cost, location and outcome
    ''' properties below all read controls nested inside that pane.
    ''' </summary>
    Public Property IsRepairInHouse() As Boolean Implements IRepairOrderView.IsRepairInHouse
        Get
            Return itemReceiveFromCustomer.inhouseRepairGP.Checked
        End Get
        Set(ByVal value As Boolean)
            itemReceiveFromCustomer.inhouseRepairGP.Checked = value
        End Set
    End Property


    Public Property RepairInHouseLocationID() As Integer Implements IRepairOrderView.RepairInHouseLocationID
        Get
            Return itemReceiveFromCustomer.inhouseRepair.ucItemLocation.SelectedItemLocationID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.inhouseRepair.ucItemLocation.SelectedItemLocationID = value
        End Set
    End Property


    Public Property RepairInHouseContainerID() As Integer Implements IRepairOrderView.RepairInHouseContainerID
        Get
            Return itemReceiveFromCustomer.inhouseRepair.ucItemLocation.SelectedItemContainerID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.inhouseRepair.ucItemLocation.SelectedItemContainerID = value
        End Set
    End Property


    ''' <summary>
    ''' The getter trims before parsing, so " 15.50 " reads as 15.5 and a blank box as 0.
    ''' </summary>
    Public Property RepairInHouseCost() As Decimal Implements IRepairOrderView.RepairInHouseCost
        Get
            Return Decimal.Parse(IIf(itemReceiveFromCustomer.inhouseRepair.ctxtCost.Text.Trim = "", "0", itemReceiveFromCustomer.inhouseRepair.ctxtCost.Text.Trim).ToString)
        End Get
        Set(ByVal value As Decimal)
            ' The setter first writes the cost and re-enables the cost box, apply button and
            ' VAT-inclusive check box. A value set for one item therefore never inherits the
            ' locked state left by another; the loop below may lock them again.
            itemReceiveFromCustomer.inhouseRepair.ctxtCost.Text = Format(Decimal.Round(value, 2), "#0.00")
            itemReceiveFromCustomer.inhouseRepair.ctxtCost.Enabled = True
            itemReceiveFromCustomer.inhouseRepair.btnApply.Enabled = True
            itemReceiveFromCustomer.inhouseRepair.chkInclusiveVATInhouse.Enabled = True
            'disable cost if item has been invoiced
            If Me.RepairOrder IsNot Nothing AndAlso Me.RepairOrder.RepairOrderItems IsNot Nothing AndAlso Me.RepairOrder.RepairOrderItems.Length > 0 AndAlso Me.CurrentItemNo >= 0 AndAlso Me.RepairOrder.RepairOrderCharges IsNot Nothing Then
                Dim bInvoiced As Boolean = False
                For Each roc As RepairOrderCharge In Me.RepairOrder.RepairOrderCharges
                    ' A charge matches when its order ID equals the current item's OwnerID, its
                    ' item ID equals the item's ObjectID and its type is Repair_Charge. An item
                    ' with OwnerID 40 and ObjectID 3 is locked by a charge (40, 3, Repair_Charge),
                    ' but not by (40, 4, Repair_Charge) or by a charge of another type.
                    If (roc.RepairOrderID = Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).OwnerID AndAlso roc.RepairOrderItemID = Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).ObjectID AndAlso roc.TypeID = Enums.RepairChargeType.Repair_Charge) Then
                        itemReceiveFromCustomer.inhouseRepair.ctxtCost.Enabled = False
                        itemReceiveFromCustomer.inhouseRepair.btnApply.Enabled = False
                        itemReceiveFromCustomer.inhouseRepair.chkInclusiveVATInhouse.Enabled = False
                        ' Leaving at the first match is enough because every match applies the
                        ' same lock; the cost text written above stays visible.
                        Return
                    End If
                Next
            End If

        End Set
    End Property


    ''' <summary>
    ''' Repaired and not-repaired outcomes are separate group panes inside the in-house pane, each
    ''' with its own location picker and note box; each setter changes only its own pane's Checked
    ''' state.
    ''' </summary>
    Public Property IsRepairInHouseItemRepaired() As Boolean Implements IRepairOrderView.IsRepairInHouseItemRepaired
        Get
            Return itemReceiveFromCustomer.inhouseRepair.itemRepairedGP.Checked
        End Get
        Set(ByVal value As Boolean)
            itemReceiveFromCustomer.inhouseRepair.itemRepairedGP.Checked = value
        End Set
    End Property


    ''' <summary>
    ''' Unlike the external-repair counterpart further down, a 0 location is passed to the picker
    ''' unchanged.
    ''' </summary>
    Public Property RepairInHouseItemRepairedMovedLocationID() As Integer Implements IRepairOrderView.RepairInHouseItemRepairedMovedLocationID
        Get
            Return itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.SelectedItemLocationID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.SelectedItemLocationID = value
        End Set
    End Property


    Public Property RepairInHouseItemRepairedMovedContainerID() As Integer Implements IRepairOrderView.RepairInHouseItemRepairedMovedContainerID
        Get
            Return itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.SelectedItemContainerID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.SelectedItemContainerID = value
        End Set
    End Property


    Public Property RepairInHouseItemRepairedNote() As String Implements IRepairOrderView.RepairInHouseItemRepairedNote
        Get
            Return itemReceiveFromCustomer.inhouseRepair.itemRepaired.txtRepairNote.Text
        End Get
        Set(ByVal value As String)
            itemReceiveFromCustomer.inhouseRepair.itemRepaired.txtRepairNote.Text = value
        End Set
    End Property

    Public Property IsRepairInHouseItemNotRepaired() As Boolean Implements IRepairOrderView.IsRepairInHouseItemNotRepaired
        Get
            Return itemReceiveFromCustomer.inhouseRepair.itemNotRepairedGP.Checked
        End Get
        Set(ByVal value As Boolean)
            itemReceiveFromCustomer.inhouseRepair.itemNotRepairedGP.Checked = value
        End Set
    End Property


    Public Property RepairInHouseItemNotRepairedMovedLocationID() As Integer Implements IRepairOrderView.RepairInHouseItemNotRepairedMovedLocationID
        Get
            Return itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.SelectedItemLocationID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.SelectedItemLocationID = value
        End Set
    End Property


    Public Property RepairInHouseItemNotRepairedMovedContainerID() As Integer Implements IRepairOrderView.RepairInHouseItemNotRepairedMovedContainerID
        Get
            Return itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.SelectedItemContainerID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.SelectedItemContainerID = value
        End Set
    End Property


    Public Property RepairInHouseItemNotRepairedNote() As String Implements IRepairOrderView.RepairInHouseItemNotRepairedNote
        Get
            Return itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.txtRepairNote.Text
        End Get
        Set(ByVal value As String)
            itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.txtRepairNote.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Checks the external repair pane on the item-received control, which holds the supplier list,
    ''' cost box and outcome panes used below.
    ''' </summary>
    Public Property IsExternalRepair() As Boolean Implements IRepairOrderView.IsExternalRepair
        Get
            Return itemReceiveFromCustomer.externalRepairGP.Checked
        End Get
        Set(ByVal value As Boolean)
            itemReceiveFromCustomer.externalRepairGP.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the combo box's SelectedValue, which is Nothing when no row is selected
    ''' and then converts to 0.
    ''' </summary>
    Public Property ExternalRepairSupplierID() As Integer Implements IRepairOrderView.ExternalRepairSupplierID
        Get
            Return itemReceiveFromCustomer.externalRepair.cmbSupplier.SelectedValue
        End Get
        Set(ByVal value As Integer)
            ' A 0 supplier ID selects idefaultSupplierID instead, so 0 gives the default supplier
            ' and 9 gives supplier 9 if the bound list contains it.
            itemReceiveFromCustomer.externalRepair.cmbSupplier.SelectedValue = IIf(value = 0, idefaultSupplierID, value)
            ' When a positive ID isn't in the bound list, the combo box ends up with no selection
            ' or a non-positive value. The presenter is then asked to reload the list with that
            ' supplier added, and the ID is selected again.
            If value > 0 AndAlso (itemReceiveFromCustomer.externalRepair.cmbSupplier.SelectedValue Is Nothing OrElse CInt(itemReceiveFromCustomer.externalRepair.cmbSupplier.SelectedValue) <= 0) Then
                'add inactive replacement supplier and select it
                presenter.LoadSupplierListWithReplacementSupplier(value)
                itemReceiveFromCustomer.externalRepair.cmbSupplier.SelectedValue = value
            End If
            'default to previously charged supplier unless a different supplier has been set as the replacement supplier
            If itemReceiveFromCustomer.externalRepair.cmbSupplier.DataSource IsNot Nothing AndAlso Me.obROItems IsNot Nothing AndAlso Me.obROItems.Count > 0 AndAlso CurrentItemNo >= 0 AndAlso Not IsExternalRepair And Not IsSupplierItemReplaced Then
                itemReceiveFromCustomer.externalRepair.cmbSupplier.SelectedValue = Me.obROItems(Me.CurrentItemNo).SupplierID
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter hands back the combo box's DataSource as is, the list last bound through this
    ''' setter.
    ''' </summary>
    Public Property ExternalRepairSupplierList() As List(Of Common.wsStockAPI.ReferenceData) Implements IRepairOrderView.ExternalRepairSupplierList
        Get
            Return itemReceiveFromCustomer.externalRepair.cmbSupplier.DataSource
        End Get
        Set(ByVal value As List(Of Common.wsStockAPI.ReferenceData))
            ' The selection is captured before rebinding because assigning a new DataSource resets
            ' the combo box selection. It is then restored, or set to idefaultSupplierID when
            ' nothing was selected (Nothing becomes 0 here).
            Dim iCurrentSupplierID As Integer = IIf(itemReceiveFromCustomer.externalRepair.cmbSupplier.SelectedValue Is Nothing, 0, itemReceiveFromCustomer.externalRepair.cmbSupplier.SelectedValue)
            itemReceiveFromCustomer.externalRepair.cmbSupplier.DataSource = value
            ' Binding shows each ReferenceData item's Name and uses its ID as the value, so
            ' SelectedValue is the supplier ID the getters above return.
            itemReceiveFromCustomer.externalRepair.cmbSupplier.DisplayMember = "Name"
            itemReceiveFromCustomer.externalRepair.cmbSupplier.ValueMember = "ID"
            itemReceiveFromCustomer.externalRepair.cmbSupplier.SelectedValue = IIf(iCurrentSupplierID = 0, idefaultSupplierID, iCurrentSupplierID)
        End Set
    End Property

    ''' <summary>
    ''' Same parse rule as RepairInHouseCost, on the external repair cost box: trimmed, with a blank
    ''' box reading as 0.
    ''' </summary>
    Public Property ExternalRepairCost() As Decimal Implements IRepairOrderView.ExternalRepairCost
        Get
            Return Decimal.Parse(IIf(itemReceiveFromCustomer.externalRepair.ctxtCost.Text.Trim = "", "0", itemReceiveFromCustomer.externalRepair.ctxtCost.Text.Trim).ToString)
        End Get
        Set(ByVal value As Decimal)
            ' Mirrors the in-house cost setter: write the cost, re-enable the cost box, apply
            ' button and VAT-inclusive box, then lock all three if a Repair_Charge exists for the
            ' current item.
            itemReceiveFromCustomer.externalRepair.ctxtCost.Text = Format(Decimal.Round(value, 2), "#0.00")
            itemReceiveFromCustomer.externalRepair.ctxtCost.Enabled = True
            itemReceiveFromCustomer.externalRepair.btnApply.Enabled = True
            itemReceiveFromCustomer.externalRepair.chkInclusiveVATExternal.Enabled = True
            'disable cost if item has been invoiced
            If Me.RepairOrder IsNot Nothing AndAlso Me.RepairOrder.RepairOrderItems IsNot Nothing AndAlso Me.RepairOrder.RepairOrderItems.Length > 0 AndAlso Me.CurrentItemNo >= 0 AndAlso Me.RepairOrder.RepairOrderCharges IsNot Nothing Then
                Dim bInvoiced As Boolean = False
                For Each roc As RepairOrderCharge In Me.RepairOrder.RepairOrderCharges
                    ' Matching uses the same order, item and type keys as the in-house check, so
                    ' one Repair_Charge for the item locks both cost editors once each setter has
                    ' run.
                    If (roc.RepairOrderID = Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).OwnerID AndAlso roc.RepairOrderItemID = Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).ObjectID AndAlso roc.TypeID = Enums.RepairChargeType.Repair_Charge) Then
                        itemReceiveFromCustomer.externalRepair.ctxtCost.Enabled = False
                        itemReceiveFromCustomer.externalRepair.btnApply.Enabled = False
                        itemReceiveFromCustomer.externalRepair.chkInclusiveVATExternal.Enabled = False
                        Return
                    End If
                Next
            End If
        End Set
    End Property


    ''' <summary>
    ''' Checked state of the repaired outcome pane inside the external repair pane; the location,
    ''' container and note below belong to that pane.
    ''' </summary>
    Public Property IsExternalRepairItemRepaired() As Boolean Implements IRepairOrderView.IsExternalRepairItemRepaired
        Get
            Return itemReceiveFromCustomer.externalRepair.itemRepairedGP.Checked
        End Get
        Set(ByVal value As Boolean)
            itemReceiveFromCustomer.externalRepair.itemRepairedGP.Checked = value
        End Set
    End Property


    Public Property ExternalRepairItemRepairedMovedLocationID() As Integer Implements IRepairOrderView.ExternalRepairItemRepairedMovedLocationID
        Get
            Return itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.SelectedItemLocationID
        End Get
        Set(ByVal value As Integer)
            ' A 0 location falls back to CustomerItemReceivedLocationID, so 0 with a received
            ' location of 5 selects 5, while 8 selects 8. The container ID below has no such
            ' fallback.
            itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.SelectedItemLocationID = IIf(value = 0, CustomerItemReceivedLocationID, value)
        End Set
    End Property


    Public Property ExternalRepairItemRepairedMovedContainerID() As Integer Implements IRepairOrderView.ExternalRepairItemRepairedMovedContainerID
        Get
            Return itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.SelectedItemContainerID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.SelectedItemContainerID = value
        End Set
    End Property


    ''' <summary>
    ''' The note is plain text with no trimming, unlike the scan text properties.
    ''' </summary>
    Public Property ExternalRepairItemRepairedNote() As String Implements IRepairOrderView.ExternalRepairItemRepairedNote
        Get
            Return itemReceiveFromCustomer.externalRepair.itemRepaired.txtRepairNote.Text
        End Get
        Set(ByVal value As String)
            itemReceiveFromCustomer.externalRepair.itemRepaired.txtRepairNote.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The not-repaired outcome pane for external repairs, set independently of the repaired pane
    ''' above.
    ''' </summary>
    Public Property IsExternalRepairItemNotRepaired() As Boolean Implements IRepairOrderView.IsExternalRepairItemNotRepaired
        Get
            Return itemReceiveFromCustomer.externalRepair.itemNotRepairedGP.Checked
        End Get
        Set(ByVal value As Boolean)
            itemReceiveFromCustomer.externalRepair.itemNotRepairedGP.Checked = value
        End Set
    End Property


#If False Then ' A second copy of ExternalRepairItemNotRepairedMovedLocationID; the fuller setter is in frmRepairOrder.4.vb.
    Public Property ExternalRepairItemNotRepairedMovedLocationID() As Integer Implements IRepairOrderView.ExternalRepairItemNotRepairedMovedLocationID
        Get
            Return itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.SelectedItemLocationID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.SelectedItemLocationID = value
        End Set
    End Property
#End If

#End Region

End Class
