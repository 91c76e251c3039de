' Event handlers for the repair order form. They keep the customer-facing toggle panels (receive,
' replacement, return, refund, loan) consistent for the item at CurrentItemNo. They also handle
' item navigation, adding items by search or scan, save, removal and the sale, invoice and history
' links. Each toggle handler first checks the saved item in RepairOrder. If that item already
' records the action, the box is re-ticked, so a saved action cannot be unticked. The handler then
' relabels the box and enables or disables the dependent panels. Setting Checked inside a handler
' raises the same handler again, so each forced change is followed by Exit Sub and the nested run
' does the remaining work.
Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Calritro.View.Common.mCommon
Imports Calritro.View.RepairView

Partial Public Class frmRepairOrder
    Inherits Calritro.View.Common.frmBase
    Implements Calritro.View.RepairView.IRepairOrderView


#Region "Functions"

    ''' <summary>
    ''' The lock applies only to a saved item (ObjectID &gt; 0) already marked received. Re-ticking
    ''' raises this handler again with Checked True, and that nested run does the relabel and enable
    ''' work, so this run stops.
    ''' </summary>
    Private Sub itemReceiveFromCustomerGP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itemReceiveFromCustomerGP.CheckedChanged
        If CurrentItemNo >= 0 AndAlso Not RepairOrder Is Nothing AndAlso RepairOrder.RepairOrderItems.Count > 0 Then
            If RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).IsItemReceivedFromCustomer Then
                If Not itemReceiveFromCustomerGP.Checked Then
                    itemReceiveFromCustomerGP.Checked = True
                    Exit Sub
                End If
            End If
        End If

        ' Receiving and "not expected" exclude each other. Unticking receive also clears return,
        ' because return is only offered for a received item.
        If itemReceiveFromCustomerGP.Checked Then
            itemReceiveFromCustomerGP.Text = TranslateText("Item received from customer")
            itemNotExpectedGP.Checked = False
        Else
            itemReceiveFromCustomerGP.Text = TranslateText("Receive item from customer")
            itemReturnToCustomerGP.Checked = False
        End If

        ' With receive ticked, the receive details and the return option are enabled and
        ' not-expected is disabled. Unticking reverses all three.
        itemReceiveFromCustomer.Enabled = itemReceiveFromCustomerGP.Checked
        itemNotExpectedGP.Enabled = Not itemReceiveFromCustomerGP.Checked
        itemReturnToCustomerGP.Enabled = itemReceiveFromCustomerGP.Checked
    End Sub

    ''' <summary>
    ''' The lock needs the saved replacement to have both a replaced product and a replaced
    ''' trackable item with positive IDs. A recorded replacement missing either one can still be
    ''' unticked.
    ''' </summary>
    Private Sub customerReplacementGP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles customerReplacementGP.CheckedChanged
        If CurrentItemNo >= 0 AndAlso Not RepairOrder Is Nothing AndAlso RepairOrder.RepairOrderItems.Count > 0 Then
            If RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).IsCustomerItemReplaced AndAlso _
               Not RepairOrder.RepairOrderItems(CurrentItemNo).CustomerItemReplacedProduct Is Nothing AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).CustomerItemReplacedProduct.ObjectID > 0 AndAlso _
                  Not RepairOrder.RepairOrderItems(CurrentItemNo).CustomerItemReplacedTrackableItem Is Nothing AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).CustomerItemReplacedTrackableItem.ObjectID > 0 Then

                If Not customerReplacementGP.Checked Then
                    customerReplacementGP.Checked = True
                    Exit Sub
                End If
            End If
        End If

        If customerReplacementGP.Checked Then
            customerReplacementGP.Text = TranslateText("Replaced item details")
        Else
            customerReplacementGP.Text = TranslateText("Issue replacement to customer")
        End If

        customerReplacement.Enabled = customerReplacementGP.Checked

        ' Refund stays disabled while the item is marked not expected. Otherwise refund and
        ' replacement exclude each other.
        If itemNotExpectedGP.Checked Then
            issueCustomerRefundGP.Enabled = False
        Else
            issueCustomerRefundGP.Enabled = Not customerReplacementGP.Checked
        End If

        ' A ticked replacement disables not-expected unless bAllowReplacemetWhenNotExpected is
        ' set. In the other cases, not-expected is only recomputed for an item that was not
        ' received, because receiving keeps it disabled.
        If customerReplacementGP.Checked AndAlso Not bAllowReplacemetWhenNotExpected Then
            itemNotExpectedGP.Enabled = False
        ElseIf Not itemReceiveFromCustomerGP.Checked Then
            itemNotExpectedGP.Enabled = Not customerReplacementGP.Checked
        End If

        If Not itemNotExpectedGP.Checked AndAlso itemReceiveFromCustomerGP.Checked Then
            itemReturnToCustomerGP.Enabled = Not customerReplacementGP.Checked
        End If
        ' Only when bItemLoaded is True: if the supplier already replaced the item with a known
        ' product and trackable item, ticking replacement runs the supplier-replaced-item button
        ' handler to fill in that item.
        If customerReplacementGP.Checked AndAlso IsSupplierItemReplaced AndAlso iSupplierItemReplacedProductID > 0 AndAlso iSupplierItemReplacedTrackableItemID > 0 AndAlso bItemLoaded Then
            btnSelectSupplierReplacedItem_Click(customerReplacement.btnSelectSupplierReplacedItem, New System.EventArgs)
        End If
        ' This runs whatever the not-expected state is, so return is enabled only for a received
        ' item and never together with replacement.
        itemReturnToCustomerGP.Enabled = Not customerReplacementGP.Checked AndAlso itemReceiveFromCustomerGP.Checked
    End Sub

    ''' <summary>
    ''' Return needs one of the four repair outcomes (external or in-house, repaired or not
    ''' repaired). Without one, a tick is reverted with a warning. The nested run caused by the
    ''' revert sees Checked False and also exits here, so nothing else changes.
    ''' </summary>
    Private Sub itemReturnToCustomerGP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itemReturnToCustomerGP.CheckedChanged
        If Not (IsExternalRepairItemRepaired = True Or IsExternalRepairItemNotRepaired = True Or IsRepairInHouseItemRepaired = True Or IsRepairInHouseItemNotRepaired = True) Then
            If itemReturnToCustomerGP.Checked Then
                MessageBox.Show("Repaired item needs to be booked back into the system before returning to customer", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                itemReturnToCustomerGP.Checked = Not itemReturnToCustomerGP.Checked
            End If
            Exit Sub
        End If

        ' A saved item already marked returned cannot be unticked. The nested run from re-ticking
        ' does the rest.
        If CurrentItemNo >= 0 AndAlso Not RepairOrder Is Nothing AndAlso RepairOrder.RepairOrderItems.Count > 0 Then
            If RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).IsItemReturedToCustomer Then
                If Not itemReturnToCustomerGP.Checked Then
                    itemReturnToCustomerGP.Checked = True
                    Exit Sub
                End If
            End If
        End If

        If itemReturnToCustomerGP.Checked Then
            itemReturnToCustomerGP.Text = TranslateText("Item returned to customer")
        Else
            itemReturnToCustomerGP.Text = TranslateText("Return item to customer")
        End If

        itemReturnToCustomer.Enabled = itemReturnToCustomerGP.Checked

        ' Return excludes both refund and replacement. Replacement also stays disabled while the
        ' item is not expected, unless replacement is allowed in that state.
        issueCustomerRefundGP.Enabled = Not itemReturnToCustomerGP.Checked
        customerReplacementGP.Enabled = Not itemReturnToCustomerGP.Checked

        If customerReplacementGP.Enabled AndAlso itemNotExpectedGP.Checked AndAlso Not bAllowReplacemetWhenNotExpected Then
            customerReplacementGP.Enabled = False
        End If

        ' Not-expected follows replacement only for an item not received, matching the rule in the
        ' replacement handler.
        If Not itemReceiveFromCustomerGP.Checked Then
            itemNotExpectedGP.Enabled = Not customerReplacementGP.Checked
        End If
    End Sub

    Private Sub issueCustomerRefundGP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles issueCustomerRefundGP.CheckedChanged
        ' bUserUndoRefund bypasses this lock so the user's own undo at the prompt below can untick
        ' a saved refund. bItemLoaded is cleared around the re-tick so the nested run skips the
        ' claw-back prompt. customerRefund is disabled after that nested run, which had enabled
        ' it, so an issued refund cannot be edited.
        If CurrentItemNo >= 0 AndAlso Not RepairOrder Is Nothing AndAlso RepairOrder.RepairOrderItems.Count > 0 Then
            If RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).IsCustomerRefunded Then
                If Not issueCustomerRefundGP.Checked AndAlso Not bUserUndoRefund Then
                    bItemLoaded = False
                    issueCustomerRefundGP.Checked = True
                    customerRefund.Enabled = False
                    bItemLoaded = True
                    Exit Sub
                End If
            End If
        End If

        Dim msg As String
        If issueCustomerRefundGP.Checked Then
            If Not CurrentItemNo < 0 AndAlso Not RepairOrder Is Nothing AndAlso RepairOrder.RepairOrderItems.Count > 0 AndAlso ROItems.Count > 0 Then
                ' A ticked box with the flag still set just clears the flag instead of prompting
                ' again.
                If bUserUndoRefund Then
                    bUserUndoRefund = False
                ElseIf bItemLoaded Then
                    ' The prompt appears only for a user tick after loading (bItemLoaded) on an
                    ' item that is mandatory for a connection with ConnectionComponentID > 0. Yes
                    ' keeps the refund, and No undoes it.
                    If obROItems(CurrentItemNo).IsMandatoryConnection AndAlso obROItems(CurrentItemNo).ConnectionComponentID > 0 Then
                        msg = "Item '" & obROItems(CurrentItemNo).ProductDescription & "' is mandatory for it's connection, and if refunded this needs to be disconnect(claw back)" & vbCrLf & _
                       "Do you wish to disconnect(claw back) the connection ?" & vbCrLf & vbCrLf & _
                       "Press Yes to disconnect the connection and all it's components." & vbCrLf & _
                       "Press No to undo refund for this item."

                        ' The flag is set before unticking so the nested run passes the
                        ' saved-refund lock and then clears the flag in its Else branch. Exit Sub
                        ' keeps this run from labelling the refund as issued.
                        If MessageBox.Show(msg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            bUserUndoRefund = True
                            issueCustomerRefundGP.Checked = False
                            Exit Sub
                        End If
                    End If
                End If
            End If
            issueCustomerRefundGP.Text = TranslateText("Customer refund issued")
        Else
            If bUserUndoRefund Then
                bUserUndoRefund = False
            End If
            issueCustomerRefundGP.Text = TranslateText("Issue refund to customer")
        End If

        customerRefund.Enabled = issueCustomerRefundGP.Checked

        ' Refund excludes replacement, which is also kept off for a not-expected item unless
        ' allowed. Return is toggled only for a received item that is not marked not expected.
        customerReplacementGP.Enabled = Not issueCustomerRefundGP.Checked
        If customerReplacementGP.Enabled AndAlso itemNotExpectedGP.Checked AndAlso Not bAllowReplacemetWhenNotExpected Then
            customerReplacementGP.Enabled = False
        End If

        If Not itemNotExpectedGP.Checked AndAlso itemReceiveFromCustomerGP.Checked Then
            itemReturnToCustomerGP.Enabled = Not issueCustomerRefundGP.Checked
        End If

    End Sub

    Private Sub issueLoanItemGP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles issueLoanItemGP.CheckedChanged

        ' A saved item whose loan is already issued keeps the box ticked.
        If CurrentItemNo >= 0 AndAlso Not RepairOrder Is Nothing AndAlso RepairOrder.RepairOrderItems.Count > 0 Then
            If RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).IsLoanPhoneIssued Then
                If Not issueLoanItemGP.Checked Then
                    issueLoanItemGP.Checked = True
                    Exit Sub
                End If
            End If
        End If

        If issueLoanItemGP.Checked Then
            issueLoanItemGP.Text = TranslateText("Loan item issued to customer")
            ' With no deposit entered, the default comes from the tblSystemSetting row with
            ' SystemSettingID 1021. TryParse leaves it 0 when the row is missing or not a decimal.
            ' The deposit field's Leave handler is then called so the value is applied as if the
            ' user had left the field.
            If LoanPhoneDeposit <= 0 Then
                Dim mDeposit As Decimal = 0
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1021").Length > 0 Then
                    Decimal.TryParse(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1021")(0)("Value").ToString(), mDeposit)
                End If
                LoanPhoneDeposit = mDeposit
                ctxtDeposit_Leave(issueLoanItem.ctxtDeposit, New System.EventArgs)
            End If
        Else
            issueLoanItemGP.Text = TranslateText("Issue loan item to customer")
        End If

        ' The loan details panel is editable only while the loan box is ticked.
        issueLoanItem.Enabled = issueLoanItemGP.Checked

    End Sub

    Private Sub btnSearchItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchItem.Click

        Cursor = Cursors.WaitCursor
        Dim frmSaleSearch As New frmSaleSearchWithItem

        ' With a customer selected, the search is prefilled with CustomerName when CustomerTypeID
        ' is "2" and with LastName otherwise. It is limited to this CustomerID only when the user
        ' lacks right 328 to search other customers.
        If CustomerID > 0 AndAlso Not drSaleCustomer Is Nothing Then
            If Not frmUserRightsValidate.VerifyUserRight(Enums.SecurityRights.SaleORNonSale_SearchCustomersOtherThanTheAssigned_328, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID) Then
                frmSaleSearch.CustomerID = CustomerID
            End If

            If drSaleCustomer("CustomerTypeID").ToString = "2" Then
                frmSaleSearch.CustomerName = drSaleCustomer("CustomerName").ToString
            Else
                frmSaleSearch.CustomerName = drSaleCustomer("LastName").ToString
            End If
        End If

        frmSaleSearch.CalritroOwner = Me
        frmSaleSearch.StartPosition = FormStartPosition.CenterParent
        Cursor = Cursors.Default
        frmSaleSearch.ShowDialog()

        ' Whatever the dialog left in SelectedItems goes to AddROITems. Any exception is shown and
        ' the cursor restored, and the dialog is disposed in both cases.
        Try
            Cursor = Cursors.WaitCursor
            Dim lst As List(Of SaleSearchWithItemResult) = frmSaleSearch.SelectedItems
            AddROITems(lst)
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message)
        End Try

        frmSaleSearch.Dispose()

    End Sub

    Private Sub cmbItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbItem.SelectedIndexChanged
        Cursor = Cursors.WaitCursor
        ' A cleared selection (index -1) leaves CurrentItemNo and the shown details unchanged.
        If cmbItem.SelectedIndex >= 0 Then
            CurrentItemNo = cmbItem.SelectedIndex
            SetButtons()
            SetSaleOrderDetails()
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub btnNavigateNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavigateNext.Click
        ' Assigning SelectedIndex raises cmbItem_SelectedIndexChanged, which refreshes the buttons
        ' and sale details for the new item.
        CurrentItemNo += 1
        cmbItem.SelectedIndex = CurrentItemNo
    End Sub

    Private Sub btnNavigatePrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavigatePrevious.Click
        CurrentItemNo = CurrentItemNo - 1
        cmbItem.SelectedIndex = CurrentItemNo
    End Sub

    ''' <summary>
    ''' Returns True only when presenter.OnSave succeeds. Exit Function paths return False. The
    ''' success message is shown only when the sender is the button named btnSave, so other callers
    ''' can save silently.
    ''' </summary>
    Private Function btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean Handles btnSave.Click
        Dim bSaveSuccess As Boolean = False
        Try
            bSaveSuccess = False
            Cursor = Cursors.WaitCursor

            Dim iShiftID As Integer = 0

            ' If the site is not single-shift, iShiftID stays 0, so the save continues only when
            ' iSiteShiftID is also 0. Example: single-shift site, form shift 5, current shift 6:
            ' the form adopts 6. A current shift of 0 means the shift is closed and the save
            ' stops.
            If cSession.bSingleShiftForSite Then
                iShiftID = cSession.ShiftID(True)
            End If

            If iShiftID <> Me.iSiteShiftID Then
                If iShiftID = 0 Then
                    Me.Cursor = Cursors.Default
                    MsgBox("The shift is already closed for the site at one of the other workstations.", MsgBoxStyle.Information, "calritro connect")
                    Exit Function
                ElseIf iShiftID > iSiteShiftID Then
                    Me.iSiteShiftID = iShiftID
                End If
            End If

            Dim bAllowEditTrackableItem As Boolean = False
            bAllowEditTrackableItem = frmUserRightsValidate.VerifyUserRight(Enums.SecurityRights.RepairsBookIn_AllowEditTrackableItem_333, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID)

            ' Every item is checked for a loan issued without a deposit. The current item uses the
            ' form's live values because edits reach the model only at OnSaveCurrentItemDetails.
            ' Other items use their stored fields. Users with right 333 skip this check. The
            ' message names the product code and first trackable number.
            Dim i As Integer = 0
            For i = 0 To obRepairOrder.RepairOrderItems.Length - 1
                If CurrentItemNo = i Then
                    If IsLoanPhoneIssued AndAlso LoanPhoneProductID > 0 AndAlso LoanPhoneDeposit <= 0 AndAlso Not bAllowEditTrackableItem Then
                        Me.Cursor = Cursors.Default
                        ValidationMessage = "You are not allowed to issue loan item without a deposit :" _
                                            & System.Environment.NewLine _
                                            & obRepairOrder.RepairOrderItems(CurrentItemNo).Product.ProductCode _
                                            & " - " & obRepairOrder.RepairOrderItems(CurrentItemNo).TrackableItem.TrackableItemNumbers(0).TrackableNumber

                        Exit Function
                    End If
                Else
                    With obRepairOrder.RepairOrderItems(i)
                        If .IsLoanPhoneIssued AndAlso Not .LoanPhoneProduct Is Nothing AndAlso .LoanPhoneProduct.ObjectID > 0 AndAlso .LoanPhoneDeposit <= 0 AndAlso Not bAllowEditTrackableItem Then
                            Me.Cursor = Cursors.Default
                            ValidationMessage = "You are not allowed to issue loan item without a deposit :" _
                                        & System.Environment.NewLine _
                                        & .Product.ProductCode _
                                        & " - " & .TrackableItem.TrackableItemNumbers(0).TrackableNumber
                            Exit Function
                        End If
                    End With
                End If
            Next

            ' The current item's edits must be written to the model first, so ValidateSave and
            ' OnSave see them.
            presenter.OnSaveCurrentItemDetails()

            Dim sValidationMessage As String = presenter.ValidateSave()
            Dim oRepaierOrderCharge As RepairOrderCharge
            If String.IsNullOrEmpty(sValidationMessage) Then
                If presenter.OnSave Then
                    bSaveSuccess = True
                    If CType(sender, Button).Name = "btnSave" Then
                        ShowMessage = "Successfully Saved"
                    End If

                    ' Once saved, the item cannot be removed here. Its supplier credit note,
                    ' despatch reference and supplier replacement trackable ID are copied back
                    ' into the form properties so later edits start from saved values.
                    If obRepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 Then
                        btnRemoveItem.Enabled = False

                        If obRepairOrder.RepairOrderItems(CurrentItemNo).IsSupplierCredited AndAlso Not obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote Is Nothing AndAlso obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote.ObjectID > 0 Then
                            SupplierReturnReference = obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote.InvoiceReference
                            SupplierReturnDespatchRef = obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierReturnDespatchRef
                        End If
                        If Not obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote Is Nothing AndAlso obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote.ObjectID > 0 Then
                            SupplierCreditNoteID = obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierCreditNote.ObjectID
                        End If
                        If Not obRepairOrder.RepairOrderItems(CurrentItemNo).ExternalRepairSupplier Is Nothing AndAlso obRepairOrder.RepairOrderItems(CurrentItemNo).ExternalRepairSupplier.ObjectID > 0 Then
                            If Not obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierItemReplacedTrackableItem Is Nothing Then
                                SupplierItemReplacedTrackableItemID = obRepairOrder.RepairOrderItems(CurrentItemNo).SupplierItemReplacedTrackableItem.ObjectID
                            End If
                        End If
                        IsAllowToIssueNewLoanItem = obRepairOrder.RepairOrderItems(CurrentItemNo).IsAllowToIssueNewLoanItem
                    Else
                        btnRemoveItem.Enabled = True
                    End If
                    DisableAfterSave()
                    ' The charges grid and totals are rebuilt from the saved order. The token
                    ' prints once, and the flag is then cleared.
                    dgvSummary.DataSource = GetChargesTable(obRepairOrder.RepairOrderCharges.ToList)
                    CalculateTotal()
                    If IsNeededToPrintTokenWithoutCustomizable Then
                        Cursor = Cursors.WaitCursor
                        PrintRepairToken(presenter.GetDataForTokenPrint(obRepairOrder.ObjectID))
                        IsNeededToPrintTokenWithoutCustomizable = False
                    End If

                    ' Once the order has a Repair_Charge for this item (matching OwnerID and
                    ' ObjectID), the cost, apply and VAT controls are locked on the in-house or
                    ' external panel chosen by IsRepairInHouse. The first match ends the loop.
                    For Each oRepaierOrderCharge In RepairOrder.RepairOrderCharges
                        If oRepaierOrderCharge.RepairOrderID = RepairOrder.RepairOrderItems(CurrentItemNo).OwnerID AndAlso _
                            oRepaierOrderCharge.RepairOrderItemID = RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID AndAlso _
                            oRepaierOrderCharge.TypeID = Enums.RepairChargeType.Repair_Charge Then
                            If IsRepairInHouse Then
                                itemReceiveFromCustomer.inhouseRepair.ctxtCost.Enabled = False
                                itemReceiveFromCustomer.inhouseRepair.btnApply.Enabled = False
                                itemReceiveFromCustomer.inhouseRepair.chkInclusiveVATInhouse.Enabled = False
                            Else
                                itemReceiveFromCustomer.externalRepair.ctxtCost.Enabled = False
                                itemReceiveFromCustomer.externalRepair.btnApply.Enabled = False
                                itemReceiveFromCustomer.externalRepair.chkInclusiveVATExternal.Enabled = False
                            End If
                            Exit For
                        End If
                    Next
                End If
            Else
                Cursor = Cursors.Default
                ValidationMessage = sValidationMessage
            End If

            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message)
        End Try

        Return bSaveSuccess
    End Function

    Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
        ' Enter on non-blank text searches. No result shows "Item Not Found", one result is added
        ' directly, and several open the picker so the user chooses. The text is cleared unless an
        ' exception occurs.
        If e.KeyCode = Keys.Enter Then
            If txtScanItem.Text.Trim.Length = 0 Then Exit Sub
            Try
                Dim lst As List(Of SaleSearchWithItemResult) = presenter.OnROItemSearch()

                If lst Is Nothing OrElse lst.Count < 1 Then
                    MsgBox("Item Not Found", MsgBoxStyle.Exclamation, "calritro connect")
                Else
                    If lst IsNot Nothing AndAlso lst.Count > 1 Then
                        Dim frmSaleSearch As New frmSaleSearchWithItem
                        frmSaleSearch.SaleSearchWithItemResultList = lst
                        frmSaleSearch.SearchResultText = ""
                        frmSaleSearch.CalritroOwner = Me
                        frmSaleSearch.StartPosition = FormStartPosition.CenterParent
                        frmSaleSearch.ShowDialog()
                        lst = frmSaleSearch.SelectedItems
                        frmSaleSearch.Dispose()
                    End If

                    AddROITems(lst)
                End If
                txtScanItem.Text = ""
            Catch ex As Exception
                Cursor = Cursors.Default
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub btnRemoveItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveItem.Click
        ' Only Yes removes; No and Cancel both leave the order unchanged. Every charge whose
        ' RepairOrderItemID equals the item's ObjectID is dropped with it.
        If System.Windows.Forms.DialogResult.Yes = MessageBox.Show("Charges added for this item will be removed along with the item. Are you sure you want to continue?", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) Then
            Cursor = Cursors.WaitCursor
            Dim iIndex As Integer
            Dim iRepairID As Integer = obRepairOrder.RepairOrderItems(CurrentItemNo).ObjectID
            Dim lstROCharges As List(Of RepairOrderCharge) = obRepairOrder.RepairOrderCharges.ToList
            lstROCharges.RemoveAll(Function(lst) lst.RepairOrderItemID = iRepairID)
            Dim lstRoItems As List(Of RepairOrderItem) = obRepairOrder.RepairOrderItems.ToList
            iIndex = iCurrentItemNo

            ' lstRoItems is counted before removal. Example: with 3 items, removing at
            ' CurrentItemNo 2 selects 1, and removing at 0 selects 1.
            If CurrentItemNo > 0 Then
                CurrentItemNo = CurrentItemNo - 1
            ElseIf CurrentItemNo = 0 AndAlso lstRoItems.Count > 1 Then
                CurrentItemNo = 1
            End If

            ' iCurrentItemNo, the index removed below, is moved back one and clamped to 0 while
            ' any items were present.
            iCurrentItemNo = iCurrentItemNo - 1
            If iCurrentItemNo < 0 AndAlso lstRoItems.Count > 0 Then
                iCurrentItemNo = 0
            End If

            obROItems.RemoveAt(iIndex)
            lstRoItems.RemoveAt(iIndex)

            ' -1 means no item, which the CurrentItemNo >= 0 guards in the other handlers rely on.
            If obROItems.Count < 1 Then
                CurrentItemNo = -1
            End If
            ' The order's arrays are replaced from the edited lists before rebinding, so the grid,
            ' item list, buttons and total all reflect the removal.
            obRepairOrder.RepairOrderCharges = lstROCharges.ToArray
            dgvSummary.DataSource = GetChargesTable(lstROCharges)
            obRepairOrder.RepairOrderItems = lstRoItems.ToArray
            BindROItems()

            SetButtons()
            CalculateTotal()
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub lnklblSaleOrderRef_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblSaleOrderRef.LinkClicked
        ' Guarded so an empty list or index -1 does nothing. Opens the sale order with its
        ' channel.
        If Not obROItems Is Nothing AndAlso obROItems.Count > 0 AndAlso CurrentItemNo >= 0 Then
            SaleOrder_Click(obROItems(CurrentItemNo).SaleOrderID, obROItems(CurrentItemNo).ChannelID)
        End If
    End Sub

    Private Sub lnklblInvoiceReference_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblInvoiceReference.LinkClicked
        ' Same guard, then opens the invoice for the current item's InvoiceID.
        If Not obROItems Is Nothing AndAlso obROItems.Count > 0 AndAlso CurrentItemNo >= 0 Then
            Invoice_Click(obROItems(CurrentItemNo).InvoiceID)
        End If
    End Sub

    Private Sub btnPhoneHostory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPhoneHostory.Click
        ' Same guard, then opens the history screen for the current item's trackable number.
        If Not obROItems Is Nothing AndAlso obROItems.Count > 0 AndAlso CurrentItemNo >= 0 Then
            ShowItemHistoryScreen(obROItems(CurrentItemNo).TrackableNo)
        End If
    End Sub

#End Region

End Class
