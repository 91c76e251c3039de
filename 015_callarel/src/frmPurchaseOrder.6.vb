' Drives every purchase-order status change from one click handler. The clicked control's name, or
' the split button's Tag, picks an action, and that action's checks and prompts pick a target
' status. Supplier or virtual-warehouse calls run before anything is saved, and only then is
' OrderStatusTypeID set and Save called; an approval over the limit saves twice, first as
' Authorised and then as the follow-on status held in iCompletePOStatus. A saved Sent status, or a
' placed virtual-warehouse order, prints the PO, and the saved status then decides whether the
' form stays editable, while a failed save puts the old status back and reloads the order. Option
' Compare Text makes every string comparison here case-insensitive, including the action names in
' the Select Case and the completion label check.
Option Compare Text

Partial Public Class frmPurchaseOrder
    Inherits ReportPageBase

#Region "POStatuses"

    ''' <summary>
    ''' One handler for the complete and incomplete save buttons, the status menu items and the
    ''' split button. Each Case either leaves with Exit Sub, which skips saving and all the control
    ''' updates at the end, or sets iStatusToChange and meActionStatus. For an approval over the
    ''' limit it also sets blChangeStatus with iCompletePOStatus, which the shared save step below
    ''' consumes.
    ''' </summary>
    Private Sub btnStatuses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveComplete.Click, btnSaveIncomplete.Click, tsmiAuthorize.Click _
               , tsmiResponded.Click, tsmiCancel.Click, tsmiSend.Click, tsmiCancelRemainder.Click, tsmiFinalise.Click, tssbAction.ButtonClick
        ' Any exception thrown below, including from the supplier service calls or the saves, ends
        ' up in the Catch at the bottom, which only shows its message; values already assigned
        ' before the throw, such as OrderStatusTypeID, keep what they were given.
        Try
            ' A sender of none of the three control types leaves this empty, so no Case matches
            ' and control goes straight to the save step with iStatusToChange still at its default
            ' 0.
            Dim strAction As String = ""
            If TypeOf sender Is ToolStripMenuItem Then
                strAction = CType(sender, ToolStripMenuItem).Name
            End If

            If TypeOf sender Is ToolStripSplitButton Then
                strAction = CType(sender, ToolStripSplitButton).Name
            End If

            If TypeOf sender Is Button Then
                strAction = CType(sender, Button).Name
            End If
            ' The split button's own click is routed by its Tag instead of its name; with Option
            ' Compare Text a Tag of "TSMISEND" would still select the tsmiSend Case.
            If strAction = tssbAction.Name Then
                strAction = tssbAction.Tag
            End If

            ' Moving focus to the Close button makes the control being edited, such as a grid
            ' cell, lose focus, which lets its pending value be validated and written back before
            ' totals and detail rows are read below.
            If btnClose.Focused = False Then btnClose.Focus()
            Dim blChangeStatus As Boolean = False
            Dim blVirtualWarehouseOrder As Boolean
            ' Status before this click; it is put back if the save fails, and after a successful
            ' save it is replaced by the status stored in the saved row.
            Dim iOrderStatusTypeIDGiven As Integer = OrderStatusTypeID
            Dim iStatusToChange As Integer
            ' Sum of TotalAmount and TotalTaxAmount as held in the header row of dsMain, and 0
            ' when that table has no rows. The Send, Responded and Finalise actions compare it
            ' with the on-screen POTotal + POTax so the over-limit prompt only appears when the
            ' total has changed: with a limit of 1000 and a held 1200, an unchanged 1200 skips the
            ' prompt while 1250 raises it.
            Dim decPOTotalValueCurrent As Decimal = 0
            If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                decPOTotalValueCurrent = 0

                If IsNothing(dsMain.Tables("PurchaseOrder").Rows(0)("TotalAmount")) = False Then
                    decPOTotalValueCurrent = decPOTotalValueCurrent + CDec(dsMain.Tables("PurchaseOrder").Rows(0)("TotalAmount"))
                End If

                If IsNothing(dsMain.Tables("PurchaseOrder").Rows(0)("TotalTaxAmount")) = False Then
                    decPOTotalValueCurrent = decPOTotalValueCurrent + CDec(dsMain.Tables("PurchaseOrder").Rows(0)("TotalTaxAmount"))
                End If
            End If
            ' Follow-on status for the second save; only read when blChangeStatus is True.
            Dim iCompletePOStatus As Integer
            Select Case strAction
                Case "btnSaveComplete"
                    Dim blAuthorised As Boolean
                    ' The CBool expression is True only when a supplier is selected and its
                    ' IsPOIntegratedSupplier column is true, so this branch also covers the case
                    ' with no supplier selected. For those orders an iSupResponseID of 1 blocks
                    ' the save before any prompt.
                    If CBool(cmbSupplier.SelectedItem IsNot Nothing AndAlso CType(cmbSupplier.SelectedItem, System.Data.DataRowView).Row("IsPOIntegratedSupplier")) = False Then
                        If iSupResponseID = 1 Then
                            MsgBox("Confirmed and allocated orders cannot change.", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If
                    End If
                    If MsgBox("Do you wish to complete ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                        ' If CheckItemsSelected returns False the handler leaves without changing
                        ' or saving anything, even though the user already answered Yes.
                        If CBool(CheckItemsSelected()) = True Then
                            meActionStatus = enumActionStatus.ActionComplete
                            If OrderStatusTypeID <> lstPOStatusType("None") Then
                                iStatusToChange = lstPOStatusType("Modified")
                            End If
                            ' Limit check on the total including tax. Example: limit 5000, POTotal
                            ' 4500 and POTax 900 give 5400, so a user with
                            ' blPOAuthorisationAllowed chooses between Authorised and Pending
                            ' Authorisation, while any other user is told approval is needed and
                            ' gets Pending Authorisation. At 5000 or less the order is Authorised
                            ' straight away. Unlike the other actions, this check does not compare
                            ' against decPOTotalValueCurrent, so an unchanged order over the limit
                            ' is prompted again.
                            If POTotal + POTax > decPOAuthorisationAmount Then
                                If blPOAuthorisationAllowed = True Then
                                    If MsgBox("PO is over the limit, Do you want to approve ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                                        iStatusToChange = lstPOStatusType("Authorised")
                                        blAuthorised = True

                                    Else
                                        meActionStatus = enumActionStatus.ActionComplete
                                        iStatusToChange = lstPOStatusType("Pending Authorisation")
                                    End If
                                Else
                                    MsgBox("PO require approval.", MsgBoxStyle.Information, "calritro connect")
                                    iStatusToChange = lstPOStatusType("Pending Authorisation")
                                End If
                            Else
                                iStatusToChange = lstPOStatusType("Authorised")
                                blAuthorised = True
                            End If
                        Else
                            Exit Sub
                        End If


                        'to send orders to suppliers
                        If CBool(cmbSupplier.SelectedItem IsNot Nothing AndAlso CType(cmbSupplier.SelectedItem, System.Data.DataRowView).Row("IsPOIntegratedSupplier")) = False Then

                            ' The grid must hold at least one row, and when the delivery method
                            ' combo is shown a selection whose value is 0 counts as no selection;
                            ' the other save and send paths repeat these two guards.
                            If dgvDetails.Rows.Count = 0 Then
                                MsgBox("No products are entered to proceed. Please enter products", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                            If Me.cmbDeliveryMethod.Visible = True Then
                                If cmbDeliveryMethod.SelectedIndex = -1 OrElse cmbDeliveryMethod.SelectedItem Is Nothing OrElse cmbDeliveryMethod.SelectedValue = 0 Then
                                    MsgBox("Please select the delivery method", MsgBoxStyle.Information, "calritro connect")
                                    Exit Sub
                                End If
                            End If
                            Dim iSendResult As Short
                            ' Only an order that ended up Authorised goes to the supplier; a
                            ' Pending Authorisation order is saved without sending.
                            ' CheckAvailability runs before the send.
                            If blAuthorised = True Then
                                CheckAvailability()
                                If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then ' single supplier order purchase order
                                    ' The send leaves its outcome in iSendResult. ServiceTimeOut
                                    ' and None both count as no answer: the user may retry as
                                    ' often as they like, and stopping with either value leaves
                                    ' the handler, so the status chosen above is not saved.
                                    sendOrderToTpointSupplier(iSendResult)
                                    While iSendResult = wsi.SupplierRespond.enmErrorType.ServiceTimeOut Or iSendResult = wsi.SupplierRespond.enmErrorType.None

                                        If MsgBox("Supplier didn't responded. Do you want to retry sending order to supplier?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                                            sendOrderToTpointSupplier(iSendResult)
                                        Else
                                            Exit While
                                        End If
                                    End While
                                    If iSendResult = wsi.SupplierRespond.enmErrorType.ServiceTimeOut Or iSendResult = wsi.SupplierRespond.enmErrorType.None Then
                                        Exit Sub
                                    End If
                                End If
                            End If
                        Else
                            ' for virtual warehous
                            If bVirtualSite Then
                                If dgvDetails.Rows.Count = 0 Then
                                    MsgBox("No products are entered to proceed. Please enter products", MsgBoxStyle.Information, "calritro connect")
                                    Exit Sub
                                End If
                                If Me.cmbDeliveryMethod.Visible = True Then
                                    If cmbDeliveryMethod.SelectedIndex = -1 OrElse cmbDeliveryMethod.SelectedItem Is Nothing OrElse cmbDeliveryMethod.SelectedValue = 0 Then
                                        MsgBox("Please select the delivery method", MsgBoxStyle.Information, "calritro connect")
                                        Exit Sub
                                    End If
                                End If
                                ' The Boolean result is kept for the print step after saving,
                                ' where True on a virtual site prints the PO even when the saved
                                ' status is not Sent.
                                blVirtualWarehouseOrder = PlaceVirtualWHnormalSupplierOrder()
                            End If
                        End If
                    Else
                        Exit Sub
                    End If
                Case "btnSaveIncomplete"
                    If CBool(cmbSupplier.SelectedItem IsNot Nothing AndAlso CType(cmbSupplier.SelectedItem, System.Data.DataRowView).Row("IsPOIntegratedSupplier")) = False Then
                        If iSupResponseID = 1 Then
                            MsgBox("Confirmed and allocated orders cannot change.", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If
                    End If
                    If MsgBox("Do you wish to save ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                        meActionStatus = enumActionStatus.ActionIncomplete
                        If CBool(cmbSupplier.SelectedItem IsNot Nothing AndAlso CType(cmbSupplier.SelectedItem, System.Data.DataRowView).Row("IsPOIntegratedSupplier")) = False Then
                            If dgvDetails.Rows.Count = 0 Then
                                MsgBox("No products are entered to proceed.Please enter products", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                            If Me.cmbDeliveryMethod.Visible = True Then
                                If cmbDeliveryMethod.SelectedIndex = -1 OrElse cmbDeliveryMethod.SelectedItem Is Nothing OrElse cmbDeliveryMethod.SelectedValue = 0 Then
                                    MsgBox("Please select the delivery method", MsgBoxStyle.Information, "calritro connect")
                                    Exit Sub
                                End If
                            End If
                            ' For these suppliers an incomplete save still stores the Authorised
                            ' status, and no limit check is made on this path.
                            iStatusToChange = lstPOStatusType("Authorised")
                        Else
                            ' For integrated suppliers an order already past None becomes
                            ' Modified, while an order still at None keeps None.
                            If OrderStatusTypeID <> lstPOStatusType("None") Then
                                iStatusToChange = lstPOStatusType("Modified")
                            Else
                                iStatusToChange = OrderStatusTypeID
                            End If
                        End If
                    Else
                        Exit Sub
                    End If

                Case "tsmiAuthorize"
                    ' CheckPOStatusBeforeAction is given the target status and a False result ends
                    ' the handler before any prompt; the same gate guards Send for integrated
                    ' suppliers on a normal site, Responded, Finalise, Cancel Remainder and the
                    ' integrated Cancel.
                    If CheckPOStatusBeforeAction(lstPOStatusType("Authorised")) = False Then
                        Exit Sub
                    Else
                        If MsgBox("Authorise this order?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                            If CheckItemsSelected() Then
                                ' OrElse means the user-rights check, which is passed the
                                ' logged-in employee, only runs when blPOAuthorisationAllowed is
                                ' False; authorising from this menu makes no limit comparison.
                                If blPOAuthorisationAllowed = True OrElse frmUserRightsValidate.VerifyUserRight(1029, 2, Calritro.View.Common.cSession.LogedInEmployeeID, True) = True Then
                                    meActionStatus = enumActionStatus.ActionComplete
                                    iStatusToChange = lstPOStatusType("Authorised")
                                Else
                                    MsgBox("No permission to authorise this PO.", MsgBoxStyle.Information, "calritro connect")
                                    Exit Sub
                                End If
                            Else
                                Exit Sub
                            End If
                        Else
                            Exit Sub
                        End If
                    End If
                Case "tsmiSend"
                    If CBool(cmbSupplier.SelectedItem IsNot Nothing AndAlso CType(cmbSupplier.SelectedItem, System.Data.DataRowView).Row("IsPOIntegratedSupplier")) = False Then
                        ' Non-integrated suppliers are only sent when the completion label equals
                        ' mCommon.mstrCompleteText, compared case-insensitively here. The target
                        ' status and ActionIgnore are set before the row check, but an Exit Sub
                        ' still discards them. This path has no status gate or limit check, and
                        ' uses the same retry loop as the complete-save path but without
                        ' CheckAvailability.
                        If lblCompleteStatus.Text = mCommon.mstrCompleteText Then
                            meActionStatus = enumActionStatus.ActionIgnore
                            iStatusToChange = lstPOStatusType("Sent")
                            If dgvDetails.Rows.Count = 0 Then
                                MsgBox("No products are entered to proceed.Please enter products", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                            Dim iSendResult As Short
                            sendOrderToTpointSupplier(iSendResult)
                            While iSendResult = wsi.SupplierRespond.enmErrorType.ServiceTimeOut Or iSendResult = wsi.SupplierRespond.enmErrorType.None
                                If MsgBox("Supplier didn't responded.Do you want to retry sending order to supplier?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                                    sendOrderToTpointSupplier(iSendResult)
                                Else
                                    Exit While
                                End If
                            End While
                            If iSendResult = wsi.SupplierRespond.enmErrorType.ServiceTimeOut Or iSendResult = wsi.SupplierRespond.enmErrorType.None Then
                                Exit Sub
                            End If


                        Else
                            MsgBox("Order is in incompleted status. Cannot send to integrated supplier.", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If
                    Else
                        'Placing the orders on virtual WH

                        If bVirtualSite Then
                            ' ISNULL in the DataTable filter counts a missing bActionSelect as 0,
                            ' so only ticked detail lines are checked; the first ticked line with
                            ' a null or blank integratedSupplierProductCode stops the send.
                            Dim dr() As DataRow = dsMain.Tables("PurchaseOrderDetail").Select("isnull(bActionSelect,0) =1")
                            For iCount As Integer = 0 To dr.Length - 1
                                Dim dr1 As DataRow = dr(iCount)
                                If IsDBNull(dr1("integratedSupplierProductCode")) = True OrElse dr1("integratedSupplierProductCode").ToString.Trim = "" Then
                                    MsgBox("Integrated supplier product code cannot be empty." & "please set integrated supplier product code for all products.", MsgBoxStyle.Information, "calritro connect")
                                    Exit Sub
                                End If
                            Next
                            If lblCompleteStatus.Text = mCommon.mstrCompleteText Then
                                If dgvDetails.Rows.Count = 0 Then
                                    MsgBox("No products are entered to proceed.Please enter products", MsgBoxStyle.Information, "calritro connect")
                                    Exit Sub
                                End If
                                If Me.cmbDeliveryMethod.Visible = True Then
                                    If cmbDeliveryMethod.SelectedIndex = -1 OrElse cmbDeliveryMethod.SelectedItem Is Nothing OrElse cmbDeliveryMethod.SelectedValue = 0 Then
                                        MsgBox("Please select the delivery method", MsgBoxStyle.Information, "calritro connect")
                                        Exit Sub
                                    End If
                                End If
                                ' Over the limit with a changed total: approving places the
                                ' warehouse order and stores Authorised now and Sent in the second
                                ' save, while declining stores Pending Authorisation without
                                ' placing the order.
                                If POTotal + POTax > decPOAuthorisationAmount AndAlso POTotal + POTax <> decPOTotalValueCurrent Then
                                    If blPOAuthorisationAllowed = True Then
                                        If MsgBox("PO is over the limit, Do you want to approve ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                                            iStatusToChange = lstPOStatusType("Authorised")
                                            blChangeStatus = True
                                            iCompletePOStatus = lstPOStatusType("Sent")

                                            blVirtualWarehouseOrder = PlaceVirtualWHnormalSupplierOrder()
                                        Else
                                            meActionStatus = enumActionStatus.ActionComplete
                                            iStatusToChange = lstPOStatusType("Pending Authorisation")
                                        End If
                                    Else
                                        MsgBox("PO require approval.", MsgBoxStyle.Information, "calritro connect")
                                        iStatusToChange = lstPOStatusType("Pending Authorisation")
                                    End If
                                Else
                                    ' At or under the limit, or with an unchanged total, the
                                    ' warehouse order is placed first and tblSupWebParameters then
                                    ' decides the status: unless its first row's SupRespondStatus
                                    ' is 7 or 8, the order goes to Authorised and then Sent. For 7
                                    ' or 8 neither iStatusToChange nor blChangeStatus is set here.
                                    blVirtualWarehouseOrder = PlaceVirtualWHnormalSupplierOrder()
                                    If Not (dsMain.Tables("PurchaseOrder").Rows.Count > 0 AndAlso IsDBNull(dsMain.Tables("tblSupWebParameters").Rows(0)("SupRespondStatus")) = False _
                                            AndAlso (dsMain.Tables("tblSupWebParameters").Rows(0)("SupRespondStatus") = 7 Or dsMain.Tables("tblSupWebParameters").Rows(0)("SupRespondStatus") = 8)) Then
                                        iStatusToChange = lstPOStatusType("Authorised")
                                        blChangeStatus = True
                                        iCompletePOStatus = lstPOStatusType("Sent")
                                    End If
                                End If
                            Else
                                MsgBox("Order is in incompleted status. Cannot send to virtual warehouse.", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                        Else
                            ' Integrated supplier on a normal site: this handler makes no supplier
                            ' call, it only marks the order Sent, or takes it through Authorised
                            ' to Sent when approved over the limit.
                            If CheckPOStatusBeforeAction(lstPOStatusType("Sent")) = False Then
                                Exit Sub
                            End If
                            If MsgBox("Send this order to supplier?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                                If CBool(CheckItemsSelected()) = True Then
                                    meActionStatus = enumActionStatus.ActionIgnore
                                    iStatusToChange = lstPOStatusType("Sent")

                                    If POTotal + POTax > decPOAuthorisationAmount AndAlso POTotal + POTax <> decPOTotalValueCurrent Then
                                        If blPOAuthorisationAllowed = True Then
                                            If MsgBox("PO is over the limit, Do you want to approve ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                                                iStatusToChange = lstPOStatusType("Authorised")
                                                blChangeStatus = True
                                                iCompletePOStatus = lstPOStatusType("Sent")
                                            Else
                                                meActionStatus = enumActionStatus.ActionComplete
                                                iStatusToChange = lstPOStatusType("Pending Authorisation")
                                            End If
                                        Else
                                            MsgBox("PO require approval.", MsgBoxStyle.Information, "calritro connect")
                                            iStatusToChange = lstPOStatusType("Pending Authorisation")
                                        End If
                                    End If
                                Else
                                    Exit Sub
                                End If
                            Else
                                Exit Sub
                            End If
                        End If
                    End If

                ' Responded follows the same pattern as the integrated Send path, with Response
                ' Received as both the plain target and the follow-on status after an over-limit
                ' approval.
                Case "tsmiResponded"
                    If CheckPOStatusBeforeAction(lstPOStatusType("Response Received")) = False Then
                        Exit Sub
                    Else
                        If MsgBox("Received response for this order from supplier?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                            If CheckItemsSelected() Then
                                meActionStatus = enumActionStatus.ActionIgnore
                                iStatusToChange = lstPOStatusType("Response Received")
                                If POTotal + POTax > decPOAuthorisationAmount AndAlso POTotal + POTax <> decPOTotalValueCurrent Then
                                    If blPOAuthorisationAllowed = True Then
                                        If MsgBox("PO is over the limit, Do you want to approve ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                                            iStatusToChange = lstPOStatusType("Authorised")
                                            blChangeStatus = True
                                            iCompletePOStatus = lstPOStatusType("Response Received")
                                        Else
                                            meActionStatus = enumActionStatus.ActionComplete
                                            iStatusToChange = lstPOStatusType("Pending Authorisation")
                                        End If
                                    Else
                                        MsgBox("PO require approval.", MsgBoxStyle.Information, "calritro connect")
                                        iStatusToChange = lstPOStatusType("Pending Authorisation")
                                    End If
                                End If
                            Else
                                Exit Sub
                            End If

                        Else
                            Exit Sub
                        End If
                    End If
                Case "tsmiFinalise"
                    If CheckPOStatusBeforeAction(lstPOStatusType("Finalised")) = False Then
                        Exit Sub
                    Else
                        If MsgBox("Finalise this order?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                            ' AndAlso means MandatoryStatusesFulfilled is only asked when items
                            ' are selected; either one returning False ends the handler.
                            If CheckItemsSelected() AndAlso MandatoryStatusesFulfilled() Then
                                meActionStatus = enumActionStatus.ActionIgnore
                                iStatusToChange = lstPOStatusType("Finalised")
                                ' An approval over the limit saves Authorised first and Finalised
                                ' second; declining leaves the order at Pending Authorisation
                                ' instead of finalising it.
                                If POTotal + POTax > decPOAuthorisationAmount AndAlso POTotal + POTax <> decPOTotalValueCurrent Then
                                    If blPOAuthorisationAllowed = True Then
                                        If MsgBox("PO is over the limit, Do you want to approve ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                                            iStatusToChange = lstPOStatusType("Authorised")
                                            blChangeStatus = True
                                            iCompletePOStatus = lstPOStatusType("Finalised")
                                        Else
                                            meActionStatus = enumActionStatus.ActionComplete
                                            iStatusToChange = lstPOStatusType("Pending Authorisation")
                                        End If
                                    Else
                                        MsgBox("PO require approval.", MsgBoxStyle.Information, "calritro connect")
                                        iStatusToChange = lstPOStatusType("Pending Authorisation")
                                    End If
                                End If
                            Else
                                Exit Sub
                            End If
                        Else
                            Exit Sub
                        End If
                    End If
                Case "tsmiCancelRemainder"
                    If CheckPOStatusBeforeAction(lstPOStatusType("Closed")) = False Then
                        Exit Sub
                    Else
                        ' Cancel Remainder needs only the status gate and a Yes; there is no item
                        ' or limit check, and the order moves to Closed.
                        If MsgBox("Cancel remainder of this order?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                            meActionStatus = enumActionStatus.ActionIgnore
                            iStatusToChange = lstPOStatusType("Closed")
                        Else
                            Exit Sub
                        End If
                    End If
                Case "tsmiCancel"
                    ' not integrated supplier
                    If CBool(cmbSupplier.SelectedItem IsNot Nothing AndAlso CType(cmbSupplier.SelectedItem, System.Data.DataRowView).Row("IsPOIntegratedSupplier")) = False Then
                        If iStatusToChange = lstPOStatusType("Cancelled") Then
                            Exit Sub
                        End If
                        If MsgBox("Cancel this order?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "calritro connect") = DialogResult.Yes Then
                            Try

                                Dim oSupResp As New wsi.SupplierRespond
                                ' An order with a SupplierOrderNo is first cancelled through
                                ' owInt.CancelOrder with the stored credentials and dealer code; a
                                ' non-Nothing ErrorString shows the message and stops before the
                                ' status changes. Orders without that number skip the service
                                ' call.
                                If IsDBNull(dsMain.Tables("PurchaseOrder").Rows(0)("SupplierOrderNo")) = False AndAlso dsMain.Tables("PurchaseOrder").Rows(0)("SupplierOrderNo").ToString.Trim <> "" Then


                                    oSupResp = owInt.CancelOrder(Me.lblReference.Text, wsi.OrderType.PurchersOrder, _
                                                                                           dsMain.Tables("PurchaseOrder").Rows(0)("SupplierOrderNo"), Me.dtpOrderDate.Value, _
                                                                                           "", mUserName, mPassWord, mURL, Calritro.View.Common.cSession.DealerCode)
                                    If oSupResp.ErrorString IsNot Nothing Then
                                        MsgBox(oSupResp.ErrorString, MsgBoxStyle.Information, "calritro connect")
                                        Exit Sub
                                    End If

                                End If
                                ' On a virtual site a recorded fulfilment order is also cancelled
                                ' through CancelZeroValueOrder, passing "WHPURCHASE" and the
                                ' selected supplier's Name.
                                If bVirtualSite Then
                                    Dim strSupplierName As String = CType(cmbSupplier.SelectedItem, System.Data.DataRowView).Row("Name")
                                    If IsDBNull(dsMain.Tables("PurchaseOrder").Rows(0)("fulfillmentSupplierPurchaseOrderNo")) = False AndAlso dsMain.Tables("PurchaseOrder").Rows(0)("fulfillmentSupplierPurchaseOrderNo").ToString.Trim <> "" Then

                                        oSupResp = owInt.CancelZeroValueOrder(Me.lblReference.Text, wsi.OrderType.PurchersOrder, _
                                                                                         dsMain.Tables("PurchaseOrder").Rows(0)("fulfillmentSupplierPurchaseOrderNo") & "", Me.dtpOrderDate.Value, _
                                                                                          "WHPURCHASE", strSupplierName, mUserName, mPassWord, Calritro.View.Common.cSession.DealerCode)
                                    End If
                                End If

                                meActionStatus = enumActionStatus.ActionIncomplete
                                iStatusToChange = lstPOStatusType("Cancelled")
                            Catch ex As Exception
                                MsgBox(ex.Message, MsgBoxStyle.Information, "calritro connect")
                            End Try

                        End If
                    Else
                        'if cancel invoice in virtual warehouse site
                        If CheckPOStatusBeforeAction(lstPOStatusType("Cancelled")) = False Then
                            Exit Sub
                        Else
                            ' On a virtual site a recorded fulfilment order is cancelled, and here
                            ' its ErrorString is checked and stops the cancel before the status
                            ' changes.
                            If MsgBox("Cancel this order?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                                If bVirtualSite Then
                                    Dim strSupplierName As String = CType(cmbSupplier.SelectedItem, System.Data.DataRowView).Row("Name")
                                    Dim oSupResp As New wsi.SupplierRespond
                                    If IsDBNull(dsMain.Tables("PurchaseOrder").Rows(0)("fulfillmentSupplierPurchaseOrderNo")) = False AndAlso dsMain.Tables("PurchaseOrder").Rows(0)("fulfillmentSupplierPurchaseOrderNo").ToString.Trim <> "" Then

                                        oSupResp = owInt.CancelZeroValueOrder(Me.lblReference.Text, wsi.OrderType.PurchersOrder, _
                                                                                         dsMain.Tables("PurchaseOrder").Rows(0)("fulfillmentSupplierPurchaseOrderNo") & "", Me.dtpOrderDate.Value, _
                                                                                          "WHPURCHASE", strSupplierName, mUserName, mPassWord, Calritro.View.Common.cSession.DealerCode)
                                        If oSupResp.ErrorString IsNot Nothing Then
                                            MsgBox(oSupResp.ErrorString, MsgBoxStyle.Information, "calritro connect")
                                            Exit Sub
                                        End If


                                    End If

                                    ' The response code 9 is written both to the display and to
                                    ' the header row's supplierRespondStatusID so the following
                                    ' save stores the same value that is shown.
                                    DisplaySupplierResponse(9, "")
                                    If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                                        dsMain.Tables("PurchaseOrder").Rows(0)("supplierRespondStatusID") = 9
                                    End If
                                End If
                                meActionStatus = enumActionStatus.ActionIncomplete
                                iStatusToChange = lstPOStatusType("Cancelled")
                            Else
                                Exit Sub
                            End If
                        End If
                    End If

            End Select
            ' The chosen status is applied only here, after all checks and prompts, so an Exit Sub
            ' above ends the handler without this assignment, the save or the control updates at
            ' the end.
            OrderStatusTypeID = iStatusToChange 'set new status

            If Save(True) Then
                ' A new order has no id until its first save; the id is then read from the saved
                ' header row.
                If Me.iPurchaseOrderID < 1 Then
                    Me.iPurchaseOrderID = dsMain.Tables("PurchaseOrder").Rows(0)("PurchaseOrderID")
                End If

                ' Takes the status from the saved row rather than the requested one, so the print
                ' decision below follows what the save stored.
                iOrderStatusTypeIDGiven = dsMain.Tables("PurchaseOrder").Rows(0)("OrderStatusTypeID")

                ' Approvals over the limit reach their follow-on status in two saves: the first
                ' stores Authorised, the second stores iCompletePOStatus (Sent, Response Received
                ' or Finalised). If the second save fails the order is reloaded and
                ' iOrderStatusTypeIDGiven keeps the value from the first save, so the order is not
                ' treated as Sent when deciding whether to print.
                If blChangeStatus = True Then ' changing the status for authrised order
                    OrderStatusTypeID = iCompletePOStatus
                    If Save(False) Then
                        iOrderStatusTypeIDGiven = dsMain.Tables("PurchaseOrder").Rows(0)("OrderStatusTypeID")
                    Else
                        LoadPurchaseOrder()
                    End If
                End If

                Me.chkStatusApproved.Text = "Approved"
                ' Printing follows a saved Sent status, or a virtual-site order whose warehouse
                ' placement returned True. Rows.Find needs tblSupplier to have a primary key on
                ' the supplier id.
                If iOrderStatusTypeIDGiven = lstPOStatusType("Sent") Or (Me.bVirtualSite And blVirtualWarehouseOrder = True) Then

                    Dim drSupplier As DataRow = dsLookups.Tables("tblSupplier").Rows.Find(CInt(cmbSupplier.SelectedValue))

                    ' Only the Print and Fax send methods pass True as the second PrintPO
                    ' argument; every other numeric method, and a non-numeric one, calls
                    ' PrintPO(True, False). The comparisons are late-bound because strSenMEthod is
                    ' declared as Object.
                    If IsNumeric(drSupplier("PurchaseOrderSendMethod")) Then

                        Dim strSenMEthod As Object = drSupplier("PurchaseOrderSendMethod")
                        If strSenMEthod = mCommon.enumPOSupplierSendingMethod.Print OrElse strSenMEthod = mCommon.enumPOSupplierSendingMethod.Fax Then
                            PrintPO(True, True)
                        Else
                            If strSenMEthod = mCommon.enumPOSupplierSendingMethod.EDI2E OrElse strSenMEthod = mCommon.enumPOSupplierSendingMethod.EDI1E OrElse strSenMEthod = mCommon.enumPOSupplierSendingMethod.EDI3E Then
                                PrintPO(True, False)
                            Else
                                If strSenMEthod = mCommon.enumPOSupplierSendingMethod.Eorder Then
                                    PrintPO(True, False)
                                Else
                                    PrintPO(True, False)
                                End If
                            End If

                        End If

                    Else
                        PrintPO(True, False)
                    End If

                End If
                ' After saving, the form mode follows the stored status: Error, Cancelled,
                ' Finalised, Closed, Fully Received and Partially Received switch to View,
                ' anything else to Edit. In Add mode the lookups are refreshed first.
                iStatusToChange = dsMain.Tables("PurchaseOrder").Rows(0)("OrderStatusTypeID")

                If eMode = enumMode.Add Then
                    PopulateLookups(False)
                End If

                Select Case iStatusToChange
                    Case lstPOStatusType("Error"), lstPOStatusType("Cancelled"), lstPOStatusType("Finalised"), lstPOStatusType("Closed"), lstPOStatusType("Fully Received"), lstPOStatusType("Partially Received")
                        eMode = enumMode.View
                    Case Else
                        eMode = enumMode.Edit
                End Select

            Else
                ' Save failed: the status before this click is put back. An order whose restored
                ' status is None keeps its mode and is not reloaded; any other is reloaded unless
                ' still being added, and then takes its mode from the reloaded status just as
                ' after a successful save.
                OrderStatusTypeID = iOrderStatusTypeIDGiven
                If OrderStatusTypeID <> lstPOStatusType("None") Then
                    If eMode <> enumMode.Add Then
                        ' This POdetails Reload need to CANCEL the user's ability to TOGGLE the POValues
                        LoadPurchaseOrder()
                    End If
                    If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                        iStatusToChange = dsMain.Tables("PurchaseOrder").Rows(0)("OrderStatusTypeID")
                        If eMode = enumMode.Add Then
                            PopulateLookups(False)
                        End If

                        Select Case iStatusToChange
                            Case lstPOStatusType("Error"), lstPOStatusType("Cancelled"), lstPOStatusType("Finalised"), lstPOStatusType("Closed"), lstPOStatusType("Fully Received"), lstPOStatusType("Partially Received")
                                eMode = enumMode.View
                            Case Else
                                eMode = enumMode.Edit
                        End Select

                    End If

                End If

            End If
            ' Runs after both a successful and a failed save, but not after any Exit Sub above:
            ' the address boxes are locked and chkNoVAT is enabled only when bPOwithoutVATAllowed
            ' is True.
            txtAddressDelivery.Enabled = False
            txtAddressInvoice.Enabled = False
            If bPOwithoutVATAllowed = False Then
                chkNoVAT.Enabled = False
            Else
                chkNoVAT.Enabled = True
            End If


        Catch ex As Exception
            ' The Critical style marks errors that escaped every step, unlike the Information
            ' boxes used for validation messages.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub

#End Region

End Class
