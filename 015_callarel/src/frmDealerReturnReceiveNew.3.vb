' Drives the dealer return receiving screen's buttons, item scanning, reject/undo-reject actions
' and despatch-method switching, all working on the shared datasets dsDealerReturnReceive and
' dsSaleOrder. Scanning and rejecting edit detail rows in memory and then call
' SetReceivedProductQty to refresh the received figures. Save collects the changed rows from both
' datasets, sends them compressed to the web service, rebuilds both datasets from the reply and
' reopens the record through OpenReceive. Save and Complete run with the base-currency option
' selected and put the user's choice back afterwards. Option Compare Text makes the file's string
' comparisons case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmDealerReturnReceiveNew
    Inherits frmBase

#Region "buttons"

    ''' <summary>
    ''' Asks for confirmation, then sets bComplete. It offers a credit note print only when
    ''' bInvoiceAfterDespatch is False. If that offer is declined, or not made at all, it calls
    ''' SaveComplete(False) at once. If it is accepted, it calls SaveComplete(True) only when
    ''' CheckPrinter passes, then prints directly.
    ''' </summary>
    Private Sub btnComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplete.Click
        Try
            Dim isVisible As Boolean
            '*** Confirm ***
            Dim MsgBoxResult As Integer
            MsgBoxResult = mCommon.MsgBox("Once completed you cannot make changes to this record. " + vbNewLine +
                    "Do you wish to proceed?", vbYesNo + vbInformation, "salestar connect")

            ' isVisible holds the earlier checked state of rdoCurrecyBase, not a visibility flag,
            ' so it can be restored after the save.
            isVisible = False
            If (MsgBoxResult = vbYes) Then

                ' Set before any save call, so SaveComplete and the print path can read it.
                bComplete = True

                '*** Confirm ***
                If (bInvoiceAfterDespatch = False AndAlso mCommon.MsgBox("Do you want to print credit note ?", vbYesNo + vbInformation, "salestar connect") = Windows.Forms.DialogResult.Yes) Then
                    If (CheckPrinter) Then
                        ' The currency option is forced to base only while the currency group is
                        ' shown, and is restored right after SaveComplete.
                        If grCurrency.Visible = True Then
                            isVisible = rdoCurrecyBase.Checked
                            rdoCurrecyBase.Checked = True
                        End If

                        SaveComplete(True)
                        If grCurrency.Visible = True Then
                            rdoCurrecyBase.Checked = isVisible
                        End If

                        ' Printing happens only when dsInvoice exists and its first table has at
                        ' least one row.
                        If ((Not dsInvoice Is Nothing) AndAlso dsInvoice.Tables(0).Rows.Count > 0) Then Call PrintInvoiceDirect()

                    End If
                Else
                    If grCurrency.Visible = True Then
                        isVisible = rdoCurrecyBase.Checked
                        rdoCurrecyBase.Checked = True
                    End If
                    SaveComplete(False)
                    If grCurrency.Visible = True Then
                        rdoCurrecyBase.Checked = isVisible
                    End If
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Validates, gathers pending changes from both datasets, saves them in one web service call,
    ''' and replaces the local datasets with what the server returns.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim isVisible As Boolean = False
            Dim bStatus As Boolean
            If grCurrency.Visible = True Then
                isVisible = rdoCurrecyBase.Checked
                rdoCurrecyBase.Checked = True
            End If

            bStatus = ValidateData(False)

            If bStatus = False Then Exit Sub

            ' Runs before the changes are collected, so whatever it writes into the two datasets
            ' is included in dsTemporary.
            SetSaleData(dsDealerReturnReceive, dsSaleOrder, False)
            ' dsTemporary holds only the changed rows of dsSaleOrder and dsDealerReturnReceive,
            ' which is what the service receives.
            Dim dsTemporary As New DataSet
            dsTemporary.Merge(dsSaleOrder.GetChanges)
            dsTemporary.Merge(dsDealerReturnReceive.GetChanges)
            If dsDealerReturnReceive.Tables("tblDealerReturnDetail") IsNot Nothing Then
                ' For each detail row not rejected (status 3) that also appears in dsTemporary,
                ' ReceivedQty and CurrentSaleOrderDetailID are copied over when they differ. For
                ' example, if row 7 holds ReceivedQty 2 in the form data and 1 in dsTemporary, the
                ' copy sent is set to 2.
                For Each dataRow As DataRow In dsDealerReturnReceive.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID<>3")
                    If dsTemporary.Tables("tblDealerReturnDetail").Select("DealerReturnDetailID=" & dataRow("DealerReturnDetailID")).Length > 0 Then
                        If dsTemporary.Tables("tblDealerReturnDetail").Select("DealerReturnDetailID=" & dataRow("DealerReturnDetailID"))(0)("ReceivedQty") <> dataRow("ReceivedQty") Then
                            dsTemporary.Tables("tblDealerReturnDetail").Select("DealerReturnDetailID=" & dataRow("DealerReturnDetailID"))(0)("ReceivedQty") = dataRow("ReceivedQty")
                        End If
                    End If
                    If dsTemporary.Tables("tblDealerReturnDetail").Select("DealerReturnDetailID=" & dataRow("DealerReturnDetailID")).Length > 0 Then
                        If dsTemporary.Tables("tblDealerReturnDetail").Select("DealerReturnDetailID=" & dataRow("DealerReturnDetailID"))(0)("CurrentSaleOrderDetailID") <> dataRow("CurrentSaleOrderDetailID") Then
                            dsTemporary.Tables("tblDealerReturnDetail").Select("DealerReturnDetailID=" & dataRow("DealerReturnDetailID"))(0)("CurrentSaleOrderDetailID") = dataRow("CurrentSaleOrderDetailID")
                        End If
                    End If
                Next
            End If

            ' This no-changes check runs after dsTemporary is built, so nothing is sent when
            ' neither dataset has pending changes.
            If dsSaleOrder.GetChanges Is Nothing AndAlso dsDealerReturnReceive.GetChanges Is Nothing Then
                mCommon.MsgBox("No changes have been made in data for update.", vbInformation, "salestar connect")
                Exit Sub
            End If
            Dim iSize As Integer
            ' Passes the compressed change set along with the session's site, employee,
            ' workstation and dealer code. The service returns the saved data as compressed bytes.
            Dim bytSaleOrder() As Byte = Common.oWS.DealerReturnSaleOrderSaveWithTransactionByte(mCommon.CompressDataset(dsTemporary), cSession.LogedInSiteID, cSession.LogedInEmployeeID, False, False, cSession.LogedInWorkstationID, cSession.DealerCode)

            Dim dsSaveSaleOrderReturn As DataSet = mCommon.DecompressDataSet(bytSaleOrder, iSize)
            mCommon.MsgBox("Saved successfully.", vbInformation, "salestar connect")

            ' The local datasets are discarded and rebuilt from the reply. The three sale order
            ' tables go into dsSaleOrder and are also merged into dsDealerReturnReceive, so
            ' OpenReceive gets every table from one dataset.
            dsDealerReturnReceive = New DataSet
            dsDealerReturnReceive.Merge(dsSaveSaleOrderReturn.Tables("tblDealerReturn"))
            dsDealerReturnReceive.Merge(dsSaveSaleOrderReturn.Tables("tblDealerReturnDetail"))
            dsSaleOrder = New DataSet
            dsSaleOrder.Merge(dsSaveSaleOrderReturn.Tables("tblSaleOrder"))
            dsSaleOrder.Merge(dsSaveSaleOrderReturn.Tables("tblSaleOrderDetail"))
            dsSaleOrder.Merge(dsSaveSaleOrderReturn.Tables("tblSaleOrderItem"))

            dsDealerReturnReceive.Merge(dsSaveSaleOrderReturn.Tables("tblSaleOrder"))
            dsDealerReturnReceive.Merge(dsSaveSaleOrderReturn.Tables("tblSaleOrderDetail"))
            dsDealerReturnReceive.Merge(dsSaveSaleOrderReturn.Tables("tblSaleOrderItem"))

            OpenReceive(dsDealerReturnReceive, True, False)

            SetDealerTaxCurrencyDetail(dsCustomerInfo.Tables("tblCustomer"), 0, #1/1/1800#)
            ' Moves the form into the saved-return state only after the reload, so the controls
            ' match the saved record.
            SetControlStatus(FormStatus.SavedReturn)

            If grCurrency.Visible = True Then
                rdoCurrecyBase.Checked = isVisible
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Prints the sale order report. It takes SaleOrderID from the first tblSaleOrder row when that
    ''' table exists. Otherwise the iSaleOrderID field keeps its earlier value, and LoadReport runs
    ''' only when that value is positive.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            If Not dsSaleOrder Is Nothing AndAlso dsSaleOrder.Tables.Contains("tblSaleOrder") Then
                iSaleOrderID = dsSaleOrder.Tables("tblSaleOrder").Rows(0).Item("SaleOrderID")
            End If
            If iSaleOrderID > 0 Then LoadReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' On Enter, it finds the scanned code in the return detail rows and adds one to that row's
    ''' received quantity, up to the expected GRAQuantity. It also stamps the row's location,
    ''' container and update details.
    ''' </summary>
    Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
        Try
            Dim TableString As String = "tblDealerReturnDetail"
            If e.KeyCode = Keys.Enter Then
                ' When bin/bulk locations are in use, the selected grid row's ContainerID dropdown
                ' is reloaded for the location currently chosen in cmbLocation.
                If bShowBinBulk Then
                    If dgvDealerReturnReceive.SelectedRows.Count > 0 Then
                        Dim dgv As DataGridViewComboBoxCell
                        dgv = dgvDealerReturnReceive.SelectedRows(0).Cells("ContainerID")
                        dgv.DataSource = Nothing
                        dgv.DataSource = LoadBinBulkLocations(cmbLocation.SelectedValue)
                        dgv.ValueMember = "ContainerID"
                        dgv.DisplayMember = "Name"
                    End If
                End If
                ' The trimmed text is matched against Imei, SIMSerial, PhoneNo or Serialnumber.
                ' Single quotes are doubled so the text stays a valid literal inside the filter.
                ' Only the first matching row is updated.
                Dim dataRows() As DataRow = dsDealerReturnReceive.Tables(TableString).Select("Imei =  '" & txtScanItem.Text.Trim.Replace("'", "''") & "' or SIMSerial =  '" & txtScanItem.Text.Trim.Replace("'", "''") & "' or PhoneNo =  '" & txtScanItem.Text.Trim.Replace("'", "''") & "' Or Serialnumber =  '" & txtScanItem.Text.Trim.Replace("'", "''") & "'")

                If dataRows.Length > 0 Then
                    ' Null quantities count as 0. With ReceivedQty 3 and GRAQuantity 3, the
                    ' message is shown and nothing changes. With ReceivedQty 2, it becomes 3.
                    If CInt(IIf(IsDBNull(dataRows(0)("ReceivedQty")), 0, dataRows(0)("ReceivedQty"))) >= CInt(IIf(IsDBNull(dataRows(0)("GRAQuantity")), 0, dataRows(0)("GRAQuantity"))) Then
                        mCommon.MsgBox("Quantity received cant exceed quantity expected, quantity received will be set to quantity expected.  ", vbInformation, "salestar connect")
                        txtScanItem.Text = ""
                        Exit Sub
                    End If
                    dataRows(0)("ReceivedQty") = CInt(IIf(IsDBNull(dataRows(0)("ReceivedQty")), 0, dataRows(0)("ReceivedQty"))) + 1

                    dataRows(0)("LocationID") = cmbLocation.SelectedValue.ToString
                    If bShowBinBulk Then
                        ' The container comes from the bin combo when the bin option is checked,
                        ' otherwise from the bulk area combo.
                        dataRows(0)("ContainerID") = IIf(optBinLocation.Checked, cmbBinLocation.SelectedValue, cmbBulkArea.SelectedValue)
                    End If
                    dataRows(0)("UpdatedDate") = Date.Now
                    dataRows(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                    SetReceivedProductQty()
                Else
                    mCommon.MsgBox("Item/Product not listed in this GRA", vbInformation, "salestar connect")
                End If
                txtScanItem.Text = ""

                ' The grid is rebound to the detail view so the updated row is shown.
                dgvDealerReturnReceive.DataSource = dsDealerReturnReceive.Tables("tblDealerReturnDetail").DefaultView
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "salestar connect")
        End Try
    End Sub

    Private Sub cmbDespatchMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDespatchMethod.SelectedIndexChanged
        Try
            ' Despatch method value 2 uses the free-text courier box. Every other value uses the
            ' courier list.
            If cmbDespatchMethod.SelectedValue = 2 Then
                txtCourier.Visible = True
                cmbCourier.Visible = False
            Else
                txtCourier.Visible = False
                cmbCourier.Visible = True
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Stops when no row is ticked. Otherwise it resets every detail row, ticked or not, to status
    ''' 1, clears all ticks, and removes the view filter so all rows show again.
    ''' </summary>
    Private Sub btnUndoRejectReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoRejectReturn.Click
        Try
            Dim dr() As DataRow = dsDealerReturnReceive.Tables("tblDealerReturnDetail").Select("bSelect=1")

            If dr.Length = 0 Then
                'no row selected
                mCommon.MsgBox("There are no items to Undo Reject.", vbInformation, "salestar connect")
                Exit Sub
            End If
            For Each rwData As DataRow In dsDealerReturnReceive.Tables("tblDealerReturnDetail").Rows
                rwData.Item("bSelect") = 0
                rwData.Item("DealerReturnDetailStatusID") = 1
            Next
            Dim source As DataView = dsDealerReturnReceive.Tables("tblDealerReturnDetail").DefaultView
            source.RowFilter = ""

            dgvDealerReturnReceive.DataSource = source
            SetReceivedProductQty()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Gives each ticked row status 3. The message for no selection does not stop the loop. The
    ''' view is then filtered to status 1, so rejected rows disappear from the grid.
    ''' </summary>
    Private Sub btnRejectReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRejectReturn.Click
        Try
            Dim dr() As DataRow = dsDealerReturnReceive.Tables("tblDealerReturnDetail").Select("bSelect=1")
            If dr.Length = 0 Then
                'no row selected
                mCommon.MsgBox("Please select an item to Reject.", vbInformation, "salestar connect")
            End If
            For Each rwData As DataRow In dsDealerReturnReceive.Tables("tblDealerReturnDetail").Rows
                If IIf(IsDBNull(rwData.Item("bSelect")), 0, rwData.Item("bSelect")) = 1 Then
                    rwData.Item("DealerReturnDetailStatusID") = 3
                End If
            Next
            Dim source As DataView = dsDealerReturnReceive.Tables("tblDealerReturnDetail").DefaultView
            source.RowFilter = "DealerReturnDetailStatusID = 1"
            dgvDealerReturnReceive.DataSource = source
            ' Rebinding the grid rebuilds its rows. So each visible row that is not a delivery
            ' cost gets its ContainerID dropdown reloaded for its own LocationID when bin/bulk
            ' locations are in use.
            For Each row As DataGridViewRow In dgvDealerReturnReceive.Rows
                If Not CBool(row.Cells("isDeliveryCost").Value) AndAlso bShowBinBulk Then
                    Dim dgv As DataGridViewComboBoxCell
                    Dim LocId As Integer = row.Cells("LocationID").Value
                    dgv = row.Cells("ContainerID")
                    dgv.DataSource = Nothing
                    dgv.DataSource = LoadBinBulkLocations(LocId)
                    dgv.ValueMember = "ContainerID"
                    dgv.DisplayMember = "Name"
                    row.Cells("ContainerID").Value = row.Cells("ContainerID").Value
                End If
            Next
            ' Recomputed after the rows change status, so the received totals follow the
            ' rejections.
            SetReceivedProductQty()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "salestar connect")
        End Try
    End Sub

End Class
