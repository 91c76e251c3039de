' Drives the stock-transfer form's actions: saving, changing order status, opening and creating
' transfers, editing detail lines, previewing and despatching. All of them work on the shared
' dsMain dataset, whose StockTransfer table holds a single header row (always read as row 0) and
' whose StockTransferDetail table holds the lines. When this site sends the transfer, finalising
' or cancelling first goes through the integration web service (PlaceOrder, AmendOrder,
' CancelOrder), and the results are merged back into dsMain before Save persists it. The
' bSendingSite and bReceivingSite flags choose the path, and GetTPointSuppier supplies the
' supplier ID and credentials those service calls use. With Option Compare Text, string
' comparisons such as the Select Case on button names ignore case.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmStockTransfer
    Inherits callarel.frmBase

#Region "Attributes"

#End Region

#Region "btnSave_Click"
    ''' <summary>
    ''' Saving is gated in three steps: the site restriction check, a required delivery method for a
    ''' send-only site, and then a block on transfers already placed with the supplier.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim proceed As Boolean
        Dim response As DialogResult

        If ValidateSiteRestriction() = False Then Return


        ' IIf turns a DBNull selection into Nothing before comparing. Because the comparison is
        ' late-bound, a selected value of 0 also compares equal to Nothing, so an ID of 0 counts
        ' as no selection.
        If bSendingSite And (bReceivingSite = False) Then
            proceed = IIf(IsDBNull(cmbDeliveryMethod.SelectedValue), Nothing, _
                          cmbDeliveryMethod.SelectedValue) = Nothing
            If proceed Then
                MsgBox("Please Select the Delivery Method.", MsgBoxStyle.Information, "calritro connect")
                Return
            End If
        End If
        If bSendingSite Then
            If dsMain.Tables("StockTransfer").Rows.Count > 0 Then
                ' A non-null supplier sale order number means the order already exists at the
                ' supplier, so a plain save is refused. Choosing Yes runs the finalise handler
                ' instead, which amends the order and saves on its own; both answers then return
                ' without reaching Save here.
                If Not IsDBNull(dsMain.Tables("StockTransfer").Rows(0)("FulfillmentSupplierSaleOrderNo")) Then
                    response = MessageBox.Show("This order is already placed with supplier. Changes cannot be save without finalizing." & vbCrLf &
                                         "Do you want to proceed with finalizing process?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    Select Case response
                        Case Windows.Forms.DialogResult.Yes
                            btnOrderFinalised.PerformClick()
                        Case Windows.Forms.DialogResult.No
                            Return
                    End Select
                    Return
                End If
            End If
        End If
        Save(dsMain, True)
    End Sub
#End Region
#Region "StatusType_Click"
    ''' <summary>
    ''' One handler serves all the status buttons and branches on the sender's name. The current
    ''' status is captured first so that it can be restored if CancelOrder or the final Save fails.
    ''' A branch that returns early leaves the status and dataset unsaved.
    ''' </summary>
    Private Sub btnStatusType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrderClosed.Click, btnOrderCancelled.Click, btnOrderFinalised.Click
        Dim iPrevStatusTypeID As Integer
        Dim proceed As Boolean

        iPrevStatusTypeID = OrderStatusTypeID
        Dim ds As DataSet
        Dim dr() As DataRow


        Select Case CType(sender, Button).Name
            Case "btnOrderFinalised"
                ' For a send-only site, the chosen delivery method is written into the header. The
                ' delivery product code is resolved in two steps: the delivery method gives a
                ' ProductID, then that product's supplier list is filtered to TPointSupplierID.
                ' When no supplier row matches, an empty code is stored.
                If bSendingSite And (bReceivingSite = False) Then
                    proceed = IIf(IsDBNull(cmbDeliveryMethod.SelectedValue), Nothing, _
                              cmbDeliveryMethod.SelectedValue) = Nothing
                    If proceed Then
                        MsgBox("Please Select the Delivery Method.", MsgBoxStyle.Information, "calritro connect")
                        Return
                    End If
                    dsMain.Tables("StockTransfer").Rows(0).Item("DeliveryMethodID") = cmbDeliveryMethod.SelectedValue
                    ds = oWS.DeliveryMethodWithLabelPrinterList(cmbDeliveryMethod.SelectedValue, _
                        cSession.LogedInWorkstationID, cSession.DealerCode)
                    dr = oWS.ProductSupplierList(ds.Tables(0).Rows(0).Item("ProductID"), cSession.DealerCode).Tables(0).Select("SupplierID = " & TPointSupplierID)
                    If dr.Length > 0 Then
                        dsMain.Tables("StockTransfer").Rows(0).Item("DeliveryProductCode") = dr(0)("SupplierProductCode").ToString()
                    Else
                        dsMain.Tables("StockTransfer").Rows(0).Item("DeliveryProductCode") = ""
                    End If
                End If
                ' Both selected items and a Yes confirmation are needed to continue. AndAlso skips
                ' the dialog when no items are selected.
                If CheckItemsSelected(dsMain) AndAlso ShowConfirm("Once the order is 'Finalised' you cannot change it anymore. Proceed anyway?") = Windows.Forms.DialogResult.Yes Then
                Else
                    Return
                End If
                If bSendingSite Then

                    ' With valid supplier codes, a missing supplier sale order number means a
                    ' first placement, otherwise an amendment. The status becomes Finalised only
                    ' when setSupplierRespondStatus leaves SupplierRespondStatusID equal to
                    ' Accept. Any other response leaves the status as it was, but the Save at the
                    ' end still persists the response fields.
                    If ValidateSupplierProductCodes() Then
                        If IsDBNull(dsMain.Tables("StockTransfer").Rows(0).Item("FulfillmentSupplierSaleOrderNo")) Then
                            Me.PlaceOrder()
                        Else
                            Me.AmendOrder()
                        End If
                        setSupplierRespondStatus()

                        If Val(dsMain.Tables("StockTransfer").Rows(0).Item("SupplierRespondStatusID").ToString()) = SupplierRespondStatus.Accept Then
                            Me.fOrderStatusTypeID = StatusTypeList("Finalised")
                        End If
                    Else
                        ' Invalid codes are recorded as a rejection on the header. No status
                        ' change happens, but the rejection is still saved below.
                        With dsMain.Tables("StockTransfer").Rows(0)
                            .Item("SupplierRespondStatusID") = SupplierRespondStatus.Rejected
                            .Item("SupplierRespondComments") = "Incomplete supplier product codes."
                        End With

                    End If
                Else
                    Me.fOrderStatusTypeID = StatusTypeList("Finalised")
                End If
            ' Sets the status to the "Finalised & Complete" entry of StatusTypeList.
            Case "btnOrderFinalisedAndComplete"
                Me.fOrderStatusTypeID = StatusTypeList("Finalised & Complete")
            Case "btnOrderClosed"
                ' For a sending site, the supplier order must be cancelled before closing. If that
                ' fails, nothing further happens.
                If bSendingSite Then
                    If Not CancelOrder() Then Return
                End If
                Me.fOrderStatusTypeID = StatusTypeList("Closed")

                Dim oDespatch As DataSet
                ' Finds despatches whose reference matches this transfer at the logged-in site and
                ' marks each one cancelled through the service. These service updates happen
                ' before Save and are not reverted if the Save below fails.
                oDespatch = oWS.DespatchSearch("", Me.txtReference.Text, 0, CDate("Jan  1 1800 12:00AM"), CDate("Jan  1 1800 12:00AM"), LogedInSiteID, 0, "", 0, 0, 1, "", cSession.DealerCode)
                For Each rw As DataRow In oDespatch.Tables(0).Rows
                    oWS.UpdateDespatchStatusForCancel(rw("DespatchID"), cSession.DealerCode)
                Next

            Case "btnOrderCancelled"
                ' The status is set to Cancelled before calling the supplier. If CancelOrder
                ' reports failure, the previous status is put back and nothing is saved. An
                ' exception inside CancelOrder returns Nothing, which converts to False here.
                If ShowConfirm("Once the order is 'Cancelled' you cannot change it anymore. Proceed anyway?") = Windows.Forms.DialogResult.Yes Then
                    Me.fOrderStatusTypeID = StatusTypeList("Cancelled")
                    If bSendingSite Then
                        If Not CancelOrder() Then
                            Me.fOrderStatusTypeID = iPrevStatusTypeID
                            Return
                        End If
                    End If
                Else
                    Return
                End If
        End Select

        ' Restores the previous status in memory whenever persisting fails, so the form does not
        ' show a status that was never stored.
        If Not (Save(dsMain, True)) Then Me.fOrderStatusTypeID = iPrevStatusTypeID

    End Sub
#End Region
#Region "btnCancel_Click"
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Rebinds the form's controls to the current contents of dsMain.
        BindData(dsMain)
    End Sub
#End Region
#Region "SiteIndex_Changed"
    Private Sub cmbSendingSite_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Stores the selected site ID, or 0 when the combo has no selection.
        SendingSiteID = IIf(cmbSendingSite.SelectedValue Is Nothing, 0, cmbSendingSite.SelectedValue)
    End Sub
    Private Sub cmbReceivingSite_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReceivingSiteID = IIf(cmbReceivingSite.SelectedValue Is Nothing, 0, cmbReceivingSite.SelectedValue)
    End Sub
#End Region
#Region "btnOpen_Click"
    ''' <summary>
    ''' Loads the transfer picked in the search dialog by its ID, merges it into dsMain and switches
    ''' to Confirm mode. Cancelling the dialog leaves the form unchanged.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            Dim STSearch As New frmStockTransferSearch(False)
            If STSearch.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.StockTransferID = STSearch.StockTransferID
                MergeData(dsMain, LoadData(Me.StockTransferID))
                Mode = TMode.Confirm
            End If
            STSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "btnNew_Click"
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            ' The initial-load flag is set before Mode is assigned, so it is already true when the
            ' switch to Add mode takes effect.
            Me.bInitialLoad = True
            Mode = TMode.Add
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "btnEdit_Click"
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            Mode = TMode.Edit
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "btnCancel_Click"
    Private Sub btnCancel_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            UndoEdits()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "btnClose_Click"
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Only Edit and Add modes can hold unsaved work, so only those ask before closing. The
            ' dialog's default button is No.
            If Mode = TMode.Edit Or Mode = TMode.Add Then
                If MessageBox.Show("Do you want to exit without saving?", "calritro connect", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    Me.Close()
                End If
            Else
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "dgSTDetail_Validate"
    Private Sub dgSTDetail_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dgSTDetail.Validating

    End Sub
    Private Sub dgSTDetail_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clears the remembered row index, with -1 meaning no previous row.
        PrevRowIndex = -1
    End Sub
    Private Sub dgSTDetail_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSTDetail.CurrentCellChanged


    End Sub
    Private Sub CheckQty(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)


    End Sub
#End Region
    Private Sub frmStockTransfer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub

#Region "Select Item Pop Up"
    ''' <summary>
    ''' The detail dialog needs a stored transfer. In Add mode the header is saved first (with False
    ''' as Save's second argument) and the form moves to Edit; if that save fails, the dialog is not
    ''' opened.
    ''' </summary>
    Private Sub btnOrderedItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectItems.Click
        If ValidateSiteRestriction() = False Then Return

        If Mode = TMode.Add Then
            If Save(dsMain, False) Then
                Mode = TMode.Edit
            Else
                Return
            End If
        End If

        Dim frm As frmStockTransferDetail
        frm = New frmStockTransferDetail
        ' A sending site opens the detail form in virtual-warehouse mode tied to the supplier ID.
        ' Otherwise the supplier ID passed is 0.
        If bSendingSite Then
            frm.VirtualWairhouse = True
            frm.TPointSupplierID = TPointSupplierID
        Else
            frm.VirtualWairhouse = False
            frm.TPointSupplierID = 0
        End If

        Try
            frm.CalritroOwner = Me
            Select Case frm.ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    ' On OK, pending detail changes put the form into Edit mode. The Cancel-order
                    ' button is enabled only while at least one line has QuantityOrdered above
                    ' zero. For example, three lines all at 0 disable it.
                    If Not dsMain.Tables("StockTransferDetail").GetChanges Is Nothing Then
                        Mode = TMode.Edit
                    End If
                    If Not dsMain.Tables("StockTransferDetail") Is Nothing Then
                        Dim rowDetails() As DataRow
                        rowDetails = dsMain.Tables("StockTransferDetail").Select("QuantityOrdered>0")
                        If rowDetails.Length = 0 Then
                            btnOrderCancelled.Enabled = False
                        Else
                            btnOrderCancelled.Enabled = True
                        End If
                    End If

                Case Windows.Forms.DialogResult.Cancel
                    ' On Cancel, RejectChanges returns the detail table to its last accepted
                    ' state, discarding the dialog's edits. The button state is then recomputed
                    ' the same way as for OK.
                    dsMain.Tables("StockTransferDetail").RejectChanges()
                    If Not dsMain.Tables("StockTransferDetail") Is Nothing Then
                        Dim rowDetails() As DataRow
                        rowDetails = dsMain.Tables("StockTransferDetail").Select("QuantityOrdered>0")
                        If rowDetails.Length = 0 Then
                            btnOrderCancelled.Enabled = False
                        Else
                            btnOrderCancelled.Enabled = True
                        End If
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            frm.Dispose()
        End Try
    End Sub
#End Region
#Region "btnPreview_Click"
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' A preview needs a saved transfer, so an ID of 0 or less does nothing.
        If Me.StockTransferID > 0 Then LoadReport()
    End Sub
#End Region
#Region "btnDespatch_Click"
    Private Sub btnDespatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDespatch.Click
        ' NewDespatch prepares the despatch from this transfer. If the despatch form reports it is
        ' not valid, this form stays open; the Finally block still restores the cursor. Otherwise
        ' the despatch form is shown and this form closes.
        If ValidateSiteRestriction() = False Then Exit Sub
        Dim frm As New frmDespatch(Me.StockTransferID, True, bUseActualCost)
        Try
            Cursor = cSession.BusyMousePointer
            frm.NewDespatch()
            If frm.IsNOTValid Then Return
            frm.Show()
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Resolves the supplier integration settings. The system setting's Value gives a default
    ''' business-process ID; appending "" turns DBNull into text, so Val yields 0. The
    ''' access-delivery processes are loaded into dtTpointSuppilers, and the row whose
    ''' EBusinessProcessID equals that ID is used, falling back to the first row. For example, a
    ''' setting of "3" selects process 3 if it is listed. The function returns True only when the
    ''' URL is non-blank and the supplier ID is positive. After a caught exception it ends without a
    ''' Return and so yields False.
    ''' </summary>
    Private Function GetTPointSuppier() As Boolean
        Try
            Dim iTpointDefaultID As Integer = 0
            Dim dsSysSet As DataSet
            dsSysSet = oWS.SystemSettingList(SystemSettingIDs.ePointDefault, cSession.DealerCode)
            If Not dsSysSet.Tables(0) Is Nothing Then
                If dsSysSet.Tables(0).Rows.Count > 0 Then
                    iTpointDefaultID = Val(dsSysSet.Tables(0).Rows(0).Item("Value") & "")
                End If
            End If
            ' The supplier list is loaded only when the settings query returned a row. Otherwise
            ' TPointSupplierID and the credentials keep their earlier values.
            If Not dsSysSet Is Nothing Then
                If dsSysSet.Tables(0).Rows.Count > 0 Then
                    dsSysSet = oWS.EBusinessProcessListWithSupplierType(0, BusinessProcessType.AccessDelivery, cSession.DealerCode)
                    dtTpointSuppilers = dsSysSet.Tables(0)
                    Dim dr() As DataRow
                    dr = dsSysSet.Tables(0).Select("EBusinessProcessID=" & iTpointDefaultID)
                    If dr.Length > 0 Then
                        TPointSupplierID = dr(0)("SupplierID")
                        mPassWord = dr(0)("password")
                        mUserName = dr(0)("LoginID")
                        mURL = dr(0)("AddressToSend")
                    Else
                        If Not dsSysSet Is Nothing AndAlso dsSysSet.Tables(0).Rows.Count > 0 Then
                            TPointSupplierID = dsSysSet.Tables(0).Rows(0).Item("SupplierID")
                            mPassWord = dsSysSet.Tables(0).Rows(0).Item("password")
                            mUserName = dsSysSet.Tables(0).Rows(0).Item("LoginID")
                            mURL = dsSysSet.Tables(0).Rows(0).Item("AddressToSend")
                        End If
                    End If
                End If
            End If
            If mURL.Trim.Equals("") Then
                Return False
            End If
            If TPointSupplierID > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Builds the payload from the header plus only the detail lines with QuantityOrdered above
    ''' zero, so zero-quantity lines never reach the supplier. It then places the order and merges
    ''' the service's dataset back into dsMain. It returns False after showing any exception.
    ''' </summary>
    Private Function PlaceOrder() As Boolean
        Try
            Dim dsMerged As DataSet
            Dim bCompleted As Boolean = False
            Dim sSubProductID As String = ""
            Dim oWS As New wsi.wsIntegration
            ' The whole server path is uppercased, and then the uppercase WSMAIN segment is
            ' replaced with wsIntegration to address the integration service.
            oWS.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            Dim dsNewDetail As DataSet
            Dim drNewDetail() As DataRow
            dsNewDetail = New DataSet
            dsNewDetail.Merge(dsMain.Tables("StockTransferDetail").Select("QuantityOrdered>0"))
            dtSaleOrderDetail = dsNewDetail.Tables("StockTransferDetail")
            dtSaleOrder = dsMain.Tables("StockTransfer")
            dsMerged = New DataSet
            dsMerged.Merge(dtSaleOrderDetail)
            dsMerged.Merge(dtSaleOrder)

            Dim sSiteCode As String
            ' A receiving site sends on the INTERNAL channel with its generic site code. Otherwise
            ' the channel is STOCKTRANSFER and the code is the receiving combo's display text. The
            ' mChannel value stays set for CancelOrder.
            If bReceivingSite Then
                mChannel = "INTERNAL"
                sSiteCode = GetReceivingSiteGenericCode()
            Else
                mChannel = "STOCKTRANSFER"
                sSiteCode = cmbReceivingSite.Text()

            End If

            Me.Cursor = Cursors.WaitCursor
            ' The selected delivery method is matched in mdsDeliverymethod, where Val of the value
            ' with "" appended gives 0 for DBNull. A match flagged as Saturday delivery sends the
            ' SATURDAY sub-product.
            drNewDetail = mdsDeliverymethod.Tables(0).Select("bSaturdayDelivery = 1 and DeliverymethodID = " & Val(cmbDeliveryMethod.SelectedValue & ""))
            If drNewDetail.Length > 0 Then
                sSubProductID = "SATURDAY"
            End If

            oWS.PlaceOrder(dsMerged, txtReference.Text.Trim, bCompleted, SetCustomerDetails(), SetDeliveryAddress(), sSubProductID, wsi.OrderType.StockTransfer, _
                           mChannel, mUserName, mPassWord, mURL, GetSendingSiteGenericCode, sSiteCode, cSession.DealerCode)
            Me.Cursor = Cursors.Arrow
            ' dsMerged is merged back into dsMain before the sale-order-number check below,
            ' because that check reads dsMain.
            dsMain.Merge(dsMerged.Tables("StockTransferDetail"))
            dsMain.Merge(dsMerged.Tables("StockTransfer"))

            If bReceivingSite Then
                ' The zero-value purchase order is sent only for a receiving site, and only once a
                ' supplier sale order number is present; its result is merged back the same way.
                If Not IsDBNull(dsMain.Tables("StockTransfer").Rows(0).Item("FulfillmentSupplierSaleOrderNo")) Then
                    oWS.PlaceZeroValuePurchaseOrderPlacing(dsMerged, txtReference.Text.Trim(), bCompleted, SetCustomerDetails(), SetDeliveryAddress(), sSubProductID, wsi.OrderType.StockTransfer, _
                                mChannel, mUserName, mPassWord, GetSendingSiteGenericCode, sSiteCode, cSession.DealerCode)
                    dsMain.Merge(dsMerged.Tables("StockTransferDetail"))
                    dsMain.Merge(dsMerged.Tables("StockTransfer"))
                End If
            End If

            ' Rebinds the grid and repaints it so that the merged detail rows are shown.
            dgSTDetail.DataSource = dvSOD
            PaintGrid()
            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Assembles the same payload as PlaceOrder, with only lines where QuantityOrdered is above
    ''' zero plus the header, and sends an amendment. A receiving site also amends the zero-value
    ''' order, with no order-number check. Each result is merged into dsMain. After an exception it
    ''' returns Nothing, which reads as False.
    ''' </summary>
    Private Function AmendOrder() As Boolean
        Try
            Dim dsMerged As DataSet
            Dim dtOldDetail As DataTable
            dtOldDetail = New DataTable("tblSaleorderdetailOld")
            Dim oWS As New wsi.wsIntegration
            oWS.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            Dim dsNewDetail As DataSet
            dsNewDetail = New DataSet
            dsNewDetail.Merge(dsMain.Tables("StockTransferDetail").Select("QuantityOrdered>0"))
            dtSaleOrderDetail = dsNewDetail.Tables("StockTransferDetail")
            dtSaleOrder = dsMain.Tables("StockTransfer")
            dsMerged = New DataSet
            dsMerged.Merge(dtSaleOrderDetail)
            dsMerged.Merge(dtSaleOrder)
            Dim sSiteCode As String
            If bReceivingSite Then
                mChannel = "INTERNAL"
                sSiteCode = GetReceivingSiteGenericCode()
            Else
                mChannel = "STOCKTRANSFER"
                sSiteCode = cmbReceivingSite.Text()

            End If

            Me.Cursor = Cursors.WaitCursor
            oWS.AmendOrder(dsMerged, txtReference.Text.Trim, wsi.OrderType.StockTransfer, mChannel, mUserName, mPassWord, mURL, GetSendingSiteGenericCode, sSiteCode, cSession.DealerCode)
            Me.Cursor = Cursors.Arrow
            dsMain.Merge(dsMerged.Tables("StockTransferDetail"))
            dsMain.Merge(dsMerged.Tables("StockTransfer"))
            If bReceivingSite Then

                oWS.AmendZeroValueOrder(dsMerged, txtReference.Text.Trim, wsi.OrderType.StockTransfer, mChannel, mUserName, mPassWord, GetSendingSiteGenericCode, sSiteCode, cSession.DealerCode)
                dsMain.Merge(dsMerged.Tables("StockTransferDetail"))
                dsMain.Merge(dsMerged.Tables("StockTransfer"))
            End If

            dgSTDetail.DataSource = dvSOD
            PaintGrid()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the order date and supplier order numbers from the header row. Appending "" turns a
    ''' null sale order number into an empty string. With no sale order number, no service call is
    ''' made and the cancel counts as successful. mBSupplierRespond records the outcome in every
    ''' path.
    ''' </summary>
    Private Function CancelOrder() As Boolean
        Try
            Dim oWS As New wsi.wsIntegration
            oWS.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            Dim sOrderNumber As String = ""
            Dim sPurchasrOrderNumber As String = ""
            Dim ResponseToCancel As New callarel.wsi.SupplierRespond

            Dim dteOrderDate As Date = dsMain.Tables("StockTransfer").Rows(0).Item("OrderDate")
            sOrderNumber = dsMain.Tables("StockTransfer").Rows(0).Item("FulfillmentSupplierSaleOrderNo") & ""

            If Not IsDBNull(dsMain.Tables("StockTransfer").Rows(0).Item("FulfillmentSupplierPurchaseOrderNo")) Then
                sPurchasrOrderNumber = dsMain.Tables("StockTransfer").Rows(0).Item("FulfillmentSupplierPurchaseOrderNo")
            End If
            If Not sOrderNumber.Equals("") Then
                ' Uses mChannel as it currently stands, which PlaceOrder and AmendOrder set. A
                ' non-null ErrorString in the response means the supplier refused, so the message
                ' is shown and False is returned.
                ResponseToCancel = oWS.CancelOrder(txtReference.Text.Trim, wsi.OrderType.StockTransfer, sOrderNumber, _
                                                           dteOrderDate, mChannel, mUserName, mPassWord, mURL, cSession.DealerCode)

                If Not ResponseToCancel.ErrorString Is Nothing Then
                    MsgBox(ResponseToCancel.ErrorString, MsgBoxStyle.Information, "calritro connect")
                    mBSupplierRespond = False
                    Return False
                End If

                If bReceivingSite Then
                    ' A receiving site also cancels the zero-value purchase order, using the
                    ' purchase order number, which stays empty when that column is null.
                    oWS.CancelZeroValueOrder(txtReference.Text.Trim, wsi.OrderType.StockTransfer, sPurchasrOrderNumber, dteOrderDate, mChannel, "", mUserName, mPassWord, cSession.DealerCode)
                End If
            End If


            mBSupplierRespond = True
            Return True
        Catch ex As Exception
            mBSupplierRespond = False
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Builds the customer sent with a placed order. The first name comes from the receiving site's
    ''' Name column when that column exists, and the company name comes from the session's
    ''' registered company name. It returns Nothing after showing any exception.
    ''' </summary>
    Private Function SetCustomerDetails() As callarel.wsi.CustomerDetails
        Try

            Dim CustomerDetails As New callarel.wsi.CustomerDetails
            drCustomer = oWS.SiteList(cmbReceivingSite.SelectedValue, cSession.DealerCode).Tables(0).Rows(0)
            If Not drCustomer.Table.Columns("Name") Is Nothing Then CustomerDetails.CustomerFristName = drCustomer.Item("Name")
            CustomerDetails.Companyname = cSession.CompanyData.Tables(0).Rows(0).Item("RegisteredName")

            Return CustomerDetails
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return Nothing
        End Try
    End Function
End Class
