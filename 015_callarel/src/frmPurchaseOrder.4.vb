' Drives the purchase order screen's interactive events: changing the supplier, opening a saved
' order, scanning products, opening supplier product details from the grid and validating grid
' edits. The handlers share the form's datasets (dsMain for the open order, dsLookups for
' reference tables), the current eMode and cmbSupplier.Tag, which holds the last supplier the user
' accepted. Opening an order loads dsMain first, then the lookups, then picks View or Edit mode,
' and the supplier handler relies on that mode to decide whether a supplier change is allowed.
' Option Compare Text makes the string comparisons here, such as the column name checks, ignore
' case.
Option Compare Text

Imports Calritro.View.Common
Imports calritro.cardtransaction
Imports BarTender
Partial Public Class frmPurchaseOrder
    Inherits ReportPageBase
   

    Private Sub cmbSupplier_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSupplier.SelectedValueChanged
        Try

            ' Runs only for a real selection outside Start mode and not while a cancel is in
            ' progress. And is not short-circuiting, so all three conditions are evaluated every
            ' time.
            If cmbSupplier.SelectedIndex > -1 And eMode <> enumMode.Start And bCancelButtonClick = False Then
                If IsNumeric(cmbSupplier.SelectedValue) Then
                    If IsNothing(cmbSupplier.Tag) = False Then
                        ' Tag holds the supplier accepted last time, so this branch runs only when
                        ' the user picks a different supplier from one already in place.
                        If cmbSupplier.SelectedValue <> cmbSupplier.Tag Then
                            'Need to clear the details grid if data exists : You can not change the supplier once detail records are entered
                            If eMode = enumMode.Add Then
                                'Grid records
                                Dim drs As DataRow() = dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect = 1")
                                ' Rows with bActionSelect = 1 are the products the user has
                                ' picked. The confirmation is asked only when at least one exists;
                                ' otherwise the detail table is cleared silently.
                                If drs.Length > 0 Then
                                    If MsgBox("Changing the supplier will clear all selected products." & vbCr & "Do you wish to continue ?", CType(Microsoft.VisualBasic.MsgBoxStyle.Question + Microsoft.VisualBasic.MsgBoxStyle.YesNo, Microsoft.VisualBasic.MsgBoxStyle), "salestar connect") = Windows.Forms.DialogResult.No Then
                                        ' Putting the old value back raises this event again.
                                        ' Because the value then equals Tag, the nested call skips
                                        ' this check and refreshes the screen for the old supplier
                                        ' before this call exits.
                                        cmbSupplier.SelectedValue = cmbSupplier.Tag
                                        Exit Sub
                                    End If
                                End If
                                ' Details belong to one supplier, so they are emptied and
                                ' AcceptChanges leaves the table with no pending changes to save.
                                dsMain.Tables("PurchaseOrderDetail").Clear()
                                dsMain.Tables("PurchaseOrderDetail").AcceptChanges()
                            Else
                                ' Outside Add mode the supplier is fixed once set, so the change
                                ' is reverted the same way as a refused confirmation.
                                cmbSupplier.SelectedValue = cmbSupplier.Tag
                                Exit Sub
                            End If
                        End If
                    End If
                    cmbSupplier.Tag = cmbSupplier.SelectedValue

                    ' Rows.Find looks the supplier up by the primary key of tblSupplier and
                    ' returns Nothing when no row matches.
                    Dim dRow As DataRow = dsLookups.Tables("tblSupplier").Rows.Find(CInt(cmbSupplier.SelectedValue))

                    If cmbSupplier.Enabled = True Then
                        'Changing tpoint to itself is only allowed (suppressed from list)
                        If (dRow Is Nothing = False And IsDBNull(dRow("PurchaseOrderAddressID")) = False) Then
                            ' The address comes from the web service by the supplier's order
                            ' address ID and the session dealer code, and only the first returned
                            ' row is used.
                            Dim dRow2 As DataRow = oWS.AddressList(CInt(dRow("PurchaseOrderAddressID")), cSession.DealerCode).Tables("tblAddress").Rows(0)

                            If dRow2 Is Nothing = False Then
                                txtAddressSupplier.Text = dRow2("AddressLine1").ToString
                                If txtAddressSupplier.Text.Length > 0 And dRow2("AddressLine2").ToString.Length > 0 Then
                                    txtAddressSupplier.Text &= ", " & dRow2("AddressLine2").ToString
                                Else
                                    txtAddressSupplier.Text &= dRow2("AddressLine2").ToString
                                End If
                                If txtAddressSupplier.Text.Length > 0 And dRow2("AddressLine3").ToString.Length > 0 Then
                                    txtAddressSupplier.Text &= ", " & dRow2("AddressLine3").ToString
                                Else
                                    txtAddressSupplier.Text &= dRow2("AddressLine3").ToString
                                End If
                                If txtAddressSupplier.Text.Length > 0 And dRow2("AddressLine4").ToString.Length > 0 Then
                                    txtAddressSupplier.Text &= ", " & dRow2("AddressLine4").ToString
                                Else
                                    txtAddressSupplier.Text &= dRow2("AddressLine4").ToString
                                End If
                                If txtAddressSupplier.Text.Length > 0 And dRow2("AddressLine5").ToString.Length > 0 Then
                                    txtAddressSupplier.Text &= ", " & dRow2("AddressLine5").ToString
                                Else
                                    txtAddressSupplier.Text &= dRow2("AddressLine5").ToString
                                End If
                                If txtAddressSupplier.Text.Length > 0 And dRow2("City").ToString.Length > 0 Then
                                    txtAddressSupplier.Text &= ", " & dRow2("City").ToString
                                Else
                                    txtAddressSupplier.Text &= dRow2("City").ToString
                                End If
                                If txtAddressSupplier.Text.Length > 0 And dRow2("State").ToString.Length > 0 Then
                                    txtAddressSupplier.Text &= " " & dRow2("State").ToString
                                Else
                                    txtAddressSupplier.Text &= dRow2("State").ToString
                                End If
                            End If
                        End If
                    Else
                        ' A disabled combo means a saved order is shown, so the address stored on
                        ' the order row is displayed instead of a fresh lookup.
                        If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                            txtAddressSupplier.Text = dsMain.Tables("PurchaseOrder").Rows(0)("SupplierAddress").ToString
                        End If
                    End If

                    If IsNumeric(dRow("PurchaseOrderSendMethod")) Then
                        ' The send method code picks the Send menu label: 3 or 9 gives Email, 4, 5
                        ' or 8 gives Print & Send, 6 gives eSend and any other value gives Send.
                        ' The longer Print & Send label gets 150 pixels of width instead of 120,
                        ' and the doubled ampersand shows as one character.
                        Select Case dRow("PurchaseOrderSendMethod")
                            Case 3, 9
                                tsmiSend.Text = String.Format(strSendToSupplierLabelFormat, "Email")
                                tssbAction.Size = New Size(120, 38)
                                tsActions.Size = New Size(120, 38)
                            Case 4, 5, 8
                                tsmiSend.Text = String.Format(strSendToSupplierLabelFormat, "Print && Send")
                                tssbAction.Size = New Size(150, 38)
                                tsActions.Size = New Size(150, 38)
                            Case 6
                                tsmiSend.Text = String.Format(strSendToSupplierLabelFormat, "eSend")
                                tssbAction.Size = New Size(120, 38)
                                tsActions.Size = New Size(120, 38)
                            Case Else
                                tsmiSend.Text = String.Format(strSendToSupplierLabelFormat, "Send")
                                tssbAction.Size = New Size(120, 38)
                                tsActions.Size = New Size(120, 38)
                        End Select
                    Else
                        tsmiSend.Text = String.Format(strSendToSupplierLabelFormat, "Send")
                        tssbAction.Size = New Size(120, 38)
                        tsActions.Size = New Size(120, 38)
                    End If
                    ' The split button caption is refreshed only when the Send item exists in its
                    ' drop-down and is the button's current action, recorded in its Tag.
                    If tssbAction.Visible = True AndAlso IsNothing(tssbAction.DropDownItems(tsmiSend.Name)) = False AndAlso Equals(tssbAction.Tag, tsmiSend.Name) Then tssbAction.Text = tsmiSend.Text
                    GridDraw()
                    ' The grid and the status options are rebuilt after the supplier is stored in
                    ' Tag, so both reflect the new supplier.
                    ChangeStatusForSupplier()
                    'Remember the TPoint Supplier for this customer will be excluded from the combo box.
                    'It will be the selected value only - do not needed to be included when filtering
                    TPointSupplierID = CInt(cmbSupplier.SelectedValue)
                    GetTPointSuppier(TPointSupplierID)
                    ' The IsPOIntegratedSupplier flag of the selected row decides whether delivery
                    ' methods are loaded for this supplier. For other suppliers the method is
                    ' cleared so no stale choice stays selected.
                    If Not (cmbSupplier.SelectedItem Is Nothing) AndAlso CType(CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier"), Boolean) Then 'Clear deliver method value for non-integrated supplier
                        DeliveryMethodList(CInt(cmbSupplier.SelectedValue))
                        cmbDeliveryMethod.Enabled = True
                        cmbDeliveryMethod.Visible = True
                        Label22.Visible = True
                    Else
                        cmbDeliveryMethod.Enabled = False
                        cmbDeliveryMethod.Visible = False
                        Label22.Visible = False
                        cmbDeliveryMethod.SelectedIndex = -1
                    End If

                    ' This block runs after the one above, and its four branches cover each
                    ' combination of virtual site and supplier match, so it has the final say on
                    ' delivery method visibility. For example, on a virtual site with another
                    ' supplier selected, the list is shown and filled with the integrated
                    ' supplier's methods.
                    Dim IntegratedSupplierID As Integer = CInt(GetTpointSupplierID())
                    If bVirtualSite = False And cmbSupplier.SelectedValue = IntegratedSupplierID Then
                        DeliveryMethodList(IntegratedSupplierID)
                        cmbDeliveryMethod.Enabled = True
                        cmbDeliveryMethod.Visible = True
                        Label22.Visible = True
                    ElseIf bVirtualSite = True And cmbSupplier.SelectedValue = IntegratedSupplierID Then
                        cmbDeliveryMethod.Enabled = False
                        cmbDeliveryMethod.Visible = False
                        Label22.Visible = False
                    ElseIf bVirtualSite = False And cmbSupplier.SelectedValue <> IntegratedSupplierID Then
                        cmbDeliveryMethod.Enabled = False
                        cmbDeliveryMethod.Visible = False
                        Label22.Visible = False

                    ElseIf bVirtualSite = True And cmbSupplier.SelectedValue <> IntegratedSupplierID Then
                        cmbDeliveryMethod.Enabled = True
                        cmbDeliveryMethod.Visible = True
                        Label22.Visible = True
                        DeliveryMethodList(IntegratedSupplierID)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure in the chain above is reported to the user and the rest of the handler
            ' is skipped.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try


    End Sub

    Private Sub chkDeliveryCostAgreed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDeliveryCostAgreed.CheckedChanged

    End Sub

    ''' <summary>
    ''' The search dialog is modal, so PONumber can be read as soon as ShowDialog returns. A
    ''' PONumber of zero or less means nothing was chosen and the current order stays loaded.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim FRM As frmPOSearch = Nothing
        Try
            FRM = New frmPOSearch
            FRM.CallingForm = Me
            FRM.SalestarOwner = Me
            FRM.StartPosition = FormStartPosition.CenterParent
            FRM.ShowDialog()
            Me.bErrorNextRef = False
            If FRM.PONumber > 0 Then
                'Clear variables related to a PO
                Me.iSupResponseID = 0
                Me.iSupConfirmedID = 0
                Me.strSupRespondComments = CStr(0)
                Me.strSupOrderNo = ""
                Me.strFullfilmentSupplierOrderNo = ""
                Me.iPurchaseOrderID = FRM.PONumber
                ' LoadPurchaseOrder must run first, because the lookups and the status and flag
                ' reads below use row 0 of the order table it fills.
                LoadPurchaseOrder()
                Me.PopulateLookups(False)

                'Determine mode
                Dim iPOstatusTypeID As Integer = CInt(dsMain.Tables("PurchaseOrder").Rows(0)("OrderStatusTypeID"))
                ' Orders in any listed status open read-only in View mode, and every other status
                ' opens in Edit mode. lstPOStatusType maps status names to their type IDs.
                Select Case iPOstatusTypeID
                    Case lstPOStatusType.Item("Error"), lstPOStatusType.Item("Cancelled"), lstPOStatusType.Item("Finalised"), lstPOStatusType.Item("Closed"), lstPOStatusType.Item("Fully Received"), lstPOStatusType.Item("Partially Received")
                        Me.eMode = enumMode.View
                    Case Else
                        Me.eMode = enumMode.Edit
                End Select

                'Mode for 'Order Create For Sale Order'
                Dim bCreatedForSaleOrderPO As Boolean = System.Convert.ToBoolean(IIf(IsDBNull(dsMain.Tables("PurchaseOrder").Rows(0)("bCreatedForSaleOrder")), 0, dsMain.Tables("PurchaseOrder").Rows(0)("bCreatedForSaleOrder")))
                If bCreatedForSaleOrderPO = True Then
                    Me.cmbAddressDelivery.Visible = False
                    ' Sale-order orders hide the delivery address combo and re-anchor the text box
                    ' to the top right; otherwise the combo is shown and the text box goes back to
                    ' a fixed position.
                    Me.txtAddressDelivery.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
                Else
                    Me.cmbAddressDelivery.Visible = True
                    Me.txtAddressDelivery.Location = New Point(595, 139)
                End If
            End If

            ' Both address text boxes are disabled whether or not an order was chosen.
            Me.txtAddressDelivery.Enabled = False
            Me.txtAddressInvoice.Enabled = False

            If Not bPOwithoutVATAllowed Then
                Me.chkNoVAT.Enabled = False
            Else
                Me.chkNoVAT.Enabled = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' Forms shown with ShowDialog are not disposed when closed, so the dialog is released
            ' here even after an error.
            If FRM IsNot Nothing Then FRM.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Bound to KeyDown despite its name, and only Enter starts a product search.
    ''' </summary>
    Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim iSiteID As Integer = 0
                Dim sChannels As String = ""

                'Get All selected Channels from check list box
                If chklbChannels.CheckedItems.Count <= 0 Then
                    sChannels = "0"
                Else
                    For i As Integer = 0 To chklbChannels.Items.Count - 1
                        If chklbChannels.GetItemChecked(i) = True Then
                            If sChannels.Length = 0 Then
                                sChannels = dsLookups.Tables("tblChannel").Rows(i)("ChannelID").ToString
                            Else
                                sChannels &= "," & dsLookups.Tables("tblChannel").Rows(i)("ChannelID").ToString
                            End If
                        End If
                    Next
                End If


                If Not IsNumeric(cmbSupplier.SelectedValue) Then
                    MsgBox("Please select a Supplier.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If

                'Obtain the selected Invoice Address and its corresponding SiteID Value,
                'Search the Site table for this address and use its SiteID Value
                Dim iAddressID As Integer
                ' The invoice address is mapped to a site through tblSite, taking the first
                ' matching row. A non-numeric selection gives 0 and so no site.
                iAddressID = CInt(IIf(IsNumeric(cmbAddressInvoice.SelectedValue), CInt(cmbAddressInvoice.SelectedValue), 0))
                If iAddressID > 0 Then
                    Dim dRows() As DataRow = dsLookups.Tables("tblSite").Select("AddressID=" & iAddressID)
                    If dRows Is Nothing = False AndAlso dRows.Length > 0 AndAlso IsDBNull(dRows(0)("SiteID")) = False Then
                        iSiteID = CInt(dRows(0)("SiteID"))
                    End If
                End If
                ' A site is required, so the search stops with a prompt when none was found.
                If iSiteID = 0 Then
                    MsgBox("Please select a Invoice Address.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                ' Issuing and receiving sites fall back to 0 when not selected, and the trimmed
                ' scan text is passed in three of the search arguments.
                FindProduct(iPurchaseOrderID, CInt(IIf(IsNumeric(cmbIssuingSite.SelectedValue), cmbIssuingSite.SelectedValue, 0)), iSiteID, CInt(IIf(IsNumeric(cmbReceivingSite.SelectedValue), cmbReceivingSite.SelectedValue, 0)), CInt(cmbSupplier.SelectedValue), "", txtScanItem.Text.Trim, txtScanItem.Text.Trim, 0, sChannels, 0, txtScanItem.Text.Trim, enumFindProductType.PO)
                ' The box is emptied for the next scan only after FindProduct returns without an
                ' exception.
                txtScanItem.Text = ""
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub btnIncreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseQty.Click
        MsgBox("Increase Qty.", MsgBoxStyle.Information)
    End Sub

    Private Sub btnDecreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecreaseQty.Click
        MsgBox("Decrease Qty.", MsgBoxStyle.Information)
    End Sub

    Private Sub btnEditPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditPrice.Click
        MsgBox("1 Edit Price." & vbCr & "2 Prompt for permanent update.", MsgBoxStyle.Information)
    End Sub

    Private Sub dgvDetails_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellDoubleClick
        Try
            ' A ColumnIndex of -1 means the row header was clicked, and those clicks are ignored.
            If dgvDetails.DataSource IsNot Nothing AndAlso e.ColumnIndex >= 0 Then
                Select Case dgvDetails.Columns.Item(e.ColumnIndex).Name
                    Case "SupplierProductCode"
                        ' Supplier product details open only for integrated suppliers and use the
                        ' selected supplier with the current row's ProductID.
                        If Not (cmbSupplier.SelectedItem Is Nothing) AndAlso CType(CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier"), Boolean) Then
                            If dgvDetails.Rows.Count > 0 Then
                                ' The details form calls the web service, so it is blocked while
                                ' the session is refreshing cached data.
                                If cSession.bRefreshDataAfterSaleInProgress Then 'Check to see if a transaciton is in progress. If so, do not call web service
                                    MsgBox("Refreshing cache data, please wait for few seconds.", MsgBoxStyle.Information, "salestar connect")
                                    Exit Sub
                                End If

                                Dim frmPD As New frmSupplierProductDetails(CInt(cmbSupplier.SelectedValue), CInt(dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value), True, "SupplierProductCode")
                                frmPD.SalestarOwner = Me
                                frmPD.StartPosition = FormStartPosition.CenterParent
                                frmPD.ShowDialog()
                                frmPD.Dispose()
                            End If
                        End If
                    Case "IntegratedSupplierProductCode"
                        ' The integrated code column opens details only on virtual sites, and uses
                        ' the integrated supplier ID rather than the selected supplier.
                        If bVirtualSite = True Then
                            If dgvDetails.Rows.Count > 0 Then
                                If cSession.bRefreshDataAfterSaleInProgress Then 'Check to see if a transaciton is in progress. If so, do not call web service
                                    MsgBox("Refreshing cache data, please wait for few seconds.", MsgBoxStyle.Information, "salestar connect")
                                    Exit Sub
                                End If

                                Dim frmPD2 As New frmSupplierProductDetails(CInt(GetTpointSupplierID), CInt(dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value), True, "IntegratedSupplierProductCode")
                                frmPD2.SalestarOwner = Me
                                frmPD2.StartPosition = FormStartPosition.CenterParent
                                frmPD2.ShowDialog()
                                frmPD2.Dispose()
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Sub

    Private Sub dgvDetails_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvDetails.CellValidating
        Try
            ' A price may start with the session currency symbol. One leading character is removed
            ' before parsing, so "£12.50" with symbol "£" parses as 12.50, while "-3" or an empty
            ' cell is rejected.
            If dgvDetails.Columns.Item(e.ColumnIndex).Name = "ProductPrice" Then
                Dim _deci As Decimal
                If e.FormattedValue.ToString.Length > 0 AndAlso _
                    Decimal.TryParse(IIf(e.FormattedValue.ToString.StartsWith(cSession.CurrencySymbol), e.FormattedValue.ToString.Remove(0, 1), e.FormattedValue.ToString), _deci) Then
                    If _deci < 0 Then
                        dgvDetails.Rows.Item(e.RowIndex).ErrorText = dgvDetails.Columns.Item(e.ColumnIndex).HeaderText & " not in correct format."
                        ' Setting Cancel keeps focus in the cell until the value is valid, and the
                        ' row ErrorText shows the reason.
                        e.Cancel = True
                    Else
                        dgvDetails.Rows.Item(e.RowIndex).ErrorText = ""
                    End If
                Else
                    dgvDetails.Rows.Item(e.RowIndex).ErrorText = dgvDetails.Columns.Item(e.ColumnIndex).HeaderText & " not in correct format."
                    e.Cancel = True
                End If
            ElseIf dgvDetails.Columns.Item(e.ColumnIndex).Name = "ChosenOrderQty" Then
                Dim _integ As Integer
                ' Order quantity must parse as a whole number of zero or more, so "0" is accepted
                ' and "2.5" or "-1" is rejected. A valid entry clears any earlier row error.
                If e.FormattedValue.ToString.Length > 0 AndAlso Integer.TryParse(e.FormattedValue.ToString, _integ) Then
                    If _integ < 0 Then
                        dgvDetails.Rows.Item(e.RowIndex).ErrorText = dgvDetails.Columns.Item(e.ColumnIndex).HeaderText & " not in correct format."
                        e.Cancel = True
                    Else
                        dgvDetails.Rows.Item(e.RowIndex).ErrorText = ""
                    End If
                Else
                    dgvDetails.Rows.Item(e.RowIndex).ErrorText = dgvDetails.Columns.Item(e.ColumnIndex).HeaderText & " not in correct format."
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
