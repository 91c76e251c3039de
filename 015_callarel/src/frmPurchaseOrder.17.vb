' Drives the purchase order screen's Action split button and the controls that depend on supplier
' and site. SetIntegratedOrderStatus rebuilds the Action menu from a supplier-response code and
' the order's status, then makes the button face copy the first menu item. The site combo handlers
' recompute the shared bVirtualSite flag from the receiving site and redraw the grid, and the
' receiving handler also shows or hides the responded-status labels and delivery-method controls.
' The other handlers reject the order with a reason, pick a supplier, switch the price format
' during editing, and recalculate VAT or totals. Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmPurchaseOrder
    Inherits ReportPageBase

    Private Enum enumActionStatus As Int16
        ActionComplete = 1
        ActionIncomplete = 2
        ActionIgnore = 3
    End Enum

    Public Enum enumMode As Int16
        ''' <summary>
        ''' The members below reuse these four numbers, so a mode stored under either name compares
        ''' equal, and turning a value back into a name may give either member.
        ''' </summary>
        Start = 0
        Add = 1
        Edit = 2
        View = 3
        ' The names the mode switch (frmPurchaseOrder.2) gives the same modes.
        stock = Start
        NewMode = Add
        UpdateMode = Edit
        CopyMode = View
    End Enum

    ''' <summary>
    ''' Works in four stages: rebuild the menu as Send then Cancel, adjust labels per response code,
    ''' override for order status 8 or 9, then copy the first item onto the button and hide
    ''' everything for a cancelled order. For example, code 7 on a virtual site with a supplier
    ''' other than the Tpoint supplier puts Responded at index 0, so the button shows Responded.
    ''' </summary>
    Private Sub SetIntegratedOrderStatus(ByVal intSuppRespondID As Integer)
        ' Clearing first stops repeated calls from stacking duplicate menu items.
        tssbAction.DropDownItems.Clear()
        tssbAction.DropDownItems.Insert(0, tsmiSend)
        tssbAction.DropDownItems.Insert(1, tsmiCancel)

        tssbAction.Visible = True
        tsActions.Visible = True
        btnProducts.Enabled = True
        Select Case intSuppRespondID

            ' A draft hides the whole action toolbar, but the status 8/9 override further down can
            ' make it visible again.
            Case 1 ' Draft
                btnSaveComplete.Enabled = False
                btnSaveIncomplete.Enabled = False

                tssbAction.Visible = False
                tsActions.Visible = False
                btnProducts.Enabled = False
            Case 2 ' Rejected due to insufficient stock
                lblSupplierRespondedStatus.Text = TranslateText("Rejected due to insufficient stock", "")
                ' strSendToSupplierLabelFormat receives the word "Resend" plus a line feed as its
                ' argument.
                tsmiSend.Text = String.Format(strSendToSupplierLabelFormat, "Resend" & vbLf)
            Case 3 ' Confirmed and credit stop
                lblSupplierRespondedStatus.Text = TranslateText("Confirmed and credit stop", "")
                tsmiSend.Text = String.Format(strSendToSupplierLabelFormat, "Resend" & vbLf)
            Case 4 ' Confirmed and credit stop and back order
                lblSupplierRespondedStatus.Text = TranslateText("Confirmed and credit stop and back order", "")
                tsmiSend.Text = String.Format(strSendToSupplierLabelFormat, "Resend" & vbLf)
            Case 5 ' Rejected
                lblSupplierRespondedStatus.Text = TranslateText("Rejected", "")
                tsmiSend.Text = String.Format(strSendToSupplierLabelFormat, TranslateText("Resend", "") & vbLf)
            Case 6 ' Not sent
                lblSupplierRespondedStatus.Text = "Not sent"
                tsmiSend.Text = String.Format(strSendToSupplierLabelFormat, TranslateText("Resend", "") & vbLf)
            Case 7 ' Purchase order accepted
                ' Codes 7 to 9 change nothing unless the receiving site is virtual; otherwise the
                ' menu keeps its default Send and Cancel items.
                If bVirtualSite = True Then
                    lblSupplierRespondedStatus.Text = TranslateText("Purchase order accepted", "")
                    tsmiSend.Text = String.Format(strSendToSupplierLabelFormat, TranslateText("Resend", "") & vbLf)
                    ' Responded is only offered when a supplier is selected and that supplier is
                    ' not the Tpoint supplier.
                    If cmbSupplier.SelectedItem IsNot Nothing AndAlso GetTpointSupplierID() <> cmbSupplier.SelectedValue Then
                        tssbAction.DropDownItems.Insert(0, tsmiResponded)
                    End If
                End If
            Case 8 ' Purchase order declined
                If bVirtualSite = True Then
                    lblSupplierRespondedStatus.Text = TranslateText("Purchase order declined", "")
                    tsmiSend.Text = String.Format(strSendToSupplierLabelFormat, TranslateText("Resend", "") & vbLf)
                End If
            Case 9 ' Purchase order cancelled
                If bVirtualSite = True Then
                    lblSupplierRespondedStatus.Visible = True
                    lblSupResStatus.Visible = True
                    lblSupplierRespondedStatus.Text = TranslateText("Purchase order cancelled", "")
                End If
            Case 10 ' Despatched from supplier
                If bVirtualSite = True Then
                    lblSupplierRespondedStatus.Visible = True
                    lblSupResStatus.Visible = True
                    lblSupplierRespondedStatus.Text = TranslateText("Despatched from supplier", "")
                End If

                ' handle raising additional po by the supplier customer.
                If GetTpointSupplierID() = dsMain.Tables("PurchaseOrder").Rows(0)("SupplierID") Then
                    tssbAction.DropDownItems.Clear()
                    tssbAction.Visible = False
                    tsActions.Visible = False
                Else
                    tssbAction.Visible = True
                    tsActions.Visible = True
                    tssbAction.DropDownItems.Clear()
                    tssbAction.DropDownItems.Insert(0, tsmiCancel)
                End If
        End Select

        'setting the default selected status in the drop down
        If CBool(dsMain.Tables("purchaseOrder") IsNot Nothing AndAlso dsMain.Tables("PurchaseOrder").Rows.Count > 0) AndAlso (dsMain.Tables("PurchaseOrder").Rows(0)("orderStatusTypeID") = 8 Or dsMain.Tables("PurchaseOrder").Rows(0)("orderStatusTypeID") = 9) Then
            If GetTpointSupplierID() = dsMain.Tables("PurchaseOrder").Rows(0)("SupplierID") Then
                tssbAction.DropDownItems.Clear()
                tssbAction.Visible = False
                tsActions.Visible = False
            Else
                tssbAction.Visible = True
                tsActions.Visible = True
                tssbAction.DropDownItems.Clear()
                tssbAction.DropDownItems.Insert(0, tsmiCancel)
            End If
        End If

        ' The button copies its face and its Tag (the item's Name) from the first item. When the
        ' menu was cleared, the button keeps its earlier text and image, and in those branches it
        ' is hidden anyway.
        If tssbAction.DropDownItems.Count > 0 Then
            tssbAction.Text = tssbAction.DropDownItems(0).Text
            tssbAction.Tag = tssbAction.DropDownItems(0).Name
            tssbAction.Image = tssbAction.DropDownItems(0).Image
        End If
        ' This runs last, so a cancelled order hides the actions whatever the earlier branches
        ' decided.
        If OrderStatusTypeID = lstPOStatusType("Cancelled") Then
            tssbAction.Visible = False
            tsActions.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Only the receiving site decides bVirtualSite. The selected row's bVirtualWarehouse is read,
    ''' and a DBNull or an empty selection counts as False. GridDraw runs afterwards so the grid
    ''' reflects the new flag.
    ''' </summary>
    Private Sub cmbIssuingSite_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIssuingSite.SelectedIndexChanged
        Dim bIssuingSite As Boolean
        Dim bReceivingSite As Boolean
        If Not cmbIssuingSite.SelectedItem Is Nothing Then
            bIssuingSite = IIf(IsDBNull(CType(cmbIssuingSite.SelectedItem, DataRowView).Row.Item("bVirtualWarehouse")), False, CType(cmbIssuingSite.SelectedItem, DataRowView).Row.Item("bVirtualWarehouse"))
        End If
        If Not Me.cmbReceivingSite.SelectedItem Is Nothing Then
            bReceivingSite = IIf(IsDBNull(CType(cmbReceivingSite.SelectedItem, DataRowView).Row.Item("bVirtualWarehouse")), False, CType(cmbReceivingSite.SelectedItem, DataRowView).Row.Item("bVirtualWarehouse"))
        End If
        bVirtualSite = bReceivingSite
        GridDraw()
    End Sub

    ''' <summary>
    ''' Does the same flag recalculation as the issuing-site handler, then sets label and
    ''' delivery-method visibility. That visibility depends on whether the site is virtual and
    ''' whether the supplier is the Tpoint supplier.
    ''' </summary>
    Private Sub cmbReceivingSite_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReceivingSite.SelectedIndexChanged
        Dim bIssuingSite As Boolean
        Dim bReceivingSite As Boolean
        Dim iTpointSupplierID As Integer
        If Not cmbIssuingSite.SelectedItem Is Nothing Then
            bIssuingSite = IIf(IsDBNull(CType(cmbIssuingSite.SelectedItem, DataRowView).Row.Item("bVirtualWarehouse")), False, CType(cmbIssuingSite.SelectedItem, DataRowView).Row.Item("bVirtualWarehouse"))
        End If
        If Not Me.cmbReceivingSite.SelectedItem Is Nothing Then
            bReceivingSite = IIf(IsDBNull(CType(cmbReceivingSite.SelectedItem, DataRowView).Row.Item("bVirtualWarehouse")), False, CType(cmbReceivingSite.SelectedItem, DataRowView).Row.Item("bVirtualWarehouse"))
        End If

        bVirtualSite = bReceivingSite
        GridDraw()
        iTpointSupplierID = GetTpointSupplierID()
        ' The responded-status labels show when either condition holds: a virtual site, or the
        ' Tpoint supplier selected.
        If bVirtualSite Or (Me.cmbSupplier.SelectedValue = iTpointSupplierID) Then
            lblSupplierRespondedStatus.Visible = True
            lblSupResStatus.Visible = True
            lblSupProductCodeEditMsg.Visible = True
        Else
            lblSupplierRespondedStatus.Visible = False
            lblSupResStatus.Visible = False
            lblSupProductCodeEditMsg.Visible = False
        End If


        ' Delivery method shows only when exactly one condition holds. For example, a non-virtual
        ' site with the Tpoint supplier shows it, and a virtual site with the Tpoint supplier
        ' hides it. In both shown cases the list is loaded for the Tpoint supplier's ID.
        If bVirtualSite = False And Me.cmbSupplier.SelectedValue = iTpointSupplierID Then
            DeliveryMethodList(iTpointSupplierID)
            Me.cmbDeliveryMethod.Enabled = True
            Me.cmbDeliveryMethod.Visible = True
            Me.Label22.Visible = True
        ElseIf bVirtualSite = True And Me.cmbSupplier.SelectedValue = iTpointSupplierID Then

            Me.cmbDeliveryMethod.Enabled = False
            Me.cmbDeliveryMethod.Visible = False
            Me.Label22.Visible = False

        ElseIf bVirtualSite = False And Me.cmbSupplier.SelectedValue <> iTpointSupplierID Then

            Me.cmbDeliveryMethod.Enabled = False
            Me.cmbDeliveryMethod.Visible = False
            Me.Label22.Visible = False

        ElseIf bVirtualSite = True And Me.cmbSupplier.SelectedValue <> iTpointSupplierID Then
            Me.cmbDeliveryMethod.Enabled = True
            Me.cmbDeliveryMethod.Visible = True
            Me.Label22.Visible = True
            DeliveryMethodList(iTpointSupplierID)
        End If

    End Sub

    Private Sub tsmiReject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiReject.Click
        Try
            ' The permission check comes before any change. Without the right, the user only gets
            ' a message.
            Dim bIsPermited As Boolean = frmUserRightsValidate.VerifyUserRight(enumOptionType.editReject, enumSubOptionType.rejectable, cSession.LogedInEmployeeID, True)
            If bIsPermited Then
                Dim drow As DataRow = dsMain.Tables("PurchaseOrder").Rows(0)

                Dim frmPORejectReason As New frmPORejectionReason()
                frmPORejectReason.SalestarOwner = Me
                ' If the reason dialog closes without OK, the handler returns and the row stays
                ' untouched.
                If frmPORejectReason.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    frmPORejectReason.Dispose()
                    Return
                End If
                frmPORejectReason.Dispose()
                ' The reason is read from sPORejectionReason after the dialog closes and
                ' overwrites any existing InternalNote.
                drow.Item("InternalNote") = sPORejectionReason

                drow.Item("bRejected") = True
                ' The success message depends on UpdatePOData. The flag, the reload and the menu
                ' change below run whatever it returns.
                If UpdatePOData() Then
                    mCommon.MsgBox("Successfully Rejected.", MsgBoxStyle.Information, "salestar connect")
                End If
                bIsRejected = True
                LoadPurchaseOrder()
                PopulatePurchaseOrder()

                ' Reject is removed after the reload, so the menu no longer offers it for this
                ' order.
                tssbAction.DropDownItems.Remove(tsmiReject)
            Else
                mCommon.MsgBox("No permission to reject this PO.", MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvDetails_SystemColorsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.SystemColorsChanged

    End Sub

    Private Sub btnSupSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupSearch.Click
        Try
            ' The dialog's result is not checked: miSupplierId is copied into the combo however
            ' the search closes. The field is read before Dispose.
            Dim frmSupplierSrch As New frmSupplierSearchNew()
            frmSupplierSrch.SalestarOwner = Me
            frmSupplierSrch.StartPosition = FormStartPosition.CenterScreen
            frmSupplierSrch.WindowState = FormWindowState.Normal
            frmSupplierSrch.ShowDialog()

            cmbSupplier.SelectedValue = frmSupplierSrch.miSupplierId
            ' VAT exclusion is recomputed for the newly chosen supplier.
            ExcludeVATSettings(cmbSupplier.SelectedValue)
            frmSupplierSrch.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvDetails_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvDetails.CellBeginEdit
        Try
            Select Case dgvDetails.Columns(e.ColumnIndex).Name
                Case "ProductPrice"

                    ' While a price cell is being edited, the column uses a plain number format,
                    ' so the edit text contains no currency symbol.
                    dgvDetails.Columns(e.ColumnIndex).DefaultCellStyle.Format = "#0.00"


            End Select
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvDetails_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellEndEdit

        Try
            Select Case dgvDetails.Columns(e.ColumnIndex).Name
                Case "ProductPrice"

                    ' The currency symbol comes back after editing. The change applies to the
                    ' whole column's default style, not just the edited cell.
                    dgvDetails.Columns(e.ColumnIndex).DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"


            End Select
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try


    End Sub

    Private Sub chkNoVAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoVAT.CheckedChanged
        ' Any change to the no-VAT box recomputes the order total.
        CalculatePOTotal()
    End Sub

    Private Sub cmbSupplier_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSupplier.DropDownClosed
        ' The VAT settings are reapplied both when the list closes and when focus leaves, so a
        ' supplier picked with the mouse and one typed in are both covered.
        ExcludeVATSettings(cmbSupplier.SelectedValue)
    End Sub

    Private Sub cmbSupplier_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSupplier.LostFocus
        ExcludeVATSettings(cmbSupplier.SelectedValue)
    End Sub

End Class
