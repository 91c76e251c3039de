' Copies the purchase order form's controls into the PurchaseOrder, PurchaseOrderDetail and
' PurchaseOrderChannel tables of dsMain, then sends the changes to the web service and replaces
' dsMain with what it returns. AssignPOData must run before UpdatePOData, because UpdatePOData
' only sends rows whose state is Added, Modified or Deleted, plus a full copy of the detail table.
' Both methods share form-level state: dsMain, dsLookups, cSession, iPurchaseOrderID,
' OrderStatusTypeID, iSupResponseID and iSupConfirmedID. GridInitialize resets the details grid's
' columns and its behaviour settings. Option Compare Text makes plain string comparisons here
' ignore case.
Option Compare Text
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Calritro.View.Common
Partial Public Class frmPurchaseOrder
    Inherits ReportPageBase

#Region "Assign Data"
    ''' <summary>
    ''' Fills the single PurchaseOrder row, stamps employee IDs on detail rows and syncs channel
    ''' rows with the checklist. Values already written stay in dsMain if a later step throws.
    ''' </summary>
    Private Sub AssignPOData()
        Dim dr As DataRow
        Dim drArrAdded As DataRow()
        Dim drArrModified As DataRow()
        Dim dtblPO As DataTable = dsMain.Tables("PurchaseOrder")
        Dim iSiteID As Integer
        Dim drSiteRows As DataRow()
        Dim iOrderStatusTypeID As Integer
        Dim drStatuses As DataRow()
        Dim drChkChnl As DataRow
        Dim drChnlSelection As DataRow()

        ' Reserving an order zeroes ReversedQty on every selected detail line. This runs before
        ' the snapshots below, so lines it changes are also picked up in the modified set.
        If chkReserveOrder.Checked Then
            For Each drDPOrder As DataRow In dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect = 1")
                drDPOrder("ReversedQty") = 0
            Next
        End If

        ' Snapshots of the detail rows by state, taken once. The loops further down walk these
        ' arrays rather than re-querying the table.
        drArrAdded = dsMain.Tables("PurchaseOrderDetail").Select("", "", DataViewRowState.Added)
        drArrModified = dsMain.Tables("PurchaseOrderDetail").Select("", "", DataViewRowState.ModifiedCurrent)

        Try
            ' A new order (no ID yet and no row loaded) gets a fresh row. Otherwise the first row
            ' already in the table is updated.
            If iPurchaseOrderID < 1 AndAlso dtblPO.Rows.Count < 1 Then

                dr = dtblPO.NewRow()

#Region "Assigning For Purchase Order table"

                ' A form status of "None" is stored as "Created". The first PurchaseOrderStatus
                ' lookup row with that type supplies the status ID, or DBNull if none matches.
                dr("OrderStatusTypeID") = IIf(OrderStatusTypeID = lstPOStatusType("None"), _
                                              lstPOStatusType("Created"), OrderStatusTypeID)
                drStatuses = dsLookups.Tables("PurchaseOrderStatus").Copy().Select("OrderStatusTypeID=" & dr("OrderStatusTypeID").ToString())
                If drStatuses IsNot Nothing AndAlso drStatuses.Length > 0 Then
                    dr("PurchaseOrderStatusID") = drStatuses(0)("PurchaseOrderStatusID")
                Else
                    dr("PurchaseOrderStatusID") = DBNull.Value
                End If
                dr("InsertedEmployeeID") = cSession.LogedInEmployeeID

                dtblPO.Rows.Add(dr)
#End Region

            Else
                dr = dtblPO.Rows(0)

#Region "Assigning For Purchase Order table"

                ' An existing row with no stored type, while the form is at "None", is first
                ' treated as "Created".
                If OrderStatusTypeID = lstPOStatusType("None") AndAlso IsDBNull(dr("OrderStatusTypeID")) Then
                    dr("OrderStatusTypeID") = lstPOStatusType("Created")
                End If

                iOrderStatusTypeID = CInt(dr("OrderStatusTypeID"))
                ' Saving again while the form and the stored row are both "Created" promotes the
                ' order to "Modified". In every other case the form's type overwrites the stored
                ' one. For example, stored Modified and form Authorised stores Authorised.
                If OrderStatusTypeID = iOrderStatusTypeID AndAlso OrderStatusTypeID = lstPOStatusType("Created") Then
                    dr("OrderStatusTypeID") = lstPOStatusType("Modified")
                Else
                    dr("OrderStatusTypeID") = OrderStatusTypeID
                End If

                ' On an existing order the status ID comes from the status combo, not from the
                ' lookup table used for new orders.
                If IsNumeric(cmbStatus.SelectedValue) Then
                    dr("PurchaseOrderStatusID") = cmbStatus.SelectedValue
                Else
                    dr("PurchaseOrderStatusID") = DBNull.Value
                End If

                ' An authorised order is attributed to the validating employee when one is set
                ' (non-zero). Otherwise it goes to the logged-in employee.
                If dr("OrderStatusTypeID") = lstPOStatusType("Authorised") AndAlso _
                        cSession.ValidatedEmployeeID <> 0 Then
                    dr("UpdatedEmployeeID") = cSession.ValidatedEmployeeID
                Else
                    dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End If

#End Region

            End If

#Region "Assigning For Purchase Order table"

            dr("SiteID") = CInt(cmbIssuingSite.SelectedValue)
            dr("SupplierID") = CInt(cmbSupplier.SelectedValue)

            ' The invoice address combo holds an AddressID. It is mapped to a site through
            ' tblSite, whose first match supplies both InvoiceSiteID and CountryID. A non-numeric
            ' selection yields 0 and skips the lookup.
            iSiteID = CInt(IIf(IsNumeric(cmbAddressInvoice.SelectedValue), CInt(cmbAddressInvoice.SelectedValue), 0))

            If iSiteID > 0 Then
                drSiteRows = dsLookups.Tables("tblSite").Select("AddressID=" & iSiteID)
                If drSiteRows IsNot Nothing AndAlso drSiteRows.Length <> 0 AndAlso Not IsDBNull(drSiteRows(0)("SiteID")) Then
                    dr("InvoiceSiteID") = drSiteRows(0)("SiteID")
                    dr("CountryID") = drSiteRows(0)("CountryID")
                End If
            End If

            ' If no site supplied a country, for example on a new row or when the address had no
            ' matching site, the session's country is used.
            If Not IsNumeric(dr("CountryID")) Then
                dr("CountryID") = cSession.LogedInCountryID
            End If

            dr("DeliveryTermsID") = IIf(IsNumeric(cmbDeliveryTerms.SelectedValue), CInt(cmbDeliveryTerms.SelectedValue), DBNull.Value)
            dr("Reference") = IIf(lblReference.Text.Trim.Length > 0, lblReference.Text, DBNull.Value)
            dr("OrderDate") = dtpOrderDate.Value
            dr("ExpiryDate") = dtpExpiryDate.Value
            dr("ExpectedDeliveryDate") = dtpDeliveryDueDate.Value
            dr("Note") = txtNote.Text
            dr("ContactPerson") = txtContactPerson.Text
            dr("InternalNote") = txtNoteInternal.Text
            dr("SupplierAddress") = txtAddressSupplier.Text
            dr("InvoiceAddress") = txtAddressInvoice.Text
            dr("DeliveryAddress") = txtAddressDelivery.Text
            ' InsertedEmployeeID is only stamped while the row is still in the Added state.
            If dr.RowState = DataRowState.Added Then dr("InsertedEmployeeID") = cSession.LogedInEmployeeID
            dr("ReceivingSiteID") = CInt(cmbReceivingSite.SelectedValue)
            dr("bDeliveryCostAgreed") = IIf(chkDeliveryCostAgreed.Checked, 1, 0)
            ' The delivery cost is stored as the entered text when it is numeric, and as DBNull
            ' otherwise.
            dr("DeliveryCost") = IIf(IsNumeric(txtDeliveryCost.Text), txtDeliveryCost.Text, DBNull.Value)

            dr("SupplierRespondComments") = strSupRespondComments
            dr("SupplierOrderNo") = strSupOrderNo
            ' A delivery method is written only when a non-zero one is chosen. Otherwise the
            ' previously stored value is left untouched.
            If cmbDeliveryMethod.SelectedIndex <> -1 AndAlso cmbDeliveryMethod.SelectedValue <> 0 Then
                dr("DeliveryMethodID") = cmbDeliveryMethod.SelectedValue
            End If
            dr("bReserved") = chkReserveOrder.Checked
            dr("ReserveComments") = txtReserveComment.Text

            dr("bRejected") = False
            bIsRejected = False

            ' Reserving records the reserving employee and clears ReversedEmployeeID. Unchecking
            ' the box leaves both fields as they were.
            If chkReserveOrder.Checked Then
                dr("ReservedEmployeeID") = cSession.LogedInEmployeeID
                dr("ReversedEmployeeID") = DBNull.Value
            End If

            ' This is a UI side effect of saving: the order date picker is disabled when the date
            ' may not be edited.
            If Not bEditPODate Then
                dtpOrderDate.Enabled = bEditPODate
            End If

            dr("bVATNotApplicable") = chkNoVAT.Checked
            ' Integrated suppliers are flagged by the IsPOIntegratedSupplier column of the
            ' selected supplier's row. Unless the type is 13, the supplier response sets both
            ' status fields to the same number: 1 gives 4, 2 to 5 give 3, and 6 or 0 give 2. Any
            ' other response leaves the status unchanged.
            If cmbSupplier.SelectedItem IsNot Nothing AndAlso CBool(CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier")) Then
                dr("bintegrated") = True
                dr("IntegratedSupplierID") = cmbSupplier.SelectedValue
                If dr("OrderStatusTypeID") <> 13 Then
                    Select Case iSupResponseID
                        Case 1
                            dr("PurchaseOrderStatusID") = 4
                            dr("OrderStatusTypeID") = 4
                        Case 2
                            dr("PurchaseOrderStatusID") = 3
                            dr("OrderStatusTypeID") = 3
                        Case 3
                            dr("PurchaseOrderStatusID") = 3
                            dr("OrderStatusTypeID") = 3
                        Case 4
                            dr("PurchaseOrderStatusID") = 3
                            dr("OrderStatusTypeID") = 3
                        Case 5
                            dr("PurchaseOrderStatusID") = 3
                            dr("OrderStatusTypeID") = 3
                        Case 6, 0
                            dr("PurchaseOrderStatusID") = 2
                            dr("OrderStatusTypeID") = 2

                    End Select
                End If
            Else
                ' A virtual site is also saved as integrated, using the supplier ID from
                ' GetTpointSupplierID. Unless the type is 13, an order without a
                ' FulfillmentSupplierPurchaseOrderNo (null or empty) gets status 2. Otherwise it
                ' gets 3, except when the form's type is 4.
                If bVirtualSite Then
                    dr("bIntegrated") = True
                    dr("IntegratedSupplierID") = GetTpointSupplierID()

                    If dr("OrderStatusTypeID") <> 13 Then
                        If IIf(IsDBNull(dr("FulfillmentSupplierPurchaseOrderNo")), "", dr("FulfillmentSupplierPurchaseOrderNo")) = "" Then
                            dr("PurchaseOrderStatusID") = 2
                            dr("OrderStatusTypeID") = 2
                        Else
                            If OrderStatusTypeID <> 4 Then
                                dr("PurchaseOrderStatusID") = 3
                                dr("OrderStatusTypeID") = 3
                            End If

                        End If

                    End If
                Else
                    ' Setting the form-level field here means the SupplierConfirmedID line below
                    ' stores 1 for non-integrated orders.
                    dr("bintegrated") = False
                    iSupConfirmedID = 1
                End If
            End If

            ' Zero means "no value yet". A response of 0 is saved as 6, and a confirmation of 0 is
            ' saved as 2.
            dr("SupplierRespondStatusID") = IIf(iSupResponseID = 0, 6, iSupResponseID)
            dr("SupplierConfirmedID") = IIf(iSupConfirmedID = 0, 2, iSupConfirmedID)
            ' bComplete changes only for an explicit complete or incomplete action. Any other
            ' action status keeps the stored value.
            If meActionStatus = enumActionStatus.ActionComplete Then
                dr("bComplete") = True
            ElseIf meActionStatus = enumActionStatus.ActionIncomplete Then
                dr("bComplete") = False
            Else
                ' Do not change
            End If

            dr("bSystemGenerated") = 0

#End Region

#Region "Assigning for PurchaseOrderDetail table"

            ' Computed once so each detail line can be compared with the selected supplier.
            Dim iSupID As Integer = CInt(GetTpointSupplierID())

            ' A line that is unselected or has a quantity of 0 or less is reset to unselected with
            ' quantity 0. For example, a selected line with quantity -2 ends up at 0. Because Or
            ' does not short-circuit, ChosenOrderQty is converted even for unselected lines. Lines
            ' without a PurchaseOrderDetailID get InsertedEmployeeID, and the rest get
            ' UpdatedEmployeeID.
            For Each drDetl In drArrAdded

                If Not CBool(drDetl("bActionSelect")) Or CDec(drDetl("ChosenOrderQty")) <= 0 Then
                    dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetl))("bActionSelect") = 0
                    dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetl))("ChosenOrderQty") = 0
                ElseIf IsDBNull(drDetl("PurchaseOrderDetailID")) Then
                    dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetl))("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    ' When the selected supplier is the one returned by GetTpointSupplierID, the
                    ' supplier's product code is copied into IntegratedSupplierProductCode.
                    If iSupID = cmbSupplier.SelectedValue Then
                        dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetl))("IntegratedSupplierProductCode") = dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetl))("SupplierProductCode")
                    End If
                Else
                    dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetl))("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    If iSupID = cmbSupplier.SelectedValue Then
                        dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetl))("IntegratedSupplierProductCode") = dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetl))("SupplierProductCode")
                    End If
                End If
            Next

            ' Applies the same rules to the rows that were modified when the snapshot was taken.
            For Each drDetlMod In drArrModified

                If Not CBool(drDetlMod("bActionSelect")) Or CDec(drDetlMod("ChosenOrderQty")) <= 0 Then
                    dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetlMod))("bActionSelect") = 0
                    dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetlMod))("ChosenOrderQty") = 0
                ElseIf IsDBNull(drDetlMod("PurchaseOrderDetailID")) Then

                    dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetlMod))("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    If iSupID = cmbSupplier.SelectedValue Then
                        dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetlMod))("IntegratedSupplierProductCode") = dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetlMod))("SupplierProductCode")
                    End If
                Else
                    dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetlMod))("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    If iSupID = cmbSupplier.SelectedValue Then
                        dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetlMod))("IntegratedSupplierProductCode") = dsMain.Tables("PurchaseOrderDetail").Rows(dsMain.Tables("PurchaseOrderDetail").Rows.IndexOf(drDetlMod))("SupplierProductCode")
                    End If
                End If

            Next

#End Region

            ' The totals come from POTax and POTotal as they stand at this point. They are not
            ' recalculated here.
            dr("TotalTaxAmount") = POTax
            dr("TotalAmount") = POTotal

#Region "Assigning data for Channels"
            ' Checklist item i is assumed to correspond to row i of tblChannel, so the checklist
            ' must be filled in the same row order.
            For Each drRowChckLstBox As DataRow In dsLookups.Tables("tblChannel").Rows

                Dim iIndex As Integer = dsLookups.Tables("tblChannel").Rows.IndexOf(drRowChckLstBox)
                drChnlSelection = dsMain.Tables("PurchaseOrderChannel").Select("ChannelID = " & drRowChckLstBox("ChannelID").ToString())

                ' A checked channel with no row gets a new one. An unchecked channel with exactly
                ' one row has it deleted. A checked channel with an existing row, or an unchecked
                ' channel with zero or several rows, is left alone.
                If chklbChannels.GetItemChecked(iIndex) Then
                    If drChnlSelection.Length = 0 Then
                        drChkChnl = dsMain.Tables("PurchaseOrderChannel").NewRow()
                        drChkChnl("ChannelID") = drRowChckLstBox("ChannelID")
                        drChkChnl("CreatedDate") = Date.Now()
                        drChkChnl("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        dsMain.Tables("PurchaseOrderChannel").Rows.Add(drChkChnl)
                    End If
                ElseIf drChnlSelection.Length = 1 Then
                    dsMain.Tables("PurchaseOrderChannel").Rows(dsMain.Tables("PurchaseOrderChannel").Rows.IndexOf(drChnlSelection(0))).Delete()
                End If
            Next
#End Region
        Catch ex As Exception
            ' Rethrows to the caller. Changes already written to dsMain are not undone.
            Throw ex
        End Try
    End Sub
#End Region

#Region "UPDATE PURCHASE ORDER"

    ''' <summary>
    ''' Returns True after a successful save. It returns False when the concurrency check blocks the
    ''' save, or when a concurrency error is reported by message box, since False is the function's
    ''' default value.
    ''' </summary>
    Private Function UpdatePOData() As Boolean
        ' Only changed rows of the three tables are merged in. The complete detail table is added
        ' as "PurchaseOrderDetailRaw", whatever the state of its rows.
        Dim dsPO As New DataSet
        If Not IsNothing(dsMain.Tables("PurchaseOrder").GetChanges()) Then
            dsPO.Merge(dsMain.Tables("PurchaseOrder").GetChanges())
        End If

        If Not IsNothing(dsMain.Tables("PurchaseOrderDetail").GetChanges()) Then
            dsPO.Merge(dsMain.Tables("PurchaseOrderDetail").GetChanges())
        End If

        If Not IsNothing(dsMain.Tables("PurchaseOrderChannel").GetChanges()) Then
            dsPO.Merge(dsMain.Tables("PurchaseOrderChannel").GetChanges())
        End If

        Dim dtblRaw As DataTable = dsMain.Tables("PurchaseOrderDetail").Copy()
        dtblRaw.TableName = "PurchaseOrderDetailRaw"

        dsPO.Merge(dtblRaw)

        If Not dsPO Is Nothing Then
            Dim dsSaved As DataSet
            Try
                ' If another user has changed the order, the save is abandoned before the service
                ' is called.
                If CheckForConcurrencyIssue(ObjectType.Purchase, iPurchaseOrderID, dsMain.Tables("PurchaseOrder"), "Reference", "LastUpdated", "PurchaseOrderID", False) = True Then
                    UpdatePOData = False
                    Exit Function
                End If
                dsSaved = Common.oWS.PurchaseOrderUpdate(dsPO, cSession.DealerCode)

                ' ProductID becomes the saved detail table's unique primary key at column 0. This
                ' step throws if the returned lines repeat a ProductID.
                Dim dcSavedPrimaryKeyColumns(0) As DataColumn
                dcSavedPrimaryKeyColumns(0) = dsSaved.Tables("PurchaseOrderDetail").Columns("ProductID")
                dcSavedPrimaryKeyColumns(0).SetOrdinal(0)
                dcSavedPrimaryKeyColumns(0).Unique = True
                dsSaved.Tables("PurchaseOrderDetail").PrimaryKey = dcSavedPrimaryKeyColumns

                ' The grid is unbound before dsMain is replaced, so it never points at the
                ' discarded dataset. It has to be rebound afterwards.
                dgvDetails.DataSource = Nothing

                ' dsMain becomes a copy of the saved result, including the keys and IDs the
                ' service returned.
                dsMain = dsSaved.Copy
                UpdatePOData = True
            Catch ex As Exception

                ' Errors whose message contains "concurrency" in any case are shown to the user
                ' and not rethrown. All other errors propagate.
                If ex.Message.ToLower.Contains("concurrency") Then
                    MsgBox(GetResourceString("ConcurrencyErr_Msg"), MsgBoxStyle.Information, "calritro connect")
                Else
                    Throw ex
                End If
            End Try
        End If

    End Function

    ''' <summary>
    ''' Clears all rows and columns, applies the shared styling, then sets this grid's own options
    ''' on top of it. Any failure is shown in a message box and is not rethrown.
    ''' </summary>
    Private Sub GridInitialize()
        Try
            dgvDetails.Rows.Clear()
            dgvDetails.Columns.Clear()
            ' GridStyling runs first so the settings below override whatever it sets.
            GridStyling(dgvDetails)
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = True
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvDetails.RowHeadersWidth = 25
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDetails.RowHeadersVisible = True
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
