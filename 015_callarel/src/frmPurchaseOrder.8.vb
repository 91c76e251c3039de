' Fills the purchase-order screen from dsMain. With no header row it sets defaults for a new order
' and asks the web service for the next reference; otherwise it copies the single header row into
' the controls, ticks channels, and for integrated suppliers or virtual sites may push the order
' to the supplier and save again. It then binds the filtered detail grid, the status display and,
' where needed, the integrated status. Option Compare Text makes this file's string comparisons,
' such as lblCompleteStatus.Text against mstrCompleteText, case-insensitive. Errors are shown in a
' message box and not rethrown.
Option Compare Text

Imports System
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports Calritro.View.Common

Partial Public Class frmPurchaseOrder
    Inherits callarel.ReportPageBase

    ''' <summary>
    ''' Picks the new-order or existing-order path from the row count of the PurchaseOrder table, so
    ''' dsMain must already be loaded before this runs.
    ''' </summary>
    Private Sub PopulatePurchaseOrder()
        Try
            If dsMain.Tables("PurchaseOrder").Rows.Count = 0 Then

                'no row, we have a new screen
                cmbIssuingSite.SelectedIndex = -1
                cmbReceivingSite.SelectedIndex = -1
                cmbIssuingSite.SelectedValue = cSession.LogedInSiteID ' Default to current site
                cmbReceivingSite.SelectedValue = cSession.LogedInSiteID
                cmbSupplier.Tag = Nothing
                cmbSupplier.SelectedValue = 0

                dtpOrderDate.Value = DateTime.Now
                ' Only ever disables the order date here; it is never re-enabled by this method.
                If bEditPODate = False Then
                    dtpOrderDate.Enabled = bEditPODate
                End If
                dtpExpiryDate.Value = DateTime.Now.AddMonths(1)
                ' Appending "" turns a Nothing result into an empty string, so the trim test below
                ' catches both a missing and a blank reference.
                Dim strNextPO As String = Common.oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 5, cSession.DealerCode) & ""

                ' A reference made only of spaces also counts as a failure; the flag is set and
                ' the rest of the defaults are skipped.
                If LTrim(RTrim(strNextPO)) = "" Then
                    mCommon.MsgBox("Operation aborted. Please try again!", MsgBoxStyle.Information, "calritro connect")
                    Me.bErrorNextRef = True
                    Return  ' we fail to get next reference, exit... 
                Else
                    lblReference.Text = strNextPO
                End If

                txtContactPerson.Text = GetEmployeeFullName(cSession.LogedInEmployeeID)
                chkDeliveryCostAgreed.Checked = False
                txtDeliveryCost.Amount = 0D
                Me.blCurrentCompletionStatus = False
                lblCompleteStatus.Text = mCommon.mstrIncompleteText
                txtStatusType.Text = "Creating new order ..."
                ' A new order starts with the "None" status type until it is saved.
                OrderStatusTypeID = lstPOStatusType.Item("None")
            Else
                'close the supplier
                cmbSupplier.Enabled = False

                ' Only the first header row is used; all later reads come from this row.
                Dim drMain As DataRow = dsMain.Tables("PurchaseOrder").Rows(0)

                If IsDBNull(drMain("DeliveryCost")) = False Then
                    ' Shown with two decimals and group separators, e.g. 1234.5 becomes "1,234.50"
                    ' in an English culture.
                    txtDeliveryCost.Text = CDec(drMain("DeliveryCost")).ToString("N2")
                End If

                If IsDBNull(drMain("TotalTaxAmount")) = False Then
                    POTax = CDec(drMain("TotalTaxAmount"))
                End If
                If IsDBNull(drMain("TotalAmount")) = False Then
                    POTotal = CDec(drMain("TotalAmount"))
                End If

                ' A null completion flag is treated as incomplete, and the label text follows the
                ' flag.
                blCurrentCompletionStatus = IIf(IsDBNull(drMain("bComplete")), False, drMain("bComplete"))
                lblCompleteStatus.Text = IIf(blCurrentCompletionStatus, mCommon.mstrCompleteText, mCommon.mstrIncompleteText)

                OrderStatusTypeID = dsMain.Tables("PurchaseOrder").Rows(0).Item("OrderStatusTypeID")
                ' A cancelled order overrides the complete/incomplete text just set.
                If OrderStatusTypeID = lstPOStatusType.Item("Cancelled") Then
                    lblCompleteStatus.Text = strCompleteStatusCancelled
                End If

                cmbIssuingSite.SelectedValue = drMain("SiteID")
                ' Rows.Find looks up the invoice site by the tblSite primary key; the invoice
                ' address is selected only when that site exists and has an AddressID.
                Dim dr As DataRow = dsLookups.Tables("tblSite").Rows.Find(drMain("InvoiceSiteID"))
                If (dr Is Nothing OrElse IsDBNull(dr("AddressID"))) = False Then cmbAddressInvoice.SelectedValue = CInt(dr("AddressID"))
                txtAddressInvoice.Text = IIf(IsDBNull(drMain("InvoiceAddress")), "", drMain("InvoiceAddress"))

                cmbReceivingSite.SelectedValue = drMain("ReceivingSiteID")
                txtAddressDelivery.Text = IIf(IsDBNull(drMain("DeliveryAddress")), "", drMain("DeliveryAddress"))

                ' The supplier ID is kept in Tag as well as in the selection.
                cmbSupplier.Tag = drMain("SupplierID")
                cmbSupplier.SelectedValue = drMain("SupplierID")
                'this will trigger events that will populate supplier address, reservation and delivery settings
                chkReserveOrder.Checked = IIf(IsDBNull(drMain("bReserved")), False, drMain("bReserved"))
                txtReserveComment.Text = IIf(IsDBNull(drMain("ReserveComments")), "", drMain("ReserveComments"))
                txtSaleReference.Text = IIf(IsDBNull(drMain("SaleOrderReferences")), "", drMain("SaleOrderReferences"))
                ' A null flag is stored as 0, so it counts as not created for a sale order.
                bCreatedForSaleOrder = IIf(IsDBNull(drMain("bCreatedForSaleOrder")), 0, drMain("bCreatedForSaleOrder"))
                If bCreatedForSaleOrder = False Then
                    ' The header panel is 49 pixels taller when the sale reference fields are
                    ' shown.
                    pnlHeaderDetail.Height = 215
                    lblSaleReference.Visible = False
                    txtSaleReference.Visible = False
                Else
                    pnlHeaderDetail.Height = 264
                    lblSaleReference.Visible = True
                    txtSaleReference.Visible = True
                End If

                ' AndAlso keeps the empty-string test from running on a DBNull value; the
                ' released-by text appears only on reserved orders.
                If chkReserveOrder.Checked AndAlso (IsDBNull(drMain("ReversedEmployee")) = False) AndAlso (drMain("ReversedEmployee") <> "") Then
                    lblReversedBy.Text = "Released by : " & drMain("ReversedEmployee")
                Else
                    lblReversedBy.Text = ""
                End If
                If IsDBNull(drMain("DeliveryTermsID")) = False Then
                    cmbDeliveryTerms.SelectedValue = drMain("DeliveryTermsID")
                End If

                If IsDBNull(drMain("PurchaseOrderStatusID")) Then

                    ' A null status leaves the combo unselected, as does an empty status list.
                    cmbStatus.SelectedIndex = -1 ' no Status
                Else
                    If cmbStatus.Items.Count = 0 Then
                        cmbStatus.SelectedIndex = -1   ' no Status
                    Else
                        Try
                            cmbStatus.SelectedValue = CInt(drMain("PurchaseOrderStatusID"))
                            ' If the stored status is not in the list, or setting it throws, the
                            ' first item is selected instead.
                            If cmbStatus.SelectedValue Is Nothing Then cmbStatus.SelectedIndex = 0    ' The New (set by client)
                        Catch ex As Exception
                            cmbStatus.SelectedIndex = 0 ' The New (set by client)
                        End Try
                    End If
                End If


                lblReference.Text = IIf(IsDBNull(drMain("Reference")), "", drMain("Reference"))
                If IsDBNull(drMain("OrderDate")) = False Then
                    dtpOrderDate.Value = drMain("OrderDate")
                End If

                If IsDBNull(drMain("ExpiryDate")) = False Then
                    dtpExpiryDate.Value = drMain("ExpiryDate")
                End If

                If IsDBNull(drMain("ExpectedDeliveryDate")) = False Then
                    dtpDeliveryDueDate.Value = drMain("ExpectedDeliveryDate")
                End If

                txtNote.Text = IIf(IsDBNull(drMain("Note")), "", drMain("Note"))
                txtNoteInternal.Text = IIf(IsDBNull(drMain("InternalNote")), "", drMain("InternalNote"))
                ' Reverse lookup in lstPOStatusType from the status ID to its name.
                txtStatusType.Text = lstPOStatusType.GetKey(lstPOStatusType.IndexOfValue(OrderStatusTypeID))

                txtContactPerson.Text = IIf(IsDBNull(drMain("ContactPerson")), "", drMain("ContactPerson"))
                chkDeliveryCostAgreed.Checked = drMain("bDeliveryCostAgreed")

                txtAddressSupplier.Text = IIf(IsDBNull(drMain("SupplierAddress")), "", drMain("SupplierAddress"))
                If bEditPODate = False Then
                    dtpOrderDate.Enabled = bEditPODate
                End If

                Dim drChannel As DataRow, drMainArray() As DataRow
                ' Each channel's row position in tblChannel is used as its item index in
                ' chklbChannels, so both must list channels in the same order; a channel is ticked
                ' only when exactly one PurchaseOrderChannel row matches it.
                For Each drChannel In dsLookups.Tables("tblChannel").Rows
                    drMainArray = dsMain.Tables("PurchaseOrderChannel").Select("ChannelID = " & drChannel("ChannelID").ToString)
                    If drMainArray.Length = 1 Then
                        chklbChannels.SetItemChecked(dsLookups.Tables("tblChannel").Rows.IndexOf(drChannel), True)
                    Else
                        chklbChannels.SetItemChecked(dsLookups.Tables("tblChannel").Rows.IndexOf(drChannel), False)
                    End If
                Next

                ' Channels of orders created for a sale order cannot be edited.
                If bCreatedForSaleOrder Then
                    chklbChannels.Enabled = False
                Else
                    chklbChannels.Enabled = True
                End If


                Dim iTempStatusID As Int16
                Dim iSendStatusID As Int16
                Dim iTmpSupplierID As Integer
                ' The row flag is read only when a supplier is selected; with no selection the
                ' integrated-supplier branch is skipped.
                If (Not (cmbSupplier.SelectedItem Is Nothing) AndAlso CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier")) = True Then
                    ' A null supplier order number becomes 0.
                    strSupOrderNo = IIf(IsDBNull(drMain("SupplierOrderNo")), 0, drMain("SupplierOrderNo"))
                    TPointSupplierID = CInt(cmbSupplier.SelectedValue)
                    GetTPointSuppier(TPointSupplierID)


                    'reinitilise the delivery list
                    DeliveryMethodList(CInt(cmbSupplier.SelectedValue))


                    cmbDeliveryMethod.Enabled = True
                    cmbDeliveryMethod.Visible = True
                    Label22.Visible = True

                    dtpDeliveryDueDate.Enabled = False
                    DisplaySupplierResponse(IIf(IsDBNull(drMain("SupplierRespondStatusID")), 0, drMain("SupplierRespondStatusID")), IIf(IsDBNull(drMain("SupplierRespondComments")), "", drMain("SupplierRespondComments")))
                    iTempStatusID = IIf(IsDBNull(drMain("SupplierRespondStatusID")), 0, drMain("SupplierRespondStatusID"))
                    ' A supplier response of 1 disables both save buttons.
                    If iTempStatusID = 1 Then ' This means the order is released, cannot be discarded
                        btnSaveComplete.Enabled = False
                        btnSaveIncomplete.Enabled = False
                    Else
                        If lblCompleteStatus.Text = mCommon.mstrCompleteText Then
                            ' The order is only sent when the screen shows it as complete.
                            sendOrderToTpointSupplier(iSendStatusID)
                            ' There may be data changes which without status changes i.e minor RRP price change with 3 on status 
                            ' So save in those circumstances...
                            If (dsMain.Tables("PurchaseOrder").Rows.Count = 0) Then
                                ' New order, no actions as save always must be made on "Save" button to create new order
                                iTmpSupplierID = 0
                            Else
                                iTmpSupplierID = IIf(IsDBNull(dsMain.Tables("PurchaseOrder").Rows(0).Item("SupplierRespondStatusID")), 0, dsMain.Tables("PurchaseOrder").Rows(0).Item("SupplierRespondStatusID"))
                            End If
                            ' No save follows when iSendStatusID is 0 or 6 after the send.
                            If iSendStatusID <> 0 And iSendStatusID <> 6 Then
                                ' Saves when detail rows have pending changes or the stored
                                ' supplier status differs from iSendStatusID, then takes the
                                ' header row again so later reads use the row now in the table.
                                If dsMain.Tables("PurchaseOrderDetail").GetChanges Is Nothing = False OrElse iTmpSupplierID <> iSendStatusID Then
                                    Me.Save(False)  ' due to above condition the save may not be needed...
                                    drMain = dsMain.Tables("PurchaseOrder").Rows(0)
                                End If
                            End If
                        End If
                    End If
                    ' The fulfilment order number is kept only for virtual sites.
                    If bVirtualSite Then
                        strFullfilmentSupplierOrderNo = IIf(IsDBNull(drMain("fulfillmentSupplierPurchaseOrderNo")), "", drMain("fulfillmentSupplierPurchaseOrderNo"))
                    End If
                ElseIf bVirtualSite Then
                    iTempStatusID = IIf(IsDBNull(drMain("SupplierRespondStatusID")), 0, drMain("SupplierRespondStatusID"))
                    ' Virtual-site orders are placed only while the stored response is 0 or 6 and
                    ' the order is complete.
                    If iTempStatusID = 0 OrElse iTempStatusID = 6 Then
                        If lblCompleteStatus.Text = mCommon.mstrCompleteText Then
                            PlaceVirtualWHnormalSupplierOrder()
                            ' Comments are read only when the parameters table and its column are
                            ' both present, from its first row.
                            If dsMain.Tables.Contains("tblSupWebParameters") AndAlso dsMain.Tables("tblSupWebParameters").Columns.Contains("SupRespondComments") Then
                                strSupRespondComments = dsMain.Tables("tblSupWebParameters").Rows(0).Item("SupRespondComments") & ""
                            End If
                            If dsMain.Tables("PurchaseOrder").Rows.Count = 0 Then
                                iTmpSupplierID = 0
                            Else
                                iTmpSupplierID = IIf(IsDBNull(dsMain.Tables("PurchaseOrder").Rows(0).Item("SupplierRespondStatusID")), 0, dsMain.Tables("PurchaseOrder").Rows(0).Item("SupplierRespondStatusID"))
                            End If
                            ' Save(False) runs whenever the stored status is neither 0 nor 6 after
                            ' placing the order, and the header row is then taken again.
                            If iTmpSupplierID <> 0 AndAlso iTmpSupplierID <> 6 Then ' This means the order is released OR DELETED, cannot be discarded OR CHANGED
                                If dsMain.Tables("PurchaseOrderDetail").GetChanges Is Nothing = False OrElse iTmpSupplierID <> 0 Then
                                    Me.Save(False)  ' due to above condition the save may not be needed...
                                    drMain = dsMain.Tables("PurchaseOrder").Rows(0)
                                End If
                            End If
                        End If
                    ElseIf iTempStatusID = 7 OrElse iTempStatusID = 8 Then
                        ' Deleted or discarded on Virtual WH side, noways to be used further on
                    End If

                    ' For virtual sites the shown comment comes from the parameters table, not
                    ' from the header row.
                    DisplaySupplierResponse(IIf(IsDBNull(drMain("SupplierRespondStatusID")), 0, drMain("SupplierRespondStatusID")), strSupRespondComments)
                    strFullfilmentSupplierOrderNo = IIf(IsDBNull(drMain("fulfillmentSupplierPurchaseOrderNo")), "", drMain("fulfillmentSupplierPurchaseOrderNo"))
                Else
                    'FOR now it is set to complete
                    iSupConfirmedID = 1
                    ' Non-integrated suppliers on normal sites clear all supplier-order fields,
                    ' and the delivery method is hidden and unselected.
                    strSupOrderNo = ""
                    strFullfilmentSupplierOrderNo = ""
                    TPointSupplierID = 0

                    cmbDeliveryMethod.Enabled = False
                    cmbDeliveryMethod.Visible = False
                    Label22.Visible = False


                    cmbDeliveryMethod.SelectedIndex = -1
                End If
                ' Cases:
                ' bVirtualSite = False -> strSupRespondComments = 1-Comment, or 2-Confirmedd
                ' bVirtualSite = True 
                '           -> strSupRespondComments = 7-Released, pending verification or 8-Saved as final, TtB sent, waiting for processing
                ' iSupResponseID is used to disable menu items...

                'Now enable disable the DeliveryMethodID   IsCurrentSupplierTpoint
                iTmpSupplierID = GetTpointSupplierID()
                ' The four cases replace the delivery-method visibility set above: shown for a
                ' normal site whose supplier equals the ID from GetTpointSupplierID, or for a
                ' virtual site whose supplier differs; hidden in the other two cases.
                If bVirtualSite = False And cmbSupplier.SelectedValue = iTmpSupplierID Then
                    cmbDeliveryMethod.Enabled = True
                    cmbDeliveryMethod.Visible = True
                    Label22.Visible = True
                ElseIf bVirtualSite = True And cmbSupplier.SelectedValue = iTmpSupplierID Then
                    cmbDeliveryMethod.Enabled = False
                    cmbDeliveryMethod.Visible = False
                    Label22.Visible = False
                ElseIf bVirtualSite = False And cmbSupplier.SelectedValue <> iTmpSupplierID Then
                    cmbDeliveryMethod.Enabled = False
                    cmbDeliveryMethod.Visible = False
                    Label22.Visible = False
                ElseIf bVirtualSite = True And cmbSupplier.SelectedValue <> iTmpSupplierID Then
                    cmbDeliveryMethod.Enabled = True
                    cmbDeliveryMethod.Visible = True
                    Label22.Visible = True
                End If


                ' The stored delivery method is applied only when the combo is enabled and has
                ' items; a null value leaves it unselected.
                If cmbDeliveryMethod.Enabled AndAlso cmbDeliveryMethod.Items.Count > 0 Then
                    If IsDBNull(drMain("DeliveryMethodID")) Then
                        cmbDeliveryMethod.SelectedIndex = -1
                    Else
                        cmbDeliveryMethod.SelectedValue = drMain("DeliveryMethodID")
                    End If
                End If


                ' The detail grid is filled only after the header, supplier and any save above, so
                ' it reflects the data as it stands after them.
                PopulatePurchaseOrderDetails()


                PopulateStatusDisplay()
                ' Integrated status is set for integrated suppliers and for every virtual site.
                If (Not (cmbSupplier.SelectedItem Is Nothing) AndAlso CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier")) = True OrElse bVirtualSite = True Then
                    SetIntegratedOrderStatus(iSupResponseID)
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub

    ''' <summary>
    ''' Rebinds dgvDetails to a filtered view of PurchaseOrderDetail and redraws it.
    ''' </summary>
    Private Sub PopulatePurchaseOrderDetails()
        Try
            ' Detaching the grid first means GridInitialize runs on an unbound grid before the
            ' view is attached.
            Me.dgvDetails.DataSource = Nothing
            Me.GridInitialize() 'Disable this during data load

            ' Only rows with bActionSelect = 1 are shown; other rows stay in the table and are
            ' still seen by GetChanges.
            dsMain.Tables("PurchaseOrderDetail").DefaultView.RowFilter = "bActionSelect = 1"
            dgvDetails.DataSource = dsMain.Tables("PurchaseOrderDetail").DefaultView

            dgvDetails.Refresh()
            ' Drawing and row colouring run after the refresh, once the filtered rows are bound.
            GridDraw()
            colorGridRows()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub

End Class
