' Drives the action buttons and menu items of the manager screen for the pending lists shown in
' dgvDetails: purchase orders, invoices, incomplete returns and supplier credit notes. Each
' handler takes its rows from the grid, either the highlighted row or the rows whose bActionSelect
' flag is set. It then sends changes through Common.oWS with the session's dealer code or opens
' the matching form, and afterwards reloads the list the grid is showing. Several handlers do
' nothing while cSession.bRefreshDataAfterSaleInProgress is set. Option Compare Text makes every =
' string comparison in this file case-insensitive.
Option Compare Text

Imports System.Runtime.InteropServices
Imports Calritro.View.Common
Imports Salestar
Imports System
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Imports calritro.cardtransaction

Partial Public Class frmManager
    Inherits ReportPageBase

#Region " Action Buttons "

    ''' <summary>
    ''' Acts on purchase orders according to iOption: 1 opens the single ticked order, 2 authorises
    ''' every ticked order, 3 rejects every ticked order. When the delivery-pending view is active,
    ''' the option is ignored and the highlighted order is opened instead.
    ''' </summary>
    Private Sub ActionPOPending(ByVal iOption As Integer)
        Try

            ' Both the null check and the zero count lead to the same message, so the method needs
            ' at least one highlighted grid row even for options that work on ticked rows.
            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No PO selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No PO selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' In the delivery-pending view the highlighted row, not the tick column, decides the
            ' order, and the method returns before the list refresh at the end.
            If mCompanyDepFunctionID = CompanyDepartmentFunction.Warehouse_POSupplierDeliveryPending Then


                Dim dt As DataTable = CType(dgvDetails.DataSource, DataView).Table
                Dim aSelOrders() As DataRow
                ' The filter text is built from the highlighted cell's value, so it only matches
                ' if that value is a plain number that the PurchaseOrderID column accepts.
                aSelOrders = dt.Select("PurchaseOrderID = " & dgvDetails.SelectedRows(0).Cells("PurchaseOrderID").Value.ToString)
                If aSelOrders.Length = 0 Then
                    MsgBox("No PO selected.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                Dim frmPO As New frmPurchaseOrder(aSelOrders(0).Item("PurchaseOrderID"))
                frmPO.SalestarOwner = Me
                frmPO.ShowDialog()
                frmPO.Dispose()
                Exit Sub
            End If

            Dim dtSelectionTemp As DataTable = CType(dgvDetails.DataSource, DataView).Table
            Dim aSelectedOrders() As DataRow
            ' Ticked rows are read from the whole underlying table, not the DataView, so rows
            ' hidden by the view's filter still count if their flag is 1.
            aSelectedOrders = dtSelectionTemp.Select("bActionSelect = 1")


            Select Case iOption
                Case 1  'Open

                    ' Opening needs exactly one ticked row; zero or two or more ticked rows both
                    ' show the same prompt.
                    If aSelectedOrders.Length <> 1 Then
                        MsgBox("Select a Purchase Order.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                    Dim frmPO As New frmPurchaseOrder(aSelectedOrders(0).Item("PurchaseOrderID"))
                    frmPO.SalestarOwner = Me
                    frmPO.ShowDialog()
                    If Not (frmPO Is Nothing) Then
                        frmPO.Dispose()
                    End If

                Case 2  'Authorise - Update status to approved
                    If aSelectedOrders.Length = 0 Then
                        MsgBox("Select a Purchase Order.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If

                    ' The user-rights check only runs when blPOAuthorisationAllowed is False; if
                    ' that flag is True the check is skipped.
                    If Not blPOAuthorisationAllowed AndAlso Not frmUserRightsValidate.VerifyUserRight(1029, eFunctionPermission.PermitAction, cSession.LogedInEmployeeID, True) Then
                        MsgBox("No permission to authorise this PO.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If

                    ' Each order is fetched again from the service so the update goes against the
                    ' stored record, not against the grid copy.
                    For Each r As DataRow In aSelectedOrders
                        Dim dsOrder As DataSet = Common.oWS.PurchaseOrderSelect(r.Item("PurchaseOrderID"), cSession.DealerCode)
                        Dim rOrder As DataRow = dsOrder.Tables("PurchaseOrder").Rows(0)
                        rOrder.Item("PurchaseOrderStatusID") = LookupDataAccess.Statuses.Approved
                        rOrder.Item("OrderStatusTypeID") = LookupDataAccess.PurchaseOrderStatuses.Approved
                        ' A non-zero ValidatedEmployeeID, for example 12, is recorded as the
                        ' updater; only when it is 0 does the logged-in employee's ID go in.
                        If cSession.ValidatedEmployeeID <> 0 Then
                            rOrder.Item("UpdatedEmployeeID") = cSession.ValidatedEmployeeID
                        Else
                            rOrder.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        End If

                        Dim dsUpdate As New DataSet, dsCheck As New DataSet
                        ' GetChanges returns Nothing when no column was changed, and merging
                        ' Nothing would throw, so the header is only added when it has edits.
                        If Not IsNothing(dsOrder.Tables("PurchaseOrder").GetChanges()) Then
                            dsUpdate.Merge(dsOrder.Tables("PurchaseOrder").GetChanges())
                        End If


                        ' The detail rows go into the update under the table name
                        ' PurchaseOrderDetailRaw. Copy is used so that renaming does not touch
                        ' dsOrder's own detail table.
                        Dim dtDetail As DataTable = dsOrder.Tables("PurchaseOrderDetail").Copy
                        dtDetail.TableName = "PurchaseOrderDetailRaw"
                        dsUpdate.Merge(dtDetail)

                        If Not dsUpdate Is Nothing Then
                            dsCheck = Common.oWS.PurchaseOrderUpdate(dsUpdate, cSession.DealerCode)
                        End If


                    Next

                Case 3    ' Reject
                    If aSelectedOrders.Length = 0 Then
                        MsgBox("Select a Purchase Order.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If

                    ' Rejection needs its own user right, which is always checked; unlike
                    ' authorisation, no form-level flag can skip it.
                    Dim bCanReject As Boolean = frmUserRightsValidate.VerifyUserRight(1066, eFunctionPermission.PermitAction, cSession.LogedInEmployeeID, True)
                    If bCanReject = True Then

                        Dim frmNo As New frmPORejectionReason
                        frmNo.SalestarOwner = Me


                        ' Cancelling the reason dialog leaves the ticked rows unchanged and skips
                        ' the refresh below.
                        If frmNo.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                            frmNo.Dispose()
                            Exit Sub
                        Else
                            frmNo.Dispose()

                            ' The rejection text held in sPORejectionReason is written into each
                            ' ticked grid row along with the rejected flag.
                            For Each r As DataRow In aSelectedOrders
                                r.Item("InternalNote") = sPORejectionReason
                                r.Item("bRejected") = 1
                            Next

                            Dim dsReject As New DataSet
                            ' Merge copies the edited rows into a new DataSet, which is then sent
                            ' to the service. The returned DataSet replaces the local variable
                            ' only.
                            dsReject.Merge(aSelectedOrders)
                            dsReject = Common.oWS.PurchaseOrderInternalNoteUpdate(dsReject, cSession.DealerCode)


                        End If

                    Else
                        MsgBox("No permission to reject this PO.", MsgBoxStyle.Information, "salestar connect")
                    End If

            End Select


            ' Runs after any option that did not exit early, then reloads the list that
            ' dgvDetails.Tag records as currently shown. A Tag matching none of the three
            ' functions leaves the grid as it is.
            DisplayState(True, True)
            SelectCurrentStatus()

            If CInt(dgvDetails.Tag) = CompanyDepartmentFunction.Warehouse_POApprovalPending Then
                ListPendingPOApproval()
            ElseIf CInt(dgvDetails.Tag) = CompanyDepartmentFunction.Warehouse_POSupplierDeliveryPending Then
                ListPendingPOSupplierDelivery()
            ElseIf CInt(dgvDetails.Tag) = CompanyDepartmentFunction.Warehouse_RejectedPO Then
                ListPendingPORejected()
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Raises an invoice from the highlighted fulfilment order. The screen state is refreshed only
    ''' when raising reports success, and any exception is dropped without a message.
    ''' </summary>
    Private Sub tsmiAccounts_FulfilmentInvPending_Raise_Click(sender As Object, e As System.EventArgs) Handles tsmiAccounts_FulfilmentInvPending_Raise.Click, btnAccounts_FulfilmentInvPending_Raise.Click
        Try
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                MsgBox("Refreshing application data, please wait...", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            Dim blSuccess As Boolean
            blSuccess = ActionRaiseAndOpenFulfilmentInvoice()
            If blSuccess = True Then
                DisplayOnlyCurrentState(True)
                SelectCurrentStatus()
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region " Accounts Invoice Pending "

    ''' <summary>
    ''' Takes the InvoiceID of the grid's current row from the binding CurrencyManager. That ID only
    ''' serves as a non-zero check inside ActionRaiseAndOpenPendingInvoice, which opens the ticked
    ''' invoices.
    ''' </summary>
    Private Sub tsmiAccounts_InvoicePending_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRaiseInvoicePending.Click
        If cSession.bRefreshDataAfterSaleInProgress = True Then
            MsgBox("Refreshing application data, please wait...", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If
        Try
            Dim cm As CurrencyManager
            Dim dv As DataView
            Dim iInvoiceID As Integer

            ' With no rows, cm.Current would have nothing to return, so the handler returns before
            ' reading it.
            If dgvDetails.RowCount = 0 Then Exit Sub

            dv = CType(dgvDetails.DataSource, DataView)
            cm = CType(BindingContext.Item(dv), CurrencyManager)
            iInvoiceID = CType(cm.Current, DataRowView).Item("InvoiceID")

            ActionRaiseAndOpenPendingInvoice(iInvoiceID)
            ListPenddingInvoices()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region " Consumer Incomplete Returns "

    ''' <summary>
    ''' Reads the sale order, channel and invoice reference of the grid's current row and hands them
    ''' to ActionRaiseAndOpenIncompleteReturns, then reloads the incomplete-returns list.
    ''' </summary>
    Private Sub tsmiConsumer_IncompleteReturns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiConsumer_IncompleteReturns.Click, btnCunsumer_IncomplteReturns_Raise.Click
        If cSession.bRefreshDataAfterSaleInProgress = True Then
            MsgBox("Refreshing application data, please wait...", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If
        Try
            Dim cm As CurrencyManager
            Dim dv As DataView
            Dim iSaleOrderID As Integer
            Dim iChannelID As Integer = 0
            Dim invoiceRef As String = ""

            If dgvDetails.RowCount = 0 Then Exit Sub

            dv = CType(dgvDetails.DataSource, DataView)
            cm = CType(BindingContext.Item(dv), CurrencyManager)

            iSaleOrderID = CType(cm.Current, DataRowView).Item("SaleOrderID")
            iChannelID = CType(cm.Current, DataRowView).Item("channelID")
            ' A null InvoiceReference cannot be converted to String, so it throws here and the
            ' error shows in the message box.
            invoiceRef = CType(cm.Current, DataRowView).Item("InvoiceReference")

            ActionRaiseAndOpenIncompleteReturns(iSaleOrderID, iChannelID, invoiceRef)
            ListIncomplteReturns()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region


#Region " Accounts Invoice Pending LD "

    ''' <summary>
    ''' Menu version of the pending-invoice action, which takes its InvoiceID from the ticked rows
    ''' rather than the current row.
    ''' </summary>
    Private Sub tsmiAccounts_InvoicePendingLD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAccounts_InvoicePending.Click
        Dim dt As DataTable = CType(dgvDetails.DataSource, DataView).Table
        Dim aSelectedInvoices() As DataRow
        aSelectedInvoices = dt.Select("bActionSelect = 1")

        If cSession.bRefreshDataAfterSaleInProgress = True Then
            MsgBox("Refreshing application data, please wait...", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If
        Try
            ' Exactly one ticked row is required; zero and several show the same prompt.
            If aSelectedInvoices.Length > 1 Then
                MsgBox("Select an Invoice/Credit Note.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf aSelectedInvoices.Length = 0 Then
                MsgBox("Select an Invoice/Credit Note.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If dgvDetails.RowCount = 0 Then Exit Sub

            Dim cm As CurrencyManager
            Dim dv As DataView
            Dim iInvoiceID As Integer

            dv = CType(dgvDetails.DataSource, DataView)
            cm = CType(BindingContext.Item(dv), CurrencyManager)
            iInvoiceID = aSelectedInvoices(0)("InvoiceID")

            ActionRaiseAndOpenPendingInvoice(iInvoiceID)
            ListPenddingInvoices()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region " Action Raise Fulfilment Invoice from Fulfilment Order "

    ''' <summary>
    ''' Returns True only after the invoice form has been opened. Every early exit, including the
    ''' one taken when an invoice form is already open, falls through with the default False, and
    ''' the calling handler then skips its refresh.
    ''' </summary>
    Private Function ActionRaiseAndOpenFulfilmentInvoice() As Boolean

        Try

            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No sale order selected", MsgBoxStyle.Information, "salestar connect")
                Exit Function
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No sale order selected", MsgBoxStyle.Information, "salestar connect")
                Exit Function
            End If


            Dim dt As DataTable = CType(dgvDetails.DataSource, DataView).Table
            Dim aSelOrders() As DataRow
            ' Checks that the highlighted fulfilment order is present in the underlying table
            ' before anything is raised.
            aSelOrders = dt.Select("FulfilmentOrderID = " & dgvDetails.SelectedRows(0).Cells("FulfilmentOrderID").Value.ToString)
            If aSelOrders.Length = 0 Then
                MsgBox("No sale order selected", MsgBoxStyle.Information, "salestar connect")
                Exit Function
            End If

            ' No invoice is raised while an invoice form is already open, so the one open form is
            ' not replaced.
            If FormLoaded("frmInvoice") = True Then Exit Function


            Dim raisedInvoiceForm As New frmInvoice
            ' RaiseInvoice runs before the form is shown, and its returned ID is assigned to
            ' SelectedInvoiceID after Show.
            Dim lastInvoiceNo As Integer = RaiseInvoice(dgvDetails.SelectedRows(0).Cells("FulfilmentOrderID").Value)
            raisedInvoiceForm.SalestarOwner = Me
            raisedInvoiceForm.StartPosition = FormStartPosition.CenterScreen
            raisedInvoiceForm.Show()
            raisedInvoiceForm.SelectedInvoiceID = lastInvoiceNo
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function


#End Region

#Region " ActionRaiseDistributionInvoice "
    ''' <summary>
    ''' Passes the despatch ID lists and the session's site, employee, currency, workstation and
    ''' user name to the service. On an exception it shows the message and returns False.
    ''' </summary>
    Private Function ActionRaiseDistributionInvoice(ByVal iDespatchIDs() As Integer, ByVal iAfterDespatchDespatchIDs() As Integer, ByVal bByDispatchDate As Boolean) As Boolean
        Try
            Return Common.oWS.DistributionInvoiceSave(iDespatchIDs, iAfterDespatchDespatchIDs, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.CurrencyID, cSession.LogedInWorkstationID, cSession.UserFullName, bByDispatchDate, cSession.DealerCode)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function

    ''' <summary>
    ''' Same as ActionRaiseDistributionInvoice but returns the service's byte array, which is
    ''' Nothing after an exception. sMessage is passed by reference so the service can hand text
    ''' back.
    ''' </summary>
    Private Function ActionRaiseDistributionInvoiceDataSet(ByVal iDespatchIDs() As Integer, ByVal iAfterDespatchDespatchIDs() As Integer, ByVal bByDispatchDate As Boolean, ByRef sMessage As String, ByVal bCheckProcessControl As Boolean) As Byte()
        Try
            Return Common.oWS.DistributionInvoiceSaveDataSet(iDespatchIDs, iAfterDespatchDespatchIDs, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.CurrencyID, cSession.LogedInWorkstationID, cSession.UserFullName, bByDispatchDate, sMessage, bCheckProcessControl, cSession.DealerCode)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function

    ''' <summary>
    ''' Linear scan for iElement. An empty array gives an upper bound of -1, so the loop never runs
    ''' and the result is False. A Nothing array throws, shows the message and also returns False.
    ''' </summary>
    Private Function ElementExisting(ByVal NumberArray() As Integer, ByVal iElement As Integer) As Boolean
        Try
            Dim iLengthOfArray As Integer = NumberArray.Length - 1
            Dim i As Integer

            For i = 0 To iLengthOfArray
                If NumberArray(i) = iElement Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

#End Region


#Region " Action Raise and Open Pending Invoice "


    ''' <summary>
    ''' iInvoiveID only guards against 0. The invoices handed to the form are all rows ticked
    ''' through bActionSelect, gathered in table order.
    ''' </summary>
    Private Sub ActionRaiseAndOpenPendingInvoice(ByVal iInvoiveID As Integer)
        Try

            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No invoice selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No invoice selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf iInvoiveID = 0 Then
                MsgBox("No invoice selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub

            End If

            ' Checked before anything is built, so an already open invoice form is left alone and
            ' no second one appears.
            If FormLoaded("frmInvoice") = True Then Exit Sub

            Dim raisedInvoiceForm As New frmInvoice

            Dim dt As DataTable = CType(dgvDetails.DataSource, DataView).Table
            Dim aSelectedInvoices() As DataRow
            aSelectedInvoices = dt.Select("bActionSelect = 1")
            ' VB sizes arrays by upper bound, so this array has one slot more than the number of
            ' ticked rows. The loop fills slots from 0 upward.
            Dim iInvoicesIDs(aSelectedInvoices.Length) As Integer
            Dim i As Integer

            If aSelectedInvoices.Length = 0 Then
                MsgBox("No invoice selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            Else

                For Each r As DataRow In aSelectedInvoices
                    iInvoicesIDs(i) = r.Item("invoiceid")
                    i = i + 1
                Next


                raisedInvoiceForm.SalestarOwner = Me
                raisedInvoiceForm.SelectedInvoiceIDs = iInvoicesIDs
                raisedInvoiceForm.StartPosition = FormStartPosition.CenterScreen
                raisedInvoiceForm.Show()

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

#End Region

#Region " Action Raise and Open Incomplete Returns "

    ''' <summary>
    ''' Opens the return screen that fits the row's channel. Retail orders go to the old or the new
    ''' return form depending on a system setting; every other channel opens the return form for the
    ''' given sale order.
    ''' </summary>
    Private Sub ActionRaiseAndOpenIncompleteReturns(ByVal iSaleOrderID As Integer, Optional ByVal channelID As Integer = 0, Optional ByVal invoiceRef As String = "")

        Try

            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No Sale Order selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No Sale Order selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf iSaleOrderID = 0 Then
                MsgBox("No Sale Order selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If FormLoaded("frmConsumerReturn") = True Then
                Exit Sub
            End If

            ' The setting row is looked up by ID. A missing row, a null Value or any text other
            ' than TRUE (case ignored) keeps the new return flow.
            If channelID = cChannel.Retail Then
                Dim useLegacyReturnFeature As Boolean = False
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=67").Length > 0 Then
                    Dim settingRow As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=67")(0)
                    If IsDBNull(settingRow("Value")) = True Then
                        useLegacyReturnFeature = False
                    Else
                        Dim tempString As String = CStr(settingRow("Value")).Trim.ToUpper
                        If tempString = "TRUE" Then
                            useLegacyReturnFeature = True
                        Else
                            useLegacyReturnFeature = False
                        End If
                    End If
                End If


                If useLegacyReturnFeature Then
                    ' The old flow opens modeless with this form's own owner as its owner. The
                    ' selected grid row is assigned only after Show, and LoadData then loads it.
                    Dim frmCRD = New frmConsumerReturn(True)
                    frmCRD.SalestarOwner = Me.SalestarOwner
                    frmCRD.Show()
                    frmCRD.OpenedReturnOrder = CType(Me.dgvDetails.SelectedRows(0).DataBoundItem, DataRowView).Row
                    frmCRD.LoadData()

                Else
                    ' Show then Hide makes the form run its Load handler before the invoice
                    ' reference is set; ShowDialog then displays it modally with the reference in
                    ' place.
                    Dim frmSR As New frmSaleReturn
                    frmSR.Show()
                    frmSR.Hide()
                    frmSR.InvoiceReferenceFromSaleSearch = invoiceRef
                    frmSR.ShowDialog()
                    frmSR.Dispose()

                End If

            Else
                ' For non-retail channels the selected row is assigned before the modal dialog
                ' opens, and the form is disposed once it closes.
                Dim frmCR As New frmConsumerReturn(iSaleOrderID, False)
                frmCR.OpenedReturnOrder = CType(Me.dgvDetails.SelectedRows(0).DataBoundItem, DataRowView).Row
                frmCR.ShowDialog()
                frmCR.Dispose()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

#End Region


#Region " Supplier Credit Note "

    ''' <summary>
    ''' A grid with no current cell is rejected before the refresh check. After the credit-note
    ''' action the screen state is refreshed, and any exception is dropped without a message.
    ''' </summary>
    Private Sub tsmiAccounts_SupplierCreditNotePending_CreditNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAccounts_SupplierCreditNotePending_CreditNote.Click, btnAccounts_SupplierCreditNotePending_CreditNote.Click

        Try
            If IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf cSession.bRefreshDataAfterSaleInProgress = True Then
                MsgBox("Refreshing application data, please wait...", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ActionSupplierCreditNote()
            DisplayState(True, True)
            SelectCurrentStatus()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Needs the user right for creating supplier credit notes and a highlighted row. It opens the
    ''' credit note form modally for that row's SupplierID and reloads the pending list when the
    ''' form closes.
    ''' </summary>
    Private Sub ActionSupplierCreditNote()

        Try
            If Not frmUserRightsValidate.VerifyUserRight(151, eFunctionPermission.PermitAction, cSession.LogedInEmployeeID, False) Then
                MessageBox.Show("User doesn’t have rights to create supplier credit notes.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim dt As DataTable
            Dim iSupplierID As Integer

            dt = CType(dgvDetails.DataSource, DataView).Table
            iSupplierID = dgvDetails.SelectedRows(0).Cells("SupplierID").Value

            ' When a credit note form is already open the method returns here, so the pending list
            ' is not reloaded.
            If FormLoaded("frmSupplierCreditNote") = True Then Exit Sub

            Dim frmSCN As New frmSupplierCreditNote(iSupplierID)
            frmSCN.SalestarOwner = Me
            frmSCN.StartPosition = FormStartPosition.CenterScreen
            frmSCN.ShowDialog()
            ' The form may already have disposed itself on close, so Dispose is only called while
            ' it is still alive.
            If frmSCN.IsDisposed = False Then
                frmSCN.Dispose()
            End If

            ListPendingSupplierCreditNote()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub


#End Region

#Region " Company Details "

    ''' <summary>
    ''' Fills the three ByRef strings from the first row of the first table the service returns,
    ''' turning null columns into empty strings. An empty table sets all three to empty. On an
    ''' exception the arguments keep whatever values the caller passed in.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim dsCompany As DataSet = Common.oWS.CompanyList(cSession.DealerCode)
            If dsCompany.Tables(0).Rows.Count > 0 Then
                Dim rCompany As DataRow = dsCompany.Tables(0).Rows(0)
                ' IIf evaluates both branches; the cast of a null column only happens through the
                ' assignment, which the IsDBNull test keeps from seeing DBNull.
                CompanyName = IIf(IsDBNull(rCompany("TradingName")), "", rCompany("TradingName"))
                CompanyAddress = IIf(IsDBNull(rCompany("FullAddress")), "", rCompany("FullAddress"))
                Registration = IIf(IsDBNull(rCompany("RegisteredName")), "", rCompany("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
