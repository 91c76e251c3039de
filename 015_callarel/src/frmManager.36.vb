' Handles stock reservations with their audit records, plus the manager form's actions for return
' rejects, purchase orders, supplier credit notes, grid re-styling and invoice completion.
' InventoryReserve changes the cached inventory row, adds a change row to dtInventoryClone, then
' calls InventoryAuditAdd to queue an audit row and an optional trackable-item detail row. Most
' handlers read the rows flagged in bSelect or bActionSelect from the grid's or invoice table's
' data, send them to oWS with session context, then reload the list and the display state. Option
' Compare Text makes this file's string comparisons case-insensitive.
Option Compare Text
#Region "Using"

Imports Calritro.View.Common
Imports System.Data.Common
Imports System.Linq
Imports callarel.mCommon
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.Math

#End Region
Partial Public Class frmManager
    Inherits ReportPageBase

#Region "Variables"

#End Region


    ''' <summary>
    ''' Reserves iQty of a product for a sale order, or releases it when bUndo is True. The running
    ''' total is kept on the cached dtInventoryUpdate row, and only the change goes into
    ''' dtInventoryClone. Example: cached QtyReserved 5 and iQty 3 give 8 with a clone row of 3; on
    ''' undo they give 2 with a clone row of -3. Errors are shown in a message box and not rethrown,
    ''' so callers carry on.
    ''' </summary>
    Private Sub InventoryReserve( _
    ByVal iProductID As Integer, _
    ByVal iQty As Integer, _
    ByVal iSaleOrderID As Integer, _
    ByVal iTrackableItemID As Integer, _
    ByVal bUndo As Boolean)

        Dim rowInventoryUpdate As DataRow

        Try

            ' A zero quantity records nothing, not even an audit row.
            If iQty <> 0 Then

                ' Only rows without a location match. Sorting IsDefault descending puts a default
                ' row, when there is one, at index 0, and that row is the one used.
                Dim rowsInventoryUpdate() As DataRow = _
                    dtInventoryUpdate.Select _
                        ("ProductID=" & iProductID & " and LocationID is null", "IsDefault DESC")
                ' When the product has no location-less cached row, nothing is reserved and no
                ' audit is written.
                If rowsInventoryUpdate.Length > 0 Then
                    rowInventoryUpdate = dtInventoryClone.NewRow
                    rowInventoryUpdate.Item("SiteID") = cSession.LogedInSiteID
                    ' The filter only matches rows whose LocationID is null, so the change row
                    ' also gets a null location.
                    rowInventoryUpdate.Item("LocationID") = rowsInventoryUpdate(0).Item("LocationID")
                    rowInventoryUpdate.Item("ProductID") = rowsInventoryUpdate(0).Item("ProductID")
                    If bUndo = False Then
                        rowInventoryUpdate.Item("QtyReserved") = iQty
                        ' The cached total may be DBNull, so it is set to 0 first, because
                        ' arithmetic on DBNull.Value would fail.
                        If rowsInventoryUpdate(0).Item("QtyReserved") Is DBNull.Value Then
                            rowsInventoryUpdate(0).Item("QtyReserved") = 0
                        End If

                        rowsInventoryUpdate(0).Item("QtyReserved") += iQty
                    Else
                        ' The undo change row is stored as a negative number so that reserve and
                        ' undo rows for the same order cancel out when added together.
                        rowInventoryUpdate.Item("QtyReserved") = iQty * -1
                        If rowsInventoryUpdate(0).Item("QtyReserved") Is DBNull.Value Then
                            rowsInventoryUpdate(0).Item("QtyReserved") = 0
                        End If

                        rowsInventoryUpdate(0).Item("QtyReserved") -= iQty
                    End If

                    rowInventoryUpdate.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    rowInventoryUpdate.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    dtInventoryClone.Rows.Add(rowInventoryUpdate)
                    ' The audit quantity is read back from the change row, so an undo is audited
                    ' as a negative quantity. The status pair is 1 to 2 for a reserve and 2 to 1
                    ' for an undo, and a location of 0 becomes null in the audit row.
                    If bUndo = False Then
                        InventoryAuditAdd(iProductID, 0, _
                            CInt(rowInventoryUpdate.Item("QtyReserved")), ObjectType.Sale_Order, _
                            iSaleOrderID, 1, 2, iTrackableItemID)
                    Else
                        InventoryAuditAdd(iProductID, 0, _
                            CInt(rowInventoryUpdate.Item("QtyReserved")), ObjectType.Sale_Order, _
                            iSaleOrderID, 2, 1, iTrackableItemID)
                    End If
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, gsFORM_CAPTION)
        End Try

    End Sub

    ''' <summary>
    ''' Adds one row to dtInventoryAuditUpdate, stamped with the session site, the session employee
    ''' and the current time. A location or old status of 0 is stored as DBNull, while a new status
    ''' of 0 is stored as 0. Errors are shown in a message box and swallowed.
    ''' </summary>
    Private Function InventoryAuditAdd( _
        ByVal iProductID As Integer, _
        ByVal iLocationID As Integer, _
        ByVal iLocationQty As Integer, _
        ByVal iObjectTypeID As Integer, _
        ByVal iObjectID As Integer, _
        ByVal iOldStatusID As Integer, _
        ByVal iNewStatusID As Integer, _
        Optional ByVal iTrackableItemID As Integer = Nothing) As Boolean

        Try

            Dim rowInventoryAuditUpdate As DataRow = dtInventoryAuditUpdate.NewRow
            rowInventoryAuditUpdate.Item("OriginalSiteID") = cSession.LogedInSiteID
            rowInventoryAuditUpdate.Item("OriginalLocationID") = IIf(iLocationID = 0, DBNull.Value, iLocationID)
            rowInventoryAuditUpdate.Item("ProductID") = iProductID
            rowInventoryAuditUpdate.Item("ObjectTypeID") = iObjectTypeID
            rowInventoryAuditUpdate.Item("ObjectID") = iObjectID
            rowInventoryAuditUpdate.Item("OldStatusID") = IIf(iOldStatusID = 0, DBNull.Value, iOldStatusID)
            rowInventoryAuditUpdate.Item("NewStatusID") = iNewStatusID
            rowInventoryAuditUpdate.Item("Quantity") = iLocationQty
            rowInventoryAuditUpdate.Item("EventDate") = Date.Now
            rowInventoryAuditUpdate.Item("EmployeeID") = cSession.LogedInEmployeeID
            rowInventoryAuditUpdate.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
            dtInventoryAuditUpdate.Rows.Add(rowInventoryAuditUpdate)

            ' The Integer default Nothing is 0, so a detail row is added only for a nonzero
            ' trackable item.
            If iTrackableItemID <> Nothing Then

                Dim rowInventoryAuditDetailUpdate As DataRow = dtInventoryAuditDetailUpdate.NewRow
                ' The detail row copies the InventoryAuditID of the audit row just added, which
                ' ties it to that row.
                rowInventoryAuditDetailUpdate.Item("InventoryAuditID") = rowInventoryAuditUpdate.Item("InventoryAuditID")
                rowInventoryAuditDetailUpdate.Item("TrackableItemID") = iTrackableItemID
                dtInventoryAuditDetailUpdate.Rows.Add(rowInventoryAuditDetailUpdate)

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, gsFORM_CAPTION)
        End Try

    End Function

    ''' <summary>
    ''' Does nothing when the grid is empty or no row has bSelect set. Moving focus to the button
    ''' first ends any pending checkbox edit, so the table reflects the latest tick before it is
    ''' queried.
    ''' </summary>
    Private Sub tsmiSale_UndoReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSale_UndoReject.Click

        Try

            If dgvDetails.RowCount = 0 Then Exit Sub

            btnRejectundo.Select()

            If CType(dgvDetails.DataSource, DataView).Table.Select("bSelect = 1").Length = 0 Then Exit Sub

            UndoRejectReturn()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsFORM_CAPTION)
        End Try

    End Sub

    ''' <summary>
    ''' Sends the ticked return-reject rows, sorted by ReturnorderRef, to the service for
    ''' confirmation. It then reloads the pending-rejected list and resets the display and status
    ''' selection. On any error the cursor is restored before the message is shown.
    ''' </summary>
    Private Sub ConfirmReturnRejects()

        Try

            If dgvDetails.RowCount = 0 Then Exit Sub

            Dim dsCFR As New DataSet

            Dim iSaleOrderID As Integer = 0
            Dim sOrderNumber As String = ""

            btnRejectConfirm.Select()

            ' This first selection only checks that something is ticked. The merge below selects
            ' the rows again.
            Dim drs() As DataRow = _
                    CType(dgvDetails.DataSource, DataView).Table.Select _
                        ("bSelect = 1", "ReturnorderRef")

            If drs.Length = 0 Then Exit Sub

            Me.Cursor = cSession.BusyMousePointer

            ' Merging copies the selected rows into a new DataSet, so the grid's table goes to the
            ' service unchanged.
            dsCFR.Merge(CType(dgvDetails.DataSource, DataView).Table.Select("bSelect = 1", "ReturnorderRef"))

            oWS.ReturnRejectConfirm( _
                dsCFR, _
                cSession.LogedInEmployeeID, _
                cSession.ShiftID, _
                cSession.LogedInWorkstationID, _
                cSession.DealerCode, _
                cSession.LogedInSiteID)

            Me.Cursor = cSession.NormalMousePointer

            Me.Cursor = cSession.BusyMousePointer

            ListConfirmationPendingRejected()

            DisplayState(True, True)

            SelectCurrentStatus()

            Me.Cursor = cSession.NormalMousePointer

        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsFORM_CAPTION)
        End Try

    End Sub

    Private Sub tsmiSale_ConfirmReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSale_ConfirmReject.Click

        Try

            ' ConfirmReturnRejects catches its own errors, so this outer handler only sees
            ' failures outside it.
            ConfirmReturnRejects()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsFORM_CAPTION)
        End Try

    End Sub

    Private Sub btnRejectConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRejectConfirm.Click

        Try

            ' Shares the confirm logic with the menu item, so both entry points behave the same.
            ConfirmReturnRejects()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsFORM_CAPTION)
        End Try

    End Sub

    Private Sub txtProductBarCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProductBarCode.KeyPress

        Try

            ' Keys.Enter is 13, the carriage-return character code, so pressing Enter in the
            ' barcode box runs the search button.
            If Asc(e.KeyChar) = Keys.Enter Then btn3Search.PerformClick()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsFORM_CAPTION)
        End Try

    End Sub

    ''' <summary>
    ''' These four controls share one handler that passes action code 2 to ActionPOPending.
    ''' </summary>
    Private Sub tsmiWarehouse_POPending_ApprovalAuthorize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiWarehouse_POPending_ApprovalAuthorize.Click, btnWarehouse_Authorized.Click, btnWarehouse_RejectedPOAuthorized.Click, tsmiWarehouse_RejectedPOOReject.Click

        Try

            ActionPOPending(2)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsFORM_CAPTION)
        End Try

    End Sub

    Private Sub tsmiWarehouse_POPending_ApprovalReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWarehouse_POPending_ApprovalReject.Click, btnWarehouse_Rejected.Click

        Try

            ' The reject controls pass action code 3 to the same routine.
            ActionPOPending(3)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsFORM_CAPTION)
        End Try

    End Sub

    ''' <summary>
    ''' Cancels each purchase order ticked in bActionSelect. Each order is fetched again from the
    ''' service, its status fields are set to cancelled, bComplete and bReserved are cleared, and
    ''' SupplierRespondStatusID is set to 6. Only the changed rows are sent back. The list reloads
    ''' once after the loop. An error part way through leaves the earlier orders updated and skips
    ''' the reload.
    ''' </summary>
    Private Sub btnWarehouse_RejectedPOCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWarehouse_RejectedPOCancel.Click, tsmiWarehouse_RejectedPOCancel.Click
        Try
            Dim dtPurchaseOrder As DataTable = CType(dgvDetails.DataSource, DataView).Table
            Dim drs() As DataRow = dtPurchaseOrder.Select("bActionSelect = 1")
            If drs.Length = 0 Then
                MsgBox("Select a Purchase Order.", MsgBoxStyle.Information, gsFORM_CAPTION)
                Exit Sub
            End If
            Dim iPOID As Integer
            Dim dsPO As DataSet
            Dim drPO As DataRow
            Dim dsPOChanges As DataSet
            Dim dsPOUpdate As DataSet
            For Each dr As DataRow In drs
                iPOID = CInt(dr.Item("PurchaseOrderID"))
                dsPO = oWS.PurchaseOrderSelect(iPOID, cSession.DealerCode)
                ' Takes the first PurchaseOrder row. If the service returns none, the exception
                ' ends the loop and goes to the message box.
                drPO = dsPO.Tables("PurchaseOrder").Rows(0)
                drPO.Item("PurchaseOrderStatusID") = POStatus.Cancelled
                drPO.Item("OrderStatusTypeID") = OrderStatusType.Cancelled
                drPO.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                drPO.Item("bComplete") = 0
                drPO.Item("bReserved") = 0
                drPO.Item("SupplierRespondStatusID") = 6
                dsPOChanges = New DataSet
                dsPOUpdate = New DataSet

                ' GetChanges returns Nothing when the table has no changes, so the merge only runs
                ' when there is something to send.
                If Not IsNothing(dsPO.Tables("PurchaseOrder").GetChanges) Then
                    dsPOChanges.Merge(dsPO.Tables("PurchaseOrder").GetChanges)
                End If

                If Not dsPOChanges Is Nothing Then
                    dsPOUpdate = oWS.PurchaseOrderUpdate(dsPOChanges, cSession.DealerCode)
                End If

            Next
            DisplayState(True, True)
            ListPendingPORejected()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsFORM_CAPTION)
        End Try
    End Sub

    Private Sub btnAccounts_SupplierCreditNotePending_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccounts_SupplierCreditNotePending_Export.Click
        Try
            ' The Export right on supplier credit notes is checked for the logged-in employee
            ' before the export dialog opens.
            If frmUserRightsValidate.VerifyUserRight(AccessRightsObjectID.Supplier_Credit_Notes, AccessRightID.Export, cSession.LogedInEmployeeID, False) = False Then
                MessageBox.Show("User doesn’t have rights to export supplier credit notes.", gsFORM_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Dim frmSupplierCreditNotePendingExport As New frmSupplierCreditNotePendingExport
            frmSupplierCreditNotePendingExport.CalritroOwner = Me
            ' The dialog is modal and is disposed as soon as it closes.
            frmSupplierCreditNotePendingExport.ShowDialog()
            frmSupplierCreditNotePendingExport.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsFORM_CAPTION)
        End Try
    End Sub

    Private Sub btnAccounts_SupplierCreditNotePending_Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccounts_SupplierCreditNotePending_Import.Click

        ' The flag is cleared before the dialog opens. Nothing in this method sets it again, so
        ' the list reloads only if the flag becomes True while the dialog is open.
        blPendingImportRefresh = False

        If frmUserRightsValidate.VerifyUserRight(AccessRightsObjectID.Supplier_Credit_Notes, AccessRightID.Export, cSession.LogedInEmployeeID, False) = False Then
            MessageBox.Show("User doesn’t have rights to import supplier credit notes.", gsFORM_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim frmSupplierCreditNoteImport As New frmSupplierCreditNotePendingImport
        frmSupplierCreditNoteImport.CalritroOwner = Me
        frmSupplierCreditNoteImport.ShowDialog()
        frmSupplierCreditNoteImport.Dispose()

        If (blPendingImportRefresh = True) Then
            ListPendingSupplierCreditNote()
        End If

    End Sub

    ''' <summary>
    ''' After each sort, per-row styling is applied again for the current function: colours for
    ''' locked or overdue despatches, pending credit-note fonts, editable-cell colours and locked
    ''' checkboxes. Any error here is swallowed silently.
    ''' </summary>
    Private Sub dgvDetails_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Sorted

        Try

            If Me.mCompanyDepFunctionID = CompanyDepartmentFunction.Warehouse_DespatchPending Then
                changeColorForLockedDespatched()
                changeColorForOverdueDespatch()
            End If

            If Me.mCompanyDepFunctionID = CompanyDepartmentFunction.Accounts_InvoicePending Then
                changeFontColorPendingCreditNote()
            End If

            Call mCommon.GridStylingSetEditableColor(dgvDetails)

            If Me.mCompanyDepFunctionID = CompanyDepartmentFunction.Accounts_DealerConnections Then

                For Each r As DataGridViewRow In dgvDetails.Rows
                    ' For dealer connections, a row whose ImportExport and Pending are both 0 gets
                    ' a read-only bSelect cell, so it cannot be ticked.
                    If (r.Cells("ImportExport").Value = 0 AndAlso r.Cells("Pending").Value = 0) Then dgvDetails.Rows(r.Index).Cells("bSelect").ReadOnly = True
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnCompleteInvoices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompleteInvoices.Click, tsmiInvoiceComplete.Click
        Try
            CompleteInvoice()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsFORM_CAPTION)
        End Try
    End Sub

    ''' <summary>
    ''' Sends every bActionSelect row of the pending invoice and credit-note table to the service
    ''' with False as the second argument. The list, current state, status selection and display are
    ''' refreshed only when the service returns True.
    ''' </summary>
    Private Sub CompleteInvoice()

        Dim dsInvoiceSend As New DataSet
        Dim bRes As Boolean
        Try
            Dim drs() As DataRow = dsInvoiceCNPending.Tables(0).Select("bActionSelect = 1")
            If drs.Length = 0 Then
                MsgBox("Select an Invoice/Credit Note.", MsgBoxStyle.Information, gsFORM_CAPTION)
                Exit Sub
            End If

            ' Merging copies the selected rows into a new DataSet, so the pending table itself is
            ' not sent.
            dsInvoiceSend.Merge(drs)
            bRes = oWS.UpdateInvoiceStatusID(dsInvoiceSend, False, cSession.DealerCode)

            If bRes Then
                ListPenddingInvoices()
                DisplayOnlyCurrentState(True)
                SelectCurrentStatus()
                DisplayState(True, True)
            End If
        Catch ex As Exception
            ' The exception is rethrown to the click handler, which shows the message.
            Throw ex
        End Try

    End Sub

    Private Sub btnCompletePrintInvoices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompletePrintInvoices.Click
        Try
            CompletePrintInvoice()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsFORM_CAPTION)
        End Try
    End Sub

    ''' <summary>
    ''' Prints each selected invoice directly and sets bPrinted on each one that succeeds. It then
    ''' sends the printed rows to the service with True as the second argument. Example: 3 selected
    ''' rows with 2 successful prints send 2 rows. With no successful prints, a printer message is
    ''' shown and nothing is sent.
    ''' </summary>
    Private Sub CompletePrintInvoice()
        Dim dsInvoiceSend As New DataSet
        Dim bRes As Boolean

        Try
            Dim drs() As DataRow = dsInvoiceCNPending.Tables(0).Select("bActionSelect = 1")
            If drs.Length = 0 Then
                MsgBox("Select an Invoice/Credit Note.", MsgBoxStyle.Information, gsFORM_CAPTION)
                Exit Sub
            End If
            Dim drPrint As DataRow
            For Each drPrint In drs
                bRes = PrintInvoiceDirect(drPrint)
                If bRes Then drPrint.Item("bPrinted") = True
            Next

            ' The bPrinted filter runs over the whole table, not just this batch, so any row
            ' already marked printed in this table is sent again.
            Dim drPrinted() As DataRow = dsInvoiceCNPending.Tables(0).Select("bPrinted = 1")
            If drPrinted.Length = 0 Then
                MsgBox("Printing process generated an error." & vbCrLf & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, gsFORM_CAPTION)
                Exit Sub
            End If
            dsInvoiceSend.Merge(drPrinted)
            bRes = oWS.UpdateInvoiceStatusID(dsInvoiceSend, True, cSession.DealerCode)

            ' After a successful update, only the invoice list and display state are refreshed,
            ' unlike CompleteInvoice, which also resets the current state and status selection.
            If bRes Then
                ListPenddingInvoices()
                DisplayState(True, True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsFORM_CAPTION)
        End Try

    End Sub

End Class
