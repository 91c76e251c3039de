Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The manager window's buttons and menu items that its pieces declare and no piece handles:
''' each acts on the ticked rows (bSelect) of the list shown, through the web method its name
''' calls for, then reloads that list and the state counts as the other actions do.
''' </summary>
Partial Public Class frmManager

    ''' <summary>The distinct values of a column over the ticked rows of the list shown.</summary>
    Private Function TickedIDs(ByVal sColumn As String) As Integer()
        Dim dv As DataView = TryCast(dgvDetails.DataSource, DataView)
        If dv Is Nothing OrElse dv.Table Is Nothing OrElse Not dv.Table.Columns.Contains("bSelect") Then Return New Integer() {}
        Return dv.Table.Select("bSelect=1", sColumn).Select(Function(r) CInt(r(sColumn))).Distinct().ToArray()
    End Function

    ''' <summary>
    ''' Reloads the list shown and the counts of the states it touches: the state stays selected,
    ''' so its list is loaded again as selecting it loads it.
    ''' </summary>
    Private Sub RefreshCurrentState()
        If lviCurrentItem Is Nothing Then Exit Sub
        DisplayOnlyEffectedState(CType(lviCurrentItem.Tag, CompanyDepartmentFunction), True)
        lvwState_ItemSelectionChanged(lvwState, New ListViewItemSelectionChangedEventArgs(lviCurrentItem, lviCurrentItem.Index, True))
        chkSelectAll.Checked = False
    End Sub

    ''' <summary>Approves the ticked orders of the credit control list.</summary>
    Private Sub btnCreditControlApprovedCCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreditControlApprovedCCP.Click, tsmiSale_CreditControlApprovedCCP.Click
        Try
            Dim arrSaleOrderIDs As Integer() = TickedIDs("SaleOrderID")
            If arrSaleOrderIDs.Length = 0 Then
                mCommon.MsgBox("No sale orders selected.", MsgBoxStyle.Information, msgTitle)
                Exit Sub
            End If
            If MessageBox.Show("Are you sure you want to approve the selected order(s)?", msgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            If Common.oWS.SaleOrderCreditControlApproved(arrSaleOrderIDs, cSession.LogedInEmployeeID, cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.CountryID, cSession.DealerCode) Then
                mCommon.MsgBox(msgSuccessUpdate, MsgBoxStyle.Information, msgTitle)
                RefreshCurrentState()
            Else
                mCommon.MsgBox("Process was not completed successfully.", MsgBoxStyle.Information, msgTitle)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, msgTitle)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Records the ticked orders' validation (1: validated, 2: failed), as the validate and the
    ''' validate-failed lists offer it.
    ''' </summary>
    Private Sub ValidateTickedOrders(ByVal iOrderValidateID As Integer)
        Try
            Dim arrSaleOrderIDs As Integer() = TickedIDs("SaleOrderID")
            If arrSaleOrderIDs.Length = 0 Then
                mCommon.MsgBox("No sale orders selected.", MsgBoxStyle.Information, msgTitle)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            If Common.oWS.SaleOrderValidate(arrSaleOrderIDs, cSession.LogedInEmployeeID, iOrderValidateID, cSession.DealerCode) Then
                mCommon.MsgBox(msgSuccessUpdate, MsgBoxStyle.Information, msgTitle)
                RefreshCurrentState()
            Else
                mCommon.MsgBox("Process was not completed successfully.", MsgBoxStyle.Information, msgTitle)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, msgTitle)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnOrderValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderValidate.Click, tsmiSale_AuthorisePending_Validate.Click, tsmiSale_ValidateFailed_Validate.Click
        ValidateTickedOrders(1)
    End Sub

    Private Sub btnOrderValidateFail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderValidateFail.Click, tsmiSale_AuthorisePending_ValidateFailed.Click
        ValidateTickedOrders(2)
    End Sub

    ''' <summary>Cancels the ticked orders of the validation and authorisation lists.</summary>
    Private Sub btnCancelOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelOrder.Click, btncancelAtho.Click
        Try
            Dim arrSaleOrderIDs As Integer() = TickedIDs("SaleOrderID")
            If arrSaleOrderIDs.Length = 0 Then
                mCommon.MsgBox("No sale orders selected.", MsgBoxStyle.Information, msgTitle)
                Exit Sub
            End If
            If MessageBox.Show("Are you sure you want to cancel the selected order(s)?", msgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            If Common.oWS.CancelSaleOrders(arrSaleOrderIDs, cSession.LogedInEmployeeID, Now, cSession.DealerCode) Then
                mCommon.MsgBox(msgSuccessUpdate, MsgBoxStyle.Information, msgTitle)
                RefreshCurrentState()
            Else
                mCommon.MsgBox("Process was not completed successfully.", MsgBoxStyle.Information, msgTitle)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, msgTitle)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>Raises the invoices of the ticked despatches of the distribution invoice list.</summary>
    Private Sub btnDIPInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDIPInvoice.Click, tsmiAccounts_DistributionInvoiceInvoice.Click
        Try
            Dim arrDespatchIDs As Integer() = TickedIDs("DespatchID")
            If arrDespatchIDs.Length = 0 Then
                mCommon.MsgBox("No despatches selected.", MsgBoxStyle.Information, msgTitle)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim sMessage As String = ""
            Dim bytRemaining As Byte() = ActionRaiseDistributionInvoiceDataSet(arrDespatchIDs, New Integer() {}, chkByDispatchDate.Checked, sMessage, True)
            If bytRemaining Is Nothing Then Exit Sub
            mCommon.MsgBox(If(sMessage <> "", sMessage, msgSuccessUpdate), MsgBoxStyle.Information, msgTitle)
            ListDistributionInvoicePending(bytRemaining)
            RefreshCurrentState()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, msgTitle)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>Picks the dealer whose despatches the distribution invoice list shows.</summary>
    Private Sub btnDealerSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealerSearch.Click
        Using frm As New frmDealerSearch
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>Saves the received dates entered in the customer receive list.</summary>
    Private Sub btnUpdateReceivedDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateReceivedDate.Click
        Try
            Dim dv As DataView = TryCast(dgvDetails.DataSource, DataView)
            If dv Is Nothing OrElse dv.Table Is Nothing Then Exit Sub
            Dim arrRows As DataRow() = dv.Table.Select("CustomerReceivedDate IS NOT NULL")
            If arrRows.Length = 0 Then
                mCommon.MsgBox("Please enter the customer received date.", MsgBoxStyle.Information, msgTitle)
                Exit Sub
            End If
            Dim ds As New DataSet
            ds.Merge(arrRows)
            If Not ds.Tables(0).Columns.Contains("UpdatedEmployeeID") Then ds.Tables(0).Columns.Add("UpdatedEmployeeID", GetType(Long))
            For Each dr As DataRow In ds.Tables(0).Rows
                dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            Next
            Me.Cursor = Cursors.WaitCursor
            Common.oWS.DespatchStatusUpdate(ds, cSession.DealerCode)
            ListPendingCustomerReceive()
            DisplayState(True, True)
            SelectCurrentStatus()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, msgTitle)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>Copies the list shown, with its headings, for pasting elsewhere.</summary>
    Private Sub btnCopyToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyToClipBoard.Click
        dgvDetails.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        dgvDetails.SelectAll()
        Dim oContent As DataObject = dgvDetails.GetClipboardContent()
        If oContent IsNot Nothing Then Clipboard.SetDataObject(oContent)
    End Sub

    ''' <summary>
    ''' Pastes copied cells (tab-separated columns, a line a row) into the editable cells of the
    ''' list from the current cell on, e.g. a column of received dates.
    ''' </summary>
    Private Sub tsmiWarehouse_CustomerReceice_PasteColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWarehouse_CustomerReceice_PasteColumns.Click
        If dgvDetails.CurrentCell Is Nothing OrElse Not Clipboard.ContainsText() Then Exit Sub
        Dim iRow As Integer = dgvDetails.CurrentCell.RowIndex
        For Each sLine As String In Clipboard.GetText().Replace(vbCr, "").Split(New Char() {CChar(vbLf)}, StringSplitOptions.RemoveEmptyEntries)
            If iRow >= dgvDetails.Rows.Count Then Exit For
            Dim iColumn As Integer = dgvDetails.CurrentCell.ColumnIndex
            For Each sValue As String In sLine.Split(CChar(vbTab))
                If iColumn >= dgvDetails.Columns.Count Then Exit For
                Dim oCell As DataGridViewCell = dgvDetails.Rows(iRow).Cells(iColumn)
                If Not oCell.ReadOnly Then oCell.Value = If(sValue.Trim() = "", CObj(DBNull.Value), sValue.Trim())
                iColumn += 1
            Next
            ' The row's edit is ended so that the actions' Select of its ticks and dates sees it.
            If TypeOf dgvDetails.Rows(iRow).DataBoundItem Is DataRowView Then CType(dgvDetails.Rows(iRow).DataBoundItem, DataRowView).EndEdit()
            iRow += 1
        Next
    End Sub

    ''' <summary>Opens the chosen call of the calls without audio clips list.</summary>
    Private Sub btnCallView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCallView.Click
        If dgvDetails.CurrentRow Is Nothing OrElse Not dgvDetails.Columns.Contains("CallID") Then Exit Sub
        Using frm As New frmCallView
            frm.CallID = CInt(dgvDetails.CurrentRow.Cells("CallID").Value)
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Receives the current PO of the supplier delivery list: a new GRN of it (frmGRN, which goes
    ''' straight to the outstanding order when the manager owns it).
    ''' </summary>
    Private Sub btnWarehouse_GRN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWarehouse_GRN.Click
        Try
            If dgvDetails.CurrentRow Is Nothing OrElse Not dgvDetails.Columns.Contains("PurchaseOrderID") Then
                mCommon.MsgBox("No PO selected.", MsgBoxStyle.Information, msgTitle)
                Exit Sub
            End If
            If FormLoaded("frmGRN") Then Exit Sub
            Dim frm As New frmGRN(False)
            frm.SalestarOwner = Me
            frm.OutstandinExternal = dgvDetails.CurrentRow.Cells("PurchaseOrderID").Value
            frm.Show()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, msgTitle)
        End Try
    End Sub

    ''' <summary>Raises the invoices of the ticked orders of the single invoice (requirement pending) list.</summary>
    Private Sub btnRequirementPending_RaiseInvoices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRequirementPending_RaiseInvoices.Click, tsmiAccounts_RequirementsPending.Click
        Try
            Dim arrSaleOrderIDs As Integer() = TickedIDs("SaleOrderID")
            If arrSaleOrderIDs.Length = 0 Then
                mCommon.MsgBox("No sale orders selected.", MsgBoxStyle.Information, msgTitle)
                Exit Sub
            End If
            Dim dsSaleOrderIDs As New DataSet
            Dim tbl As DataTable = dsSaleOrderIDs.Tables.Add("SaleOrderIDs")
            tbl.Columns.Add("SaleOrderID", GetType(Integer))
            For Each iSaleOrderID As Integer In arrSaleOrderIDs
                tbl.Rows.Add(iSaleOrderID)
            Next
            Me.Cursor = Cursors.WaitCursor
            If Common.oWS.CreateInvoicesForSaleOrder(cSession.LogedInSiteID, cSession.LogedInWorkstationID, dsSaleOrderIDs, cSession.DealerCode) Then
                mCommon.MsgBox(msgSuccessUpdate, MsgBoxStyle.Information, msgTitle)
                RefreshCurrentState()
            Else
                mCommon.MsgBox("Process was not completed successfully.", MsgBoxStyle.Information, msgTitle)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, msgTitle)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the connections of the ticked direct-access dealers (frmDealerConnectionDetails), for the
    ''' network and dates the dealer connections list was searched with.
    ''' </summary>
    Private Sub btnDealerConnectionsSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealerConnectionsSelect.Click, tsmiAccounts_DealerConnection.Click
        Try
            Dim dsDealers As New DataSet
            For Each oRow As DataGridViewRow In dgvDetails.Rows
                If dgvDetails.Columns.Contains("bSelect") AndAlso oRow.Cells("bSelect").Value IsNot Nothing AndAlso Not IsDBNull(oRow.Cells("bSelect").Value) AndAlso CBool(oRow.Cells("bSelect").Value) Then
                    dsDealers.Merge(New DataRow() {CType(oRow.DataBoundItem, DataRowView).Row})
                End If
            Next
            If dsDealers.Tables.Count = 0 Then
                mCommon.MsgBox("Please select the dealer(s).", MsgBoxStyle.Information, msgTitle)
                Exit Sub
            End If
            Using frm As New frmDealerConnectionDetails(dsDealers, If(dtp29From.Checked, dtp29From.Value.Date, CDate("01/01/1800")), If(dtp29To.Checked, dtp29To.Value.Date, CDate("01/01/1800")), CInt(cmbNetworks.SelectedValue), cmbNetworks.Text)
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog()
            End Using
            ListDealerConnections()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, msgTitle)
        End Try
    End Sub
End Class
