' Keeps the repair-order form's controls locked or unlocked to match the state of the current
' repair item, and runs the form's load, close and toolbar actions. Loading asks the presenter to
' set up the form, reads the user's rights and shift, and can open a preselected order through
' OnClear and OnSelect. After that the charges grid is bound and CalculateTotal runs.
' DisableAfterSave reads the current item's ObjectID, the outcome checkboxes and the location
' pickers, then disables the choices that a saved item has already fixed. The toolbar's New path
' resets the same pickers, and its Open path rebinds the form to a search result. The Overridable
' screen hooks do nothing here and leave the real behaviour to a subclass.
Imports Calritro.View.Presenter.Repair
Imports Calritro.View.Common
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Calritro.View.RepairView
Imports System.Runtime.InteropServices
Imports BarTender

Partial Public Class frmRepairOrder
    Inherits Calritro.View.Common.frmBase
    Implements Calritro.View.RepairView.IRepairOrderView

#Region "Private Variables"

#End Region

#Region "Form Events"
    ''' <summary>
    ''' Disable at least we can issue locations
    ''' </summary>
    Private Sub DisableAfterSave()
        ' All locking applies only when a current item exists and has been saved (ObjectID > 0);
        ' otherwise the Else branch reopens the location pickers. Because the whole condition uses
        ' AndAlso, CurrentItemNo is indexed only after it has been found to be non-negative and
        ' the order to be non-null with items.
        If Me.CurrentItemNo >= 0 AndAlso Not Me.RepairOrder Is Nothing AndAlso Me.RepairOrder.RepairOrderItems.Count > 0 AndAlso Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).ObjectID > 0 Then
            Me.dtpRepairOrderDate.Enabled = False
            ' Each checked outcome disables the outcomes that contradict it, so a saved choice
            ' cannot be paired with an incompatible one. These checkbox locks are only ever set to
            ' False here and are never reset to True.
            If Me.itemReceiveFromCustomerGP.Checked Then
                Me.itemNotExpectedGP.Enabled = False
            End If
            If Me.itemNotExpectedGP.Checked Then
                Me.itemReceiveFromCustomerGP.Enabled = False
                Me.issueCustomerRefundGP.Enabled = False
                Me.issueLoanItemGP.Enabled = False

            End If
            If Me.issueCustomerRefundGP.Checked Then
                Me.customerReplacementGP.Enabled = False
                Me.itemReturnToCustomerGP.Enabled = False
                Me.itemNotExpectedGP.Enabled = False
            End If
            If Me.customerReplacementGP.Checked Then
                Me.itemReturnToCustomerGP.Enabled = False
                Me.issueCustomerRefundGP.Enabled = False
            End If
            If Me.itemReturnToCustomerGP.Checked Then
                Me.customerReplacementGP.Enabled = False
                Me.issueCustomerRefundGP.Enabled = False
            End If

            ' A receive location picked on the saved item is frozen. The external-repair repaired
            ' and not-repaired pickers that are not yet ticked are given
            ' CustomerItemReceivedLocationID as their location, so they start from that value.
            If Me.itemReceiveFromCustomerGP.Checked AndAlso Me.itemReceiveFromCustomer.ucItemLocation.SelectedItemLocationID > 0 Then
                Me.itemReceiveFromCustomer.ucItemLocation.cmbLocation.Enabled = False
                Me.itemReceiveFromCustomer.ucItemLocation.cmbBinBulk.Enabled = False
                If Not Me.itemReceiveFromCustomer.externalRepair.itemRepairedGP.Checked Then
                    Me.itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.SelectedItemLocationID = CustomerItemReceivedLocationID
                End If
                If Not Me.itemReceiveFromCustomer.externalRepair.itemNotRepairedGP.Checked Then
                    Me.itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.SelectedItemLocationID = CustomerItemReceivedLocationID
                End If
            Else
                Me.itemReceiveFromCustomer.ucItemLocation.cmbLocation.Enabled = True
                Me.itemReceiveFromCustomer.ucItemLocation.cmbBinBulk.Enabled = True

            End If

            ' Each nested repair stage follows the same rule: its location and bin pickers are
            ' frozen only when every parent checkbox on the path is ticked and a location ID above
            ' zero is set, and they are reopened in every other case.
            If Me.itemReceiveFromCustomerGP.Checked AndAlso Me.itemReceiveFromCustomer.inhouseRepairGP.Checked AndAlso Me.itemReceiveFromCustomer.inhouseRepair.ucItemLocation.SelectedItemLocationID > 0 Then
                Me.itemReceiveFromCustomer.inhouseRepair.ucItemLocation.cmbLocation.Enabled = False
                Me.itemReceiveFromCustomer.inhouseRepair.ucItemLocation.cmbBinBulk.Enabled = False
            Else
                Me.itemReceiveFromCustomer.inhouseRepair.ucItemLocation.cmbLocation.Enabled = True
                Me.itemReceiveFromCustomer.inhouseRepair.ucItemLocation.cmbBinBulk.Enabled = True
            End If

            If Me.itemReceiveFromCustomerGP.Checked AndAlso _
                Me.itemReceiveFromCustomer.inhouseRepairGP.Checked AndAlso _
                Me.itemReceiveFromCustomer.inhouseRepair.itemRepairedGP.Checked AndAlso _
                Me.itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.SelectedItemLocationID > 0 Then
                Me.itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.cmbLocation.Enabled = False
                Me.itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.cmbBinBulk.Enabled = False
            Else
                Me.itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.cmbLocation.Enabled = True
                Me.itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.cmbBinBulk.Enabled = True
            End If

            If Me.itemReceiveFromCustomerGP.Checked AndAlso _
                Me.itemReceiveFromCustomer.inhouseRepairGP.Checked AndAlso _
                Me.itemReceiveFromCustomer.inhouseRepair.itemNotRepairedGP.Checked AndAlso _
                Me.itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.SelectedItemLocationID > 0 Then
                Me.itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.cmbLocation.Enabled = False
                Me.itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.cmbBinBulk.Enabled = False
            Else
                Me.itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.cmbLocation.Enabled = True
                Me.itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.cmbBinBulk.Enabled = True
            End If


            If Me.itemReceiveFromCustomerGP.Checked AndAlso _
                Me.itemReceiveFromCustomer.externalRepairGP.Checked AndAlso _
                Me.itemReceiveFromCustomer.externalRepair.itemRepairedGP.Checked AndAlso _
                Me.itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.SelectedItemLocationID > 0 Then
                Me.itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.cmbLocation.Enabled = False
                Me.itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.cmbBinBulk.Enabled = False
            Else
                Me.itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.cmbLocation.Enabled = True
                Me.itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.cmbBinBulk.Enabled = True
            End If

            If Me.itemReceiveFromCustomerGP.Checked AndAlso _
                Me.itemReceiveFromCustomer.externalRepairGP.Checked AndAlso _
                Me.itemReceiveFromCustomer.externalRepair.itemNotRepairedGP.Checked AndAlso _
                Me.itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.SelectedItemLocationID > 0 Then
                Me.itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.cmbLocation.Enabled = False
                Me.itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.cmbBinBulk.Enabled = False
            Else
                Me.itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.cmbLocation.Enabled = True
                Me.itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.cmbBinBulk.Enabled = True
            End If

            ' The supplier replacement panel is locked once the saved item has a replacement
            ' trackable item (non-null, ObjectID > 0) or once a supplier credit is filled in. For
            ' example, credit note ref "CN1" with amount "25" gives CInt 25 > 0, which locks it.
            If Me.itemReceiveFromCustomerGP.Checked AndAlso _
               Me.itemReceiveFromCustomer.supplierReplacementGP.Checked AndAlso Not Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).SupplierItemReplacedTrackableItem Is Nothing AndAlso
                Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).SupplierItemReplacedTrackableItem.ObjectID > 0 Then
                Me.itemReceiveFromCustomer.supplierReplacement.Enabled = False

            ElseIf Me.itemReceiveFromCustomerGP.Checked AndAlso _
            Me.itemReceiveFromCustomer.supplierCreditGP.Checked AndAlso _
                (Me.itemReceiveFromCustomer.supplierCredit.txtCreditNoteRef.Text <> "" AndAlso CInt(Me.itemReceiveFromCustomer.supplierCredit.ctxtAmountToAllocate.Text) > 0) Then
                Me.itemReceiveFromCustomer.supplierReplacement.Enabled = False
            Else
                Me.itemReceiveFromCustomer.supplierReplacement.Enabled = True
            End If

            ' This mirrors the block above with the roles swapped. Whichever of supplier credit or
            ' supplier replacement is recorded first, both panels end up disabled, so the item
            ' cannot get both.
            If Me.itemReceiveFromCustomerGP.Checked AndAlso _
            Me.itemReceiveFromCustomer.supplierCreditGP.Checked AndAlso _
                (Me.itemReceiveFromCustomer.supplierCredit.txtCreditNoteRef.Text <> "" AndAlso CInt(Me.itemReceiveFromCustomer.supplierCredit.ctxtAmountToAllocate.Text) > 0) Then
                Me.itemReceiveFromCustomer.supplierCredit.Enabled = False
            ElseIf Me.itemReceiveFromCustomerGP.Checked AndAlso _
              Me.itemReceiveFromCustomer.supplierReplacementGP.Checked AndAlso Not Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).SupplierItemReplacedTrackableItem Is Nothing AndAlso
                Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).SupplierItemReplacedTrackableItem.ObjectID > 0 Then
                Me.itemReceiveFromCustomer.supplierCredit.Enabled = False
            Else
                Me.itemReceiveFromCustomer.supplierCredit.Enabled = True
            End If

            ' The supplier combo is frozen once a supplier is chosen; SelectedIndex 0 is treated
            ' as no choice, so it stays editable at 0 or -1.
            If Me.itemReceiveFromCustomerGP.Checked AndAlso Me.itemReceiveFromCustomer.externalRepairGP.Checked AndAlso Me.itemReceiveFromCustomer.externalRepair.cmbSupplier.SelectedIndex > 0 Then
                Me.itemReceiveFromCustomer.externalRepair.cmbSupplier.Enabled = False
            Else
                Me.itemReceiveFromCustomer.externalRepair.cmbSupplier.Enabled = True
            End If


            ' The loan-return location follows the same rule as the receive pickers: it is frozen
            ' only when the loan and its return are both ticked and a location ID above zero is
            ' set.
            If issueLoanItemGP.Checked AndAlso _
               Me.issueLoanItem.returnLoanItemGP.Checked AndAlso _
                Me.issueLoanItem.returnLoanItem.ucItemLocation.SelectedItemLocationID > 0 Then
                Me.issueLoanItem.returnLoanItem.ucItemLocation.cmbLocation.Enabled = False
                Me.issueLoanItem.returnLoanItem.ucItemLocation.cmbBinBulk.Enabled = False
            Else
                Me.issueLoanItem.returnLoanItem.ucItemLocation.cmbLocation.Enabled = True
                Me.issueLoanItem.returnLoanItem.ucItemLocation.cmbBinBulk.Enabled = True
            End If

            If Me.itemReturnToCustomerGP.Checked Then
                Me.itemReturnToCustomer.dtpCustomerItemReturnedDate.Enabled = False
            Else
                Me.itemReturnToCustomer.dtpCustomerItemReturnedDate.Enabled = True
            End If

            If Me.issueCustomerRefundGP.Checked Then
                Me.customerRefund.Enabled = False
            End If
        Else
            Me.itemReceiveFromCustomer.ucItemLocation.cmbLocation.Enabled = True
            Me.itemReceiveFromCustomer.ucItemLocation.cmbBinBulk.Enabled = True
            Me.itemReceiveFromCustomer.inhouseRepair.ucItemLocation.cmbLocation.Enabled = True
            Me.itemReceiveFromCustomer.inhouseRepair.ucItemLocation.cmbBinBulk.Enabled = True
            Me.itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.cmbLocation.Enabled = True
            Me.itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.cmbBinBulk.Enabled = True
            Me.itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.cmbLocation.Enabled = True
            Me.itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.cmbBinBulk.Enabled = True
            Me.itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.cmbLocation.Enabled = True
            Me.itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.cmbBinBulk.Enabled = True
            Me.itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.cmbLocation.Enabled = True
            Me.itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.cmbBinBulk.Enabled = True
            Me.issueLoanItem.returnLoanItem.ucItemLocation.cmbLocation.Enabled = True
            Me.issueLoanItem.returnLoanItem.ucItemLocation.cmbBinBulk.Enabled = True
            Me.itemReceiveFromCustomer.supplierReplacement.Enabled = Me.itemReceiveFromCustomer.supplierReplacementGP.Checked
            Me.itemReceiveFromCustomer.supplierCredit.Enabled = Me.itemReceiveFromCustomer.supplierCreditGP.Checked
            Me.itemReturnToCustomer.dtpCustomerItemReturnedDate.Enabled = True
        End If
    End Sub

    Private Sub frmSaleSearchWithItem_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub frmRepairOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'Double Buffer Enabled
            Me.DoubleBuffered = False
            ' The latest allowed time is 23:59:59 today, so any time today can be picked but no
            ' later day.
            Me.dtpRepairOrderDate.MaxDate = New Date(Date.Today.Year, Date.Today.Month, Date.Today.Day, 23, 59, 59)

            ' The presenter's load runs before anything below reads presenter data or rights.
            presenter.OnFormLoad()
            EnableAction(False)
            Me.iLocationForIssueLoanItem = presenter.GetLocationForIssueLoanItem()
            Me.itemReceiveFromCustomer.ucItemLocation.lblLocation.Text = TranslateText("Receive location:", "")
            ' Each right lookup passes a numeric right ID, the CanModify access type and the
            ' logged-in employee. The Boolean result drives a control's Enabled or Visible state
            ' or a form flag.
            Me.chkExcludeVAT.Enabled = frmUserRightsValidate.VerifyUserRight(1039, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID)
            Me.bAllowReplacemetWhenNotExpected = frmUserRightsValidate.VerifyUserRight(326, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID, True)
            Me.itemNotExpectedGP.Visible = frmUserRightsValidate.VerifyUserRight(325, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID)
            Me.issueLoanItem.chkLoanItemNotExpected.Visible = frmUserRightsValidate.VerifyUserRight(332, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID)
            Me.btnAddItem.Visible = frmUserRightsValidate.VerifyUserRight(334, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID)
            Me.itemReceiveFromCustomer.externalRepair.cmbSupplier.Enabled = frmUserRightsValidate.VerifyUserRight(329, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID)
            Me.bAlloweditPrice = frmUserRightsValidate.VerifyUserRight(331, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID)
            ' The logic is inverted here: the receive-replacement panel is shown only to users who
            ' do not hold right 339.
            Me.itemReceiveFromCustomer.supplierReplacement.pnlReceiveReplacement.Visible = Not frmUserRightsValidate.VerifyUserRight(339, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID)
            ' bAllowchargeCostPrice ends up equal to the right-1027 result. It then controls both
            ' the Cost column and the invoice cost label.
            Dim bAllowchargeCostPrice As Boolean = False
            Dim bviewchargecostprice As Boolean = frmUserRightsValidate.VerifyUserRight(1027, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID)

            If bviewchargecostprice Then
                bAllowchargeCostPrice = True
            End If
            Me.dgvSummary.Columns("Cost").Visible = bAllowchargeCostPrice
            Me.lblInvoiceCost.Visible = bAllowchargeCostPrice
            ' With one shift per site, a shift ID of 0 means the site's shift is closed. The field
            ' is then set to -1 so that it differs from the 0 used when per-site shifts are off,
            ' and the user is told.
            If cSession.bSingleShiftForSite Then
                Me.iSiteShiftID = cSession.ShiftID(True)
                If Me.iSiteShiftID = 0 Then
                    Me.iSiteShiftID = -1
                    MsgBox("The shift is already closed for the site at one of the other workstations", MsgBoxStyle.Information, "calritro connect")
                End If
            Else
                Me.iSiteShiftID = 0
            End If
            If SelectedRepairOrderIDToLoad > 0 Then

                ' A preset order ID is loaded by clearing, setting iRepairOrderID, and then
                ' selecting through the presenter. bItemLoaded stays False for the whole select,
                ' so code that reads it during loading sees the load as unfinished.
                presenter.OnClear()
                iRepairOrderID = SelectedRepairOrderIDToLoad
                bItemLoaded = False
                presenter.OnSelect()
                bItemLoaded = True

                ' The grid binds the order's charges only when there is a current item and a
                ' non-null charge array. Otherwise it binds an empty list, so the grid still gets
                ' a table and CalculateTotal has something to total.
                If Not Me.RepairOrder Is Nothing AndAlso Not Me.RepairOrder.RepairOrderItems Is Nothing AndAlso Me.RepairOrder.RepairOrderItems.Length > 0 AndAlso Not Me.CurrentItemNo < 0 AndAlso Not Me.RepairOrder.RepairOrderCharges Is Nothing Then
                    Me.dgvSummary.DataSource = Me.GetChargesTable(Me.RepairOrder.RepairOrderCharges.ToList())
                Else
                    Me.dgvSummary.DataSource = Me.GetChargesTable(New List(Of RepairOrderCharge))
                End If

                CalculateTotal()

            End If

            'set tokens to print by default
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1023").Length > 0 Then Integer.TryParse(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1023")(0)("Value").ToString, Me.noOfTokenCopies)
            If Me.noOfTokenCopies = 0 Then
                Me.chkPrintToken.Checked = False
            Else
                Me.chkPrintToken.Checked = True
            End If

            ' Setting 6 drives invoice copies in the same way, and the Print invoice checkbox is
            ' ticked only when the value is non-zero.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then Integer.TryParse(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value").ToString, noOfInvoiceCopies)
            If noOfInvoiceCopies = 0 Then
                Me.chkPrintInvoice.Checked = False
            Else
                Me.chkPrintInvoice.Checked = True
            End If

            Common.AlignForm("3", Me)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Abort is set before closing, so a caller that showed this form as a dialog receives
            ' that result.
            Me.DialogResult = System.Windows.Forms.DialogResult.Abort
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dtpRepairOrderDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpRepairOrderDate.ValueChanged
        Try
            ' The customer-return date can fall no earlier than the order date and no later than
            ' today. An exception from either assignment is caught and discarded, so the return
            ' picker keeps its previous range.
            Me.itemReturnToCustomer.dtpCustomerItemReturnedDate.MinDate = Me.dtpRepairOrderDate.Value.Date
            Me.itemReturnToCustomer.dtpCustomerItemReturnedDate.MaxDate = Date.Today
        Catch de As Exception

        End Try
    End Sub

    Private Sub frmRepairOrder_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The confirmation is asked only when the user is closing and an order with a current
            ' item is loaded; empty forms and other close reasons pass through. Answering No
            ' cancels the close.
            If e.CloseReason = CloseReason.UserClosing AndAlso Not Me.RepairOrder Is Nothing AndAlso Not Me.RepairOrder.RepairOrderItems Is Nothing AndAlso Me.RepairOrder.RepairOrderItems.Length > 0 AndAlso Not Me.CurrentItemNo < 0 Then

                If MessageBox.Show("Are you sure you want to close the order?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                Else
                    e.Cancel = True
                    Exit Sub
                End If


            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Public Overridable Sub tsMenu_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsMenu.ItemClicked
        If e.ClickedItem.Name = "tsbtnNew" Then ''New
            ' New resets the VAT-exempt flag and the date ceiling. It then unbinds the binding
            ' source before the presenter clears the form, so the old record is no longer bound
            ' while the defaults load.
            bMarkAsVatExempt = False
            Me.dtpRepairOrderDate.MaxDate = New Date(Date.Today.Year, Date.Today.Month, Date.Today.Day, 23, 59, 59)
            Me.repairOrderBindingSource.DataSource = Nothing
            'load default values
            presenter.OnClear()
            EnableAction(False)
            SetButtons()
            Me.CalculateTotal()

            ' The same location pickers that DisableAfterSave can freeze are reopened, so a new
            ' order starts with every location editable.
            Me.itemReceiveFromCustomer.ucItemLocation.cmbLocation.Enabled = True
            Me.itemReceiveFromCustomer.ucItemLocation.cmbBinBulk.Enabled = True
            Me.itemReceiveFromCustomer.inhouseRepair.ucItemLocation.cmbLocation.Enabled = True
            Me.itemReceiveFromCustomer.inhouseRepair.ucItemLocation.cmbBinBulk.Enabled = True
            Me.itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.cmbLocation.Enabled = True
            Me.itemReceiveFromCustomer.inhouseRepair.itemRepaired.ucItemLocation.cmbBinBulk.Enabled = True
            Me.itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.cmbLocation.Enabled = True
            Me.itemReceiveFromCustomer.inhouseRepair.itemNotRepaired.ucItemLocation.cmbBinBulk.Enabled = True
            Me.itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.cmbLocation.Enabled = True
            Me.itemReceiveFromCustomer.externalRepair.itemRepaired.ucItemLocation.cmbBinBulk.Enabled = True
            Me.itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.cmbLocation.Enabled = True
            Me.itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.cmbBinBulk.Enabled = True

            Me.btnAddItem.Enabled = True
            Me.btnSearchItem.Enabled = True
            Me.txtScanItem.Enabled = True
            Me.dtpRepairOrderDate.Enabled = True
            ' The VAT checkbox is locked only for a set customer marked VAT-exempt. Otherwise it
            ' follows right 1039, as it does on load.
            If Me.iCustomerID <> 0 AndAlso Me.bMarkAsVatExempt Then
                Me.chkExcludeVAT.Enabled = False
            Else
                Me.chkExcludeVAT.Enabled = frmUserRightsValidate.VerifyUserRight(1039, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID)

            End If
            ' The print checkboxes return to the defaults read from system settings at load, so
            ' choices made on the previous order do not carry over.
            If Me.noOfTokenCopies = 0 Then
                Me.chkPrintToken.Checked = False
            Else
                Me.chkPrintToken.Checked = True
            End If
            If Me.noOfInvoiceCopies = 0 Then
                Me.chkPrintInvoice.Checked = False
            Else
                Me.chkPrintInvoice.Checked = True
            End If

            ' This depends on OnClear leaving RepairOrder and its charge array non-null, because
            ' the line dereferences both without a check.
            Me.dgvSummary.DataSource = Me.GetChargesTable(Me.RepairOrder.RepairOrderCharges.ToList())

        ElseIf e.ClickedItem.Name = "tsbtnOpen" Then ''Open
            bMarkAsVatExempt = False
            ' The search dialog is modal. Its selection is bound only when it returns at least one
            ' item, so cancelling leaves the current binding in place.
            Dim frmRepairOrderSearchLoadDlg As New frmRepairOrderSearch
            frmRepairOrderSearchLoadDlg.ShowDialog()
            Try
                If Not frmRepairOrderSearchLoadDlg.SelectedItems Is Nothing AndAlso frmRepairOrderSearchLoadDlg.SelectedItems.Count > 0 Then
                    Me.repairOrderBindingSource.DataSource = frmRepairOrderSearchLoadDlg.SelectedItems
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)

            End Try
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' after its selection has been read.
            frmRepairOrderSearchLoadDlg.Dispose()

        End If
    End Sub


    Public Overridable Sub lnklblCustomer_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblCustomer.LinkClicked

    End Sub

    ''' <summary>
    ''' The screens these members open belong to the program that opens the repair order (callarel's
    ''' frmRepairOrder, which overrides them); here they do nothing and the functions return True.
    ''' </summary>
    Public Overridable Sub Invoice_Click(ByVal invoiceID As Integer)

    End Sub
    Public Overridable Sub SaleOrder_Click(ByVal saleOrderID As Integer, ByVal channelID As Integer)

    End Sub
    Public Overridable Sub ShowItemHistoryScreen(ByVal trackableNo As String)

    End Sub
    Public Overridable Sub PrintInvoiceDirect(ByVal invoiceID As Integer)

    End Sub
    Public Overridable Sub PrintRepairToken(dsRepairToken As System.Data.DataSet)

    End Sub
    Public Overridable Function CallPaymentScreen(ByVal decTotalAmount As Decimal) As Boolean

        Return True
    End Function

    Public Overridable Function CallSaleOrder() As Boolean

        Return True
    End Function

    Public Overridable Function AddProductItem(ByVal scanItemText As String, Optional ByVal iSupplierID As Integer = 0, Optional ByVal iProductTypeID As Integer = 0, Optional ByVal bSupplierMandatory As Boolean = False, Optional ByVal iLocationID As Integer = 0, Optional ByVal bIsSaveMsg As Boolean = False) As Boolean

        Return True
    End Function

    Public Overridable Function CallSaleSearch(ByVal sCustomer As String) As Boolean

        Return True
    End Function

    Public Overridable Function ShowTrackableItemScreen(ByVal iProductID As Integer, ByVal iProductClassID As Integer, ByVal sProductName As String, Optional ByVal iLocationID As Integer = 0, Optional ByVal iSupplierID As Integer = 0, Optional ByVal bAllowRecerved As Boolean = False, Optional ByVal iTrackableItemIDAlowedFromReserved As Integer = 0) As Boolean

        Return True
    End Function
    Public Overridable Function CallProductSearch(Optional ByVal iLocationID As Integer = 0, Optional ByVal iSupplierID As Integer = 0, Optional ByVal bAllowRecerved As Boolean = False, Optional ByVal iTrackableItemIDAlowedFromReserved As Integer = 0, Optional ByVal bLoanPhoneLocations As Boolean = False) As Boolean

        Return True
    End Function

    Public Overridable Function CallRepairChargeProductSearch() As Boolean

        Return True
    End Function


    Private Sub CustomerSelectByID()
        ' Customer lookup by ID is handed wholly to the presenter.
        presenter.SelectCustomerByID()
    End Sub

#End Region

    Private Sub chkItemNotExpected_CheckedChanged(sender As Object, e As EventArgs) Handles chkItemNotExpected.CheckedChanged

    End Sub
    Private Sub itemNotExpectedGP_CheckedChanged(sender As Object, e As EventArgs) Handles itemNotExpectedGP.CheckedChanged
        ' A saved item already flagged as not expected from the customer cannot be unticked.
        ' Setting Checked back to True raises this handler again, and that inner call applies the
        ' enable rules with Checked True. The outer call then exits without repeating them.
        If Not Me.CurrentItemNo < 0 AndAlso Not Me.RepairOrder Is Nothing AndAlso Me.RepairOrder.RepairOrderItems.Count > 0 AndAlso Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).ObjectID > 0 AndAlso Me.RepairOrder.RepairOrderItems(Me.CurrentItemNo).IsItemNotExpectedFromCustomer Then
            If Not Me.itemNotExpectedGP.Checked Then
                Me.itemNotExpectedGP.Checked = True
                Exit Sub
            End If
        End If
        ' Ticking not-expected enables its own panel and disables receiving, refund, loan and
        ' return-to-customer; unticking reverses all of these.
        Me.itemNotExpected.Enabled = Me.itemNotExpectedGP.Checked
        Me.itemReceiveFromCustomerGP.Enabled = Not Me.itemNotExpectedGP.Checked
        Me.issueCustomerRefundGP.Enabled = Not Me.itemNotExpectedGP.Checked
        Me.issueLoanItemGP.Enabled = Not Me.itemNotExpectedGP.Checked
        Me.itemReturnToCustomer.Enabled = Not Me.itemNotExpectedGP.Checked
        ' While the item is not expected, customer replacement depends on the flag read from right
        ' 326 at load, and the refund option's visibility on right 327. Unticking restores both to
        ' enabled and visible.
        If Me.itemNotExpectedGP.Checked Then
            Me.customerReplacementGP.Enabled = Me.bAllowReplacemetWhenNotExpected
            Me.issueCustomerRefundGP.Visible = frmUserRightsValidate.VerifyUserRight(327, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID, True)
        Else
            Me.customerReplacementGP.Enabled = True
            Me.issueCustomerRefundGP.Visible = True
        End If
    End Sub


End Class
