' Code-behind button handlers for the manager form's sale-order work queues. Each handler reads
' the selected or checked rows of the dgvDetails grid, usually through its DataView and underlying
' DataTable. It passes order, despatch or invoice IDs to service calls on oWS or to a modal child
' form. After the child form or service call succeeds, it reloads the affected list and calls
' DisplayState or DisplayOnlyEffectedState so the screen matches the new order status. Any
' exception is caught per handler and shown in a message box, so one failed action leaves the form
' running.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Calritro.View
Imports Calritro.View.Common
Imports mCommon
Imports Salestar.Reports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmManager
    Inherits ReportPageBase

    ''' <summary>
    ''' Runs the identity check for the grid's current sale order. It loads the order's connections
    ''' and sale data, asks the service for a default URU profile and gets the operator's choice in
    ''' frmIdentityCheck. It then marks the order IdentityPending. If every approval flag on the
    ''' sale row passes, it also authorises the order. It ends by reloading the IdentityPending
    ''' list.
    ''' </summary>
    Private Sub btnIdentityCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIdentityCheck.Click
        Try
            ' The Finally block resets the cursor, so every early Exit Sub and every caught
            ' exception also restores it.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Dim oView As DataView
            Dim cm As CurrencyManager

            Dim odsSale As DataSet
            Dim oTable As DataTable
            Dim oTableSale As DataTable
            Dim iSaleOrderID As Integer
            Dim dtConnection As DataSet
            Dim dtSaleConnection As DataSet
            Dim iCustomerID As Integer
            Dim dSaleAmount As Decimal
            Dim iChannelID As SaleOrderChannel
            Dim frmIdentity As frmIdentityCheck
            Dim SaleOrderID(0) As Integer
            Dim bDespatched As Boolean
            Dim orowSaleOrder As DataRow
            Dim orowConnectionTypeID As DataRow
            Dim miProfileID As Integer

            ' Without a current row there is no order to check, so the handler stops before any
            ' service call.
            If IsNothing(dgvDetails.CurrentRow) Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            oView = dgvDetails.DataSource
            ' The BindingContext currency manager for the bound DataView gives the row the grid is
            ' positioned on, even when the view is sorted or filtered.
            cm = BindingContext(oView)
            iSaleOrderID = CType(CType(cm.Current, DataRowView)("SaleOrderID"), Integer)

            ' One call returns both tblConnection, which holds the order's connection rows, and
            ' tblSaleOrder, which is handed to the identity form and later checked for approval
            ' flags.
            dtConnection = oWS.SaleOrderDataList(iSaleOrderID, cSession.DealerCode)
            oTable = dtConnection.Tables("tblConnection")
            oTableSale = dtConnection.Tables("tblSaleOrder")
            dtSaleConnection = New DataSet
            odsSale = New DataSet
            miProfileID = 0
            iCustomerID = 0
            ' Amount, channel and customer are read from the grid row, not from the service data.
            ' Customer ID replaces the 0 set just above.
            dSaleAmount = CDec(CType(cm.Current, DataRowView)("SaleAmount"))
            iChannelID = CType(CType(cm.Current, DataRowView)("ChannelID"), SaleOrderChannel)
            iCustomerID = CType(CType(cm.Current, DataRowView)("CustomerID"), Integer)
            ' Whichever branch runs, dtSaleConnection ends up holding at least an empty table with
            ' tblConnection's schema, so the URU check always receives the expected table shape.
            If oTable.Rows.Count > 0 Then   ' sale order connections
                ' The empty filter and sort with CurrentRows select every row that is not deleted.
                ' Merging them into the empty odsSale creates a table with the same name and
                ' schema.
                odsSale.Merge(oTable.Select("", "", DataViewRowState.CurrentRows))
                dtSaleConnection = odsSale.Copy
                ' If all connection rows were deleted, Select returns none and Merge adds no
                ' table. Tables.Count is then 0 and the else branch supplies an empty schema copy
                ' instead.
                If dtSaleConnection.Tables.Count > 0 Then
                    ' Writes each copied row's ConnectionTypeID back onto the same row before the
                    ' set is passed to SaleOrderURUCheck.
                    For Each orowConnectionTypeID In dtSaleConnection.Tables(0).Rows
                        orowConnectionTypeID("ConnectionTypeID") = orowConnectionTypeID("ConnectionTypeID")
                    Next
                Else
                    dtSaleConnection.Merge(oTable.Clone)
                End If

            Else    ' sale order stock
                dtSaleConnection.Merge(oTable.Clone)
            End If

            ' dtConnection is reused here to hold the URU check result. Only the first row's
            ' URUProfileID is read from it.
            dtConnection = oWS.SaleOrderURUCheck(dtSaleConnection, iSaleOrderID, iChannelID, dSaleAmount, cSession.DealerCode)
            If dtConnection IsNot Nothing AndAlso dtConnection.Tables.Count > 0 AndAlso dtConnection.Tables(0).Rows.Count > 0 Then
                ' A null profile, or a missing or empty result, leaves the default profile at 0.
                miProfileID = IIf(IsDBNull(dtConnection.Tables(0).Rows(0)("URUProfileID")), 0, dtConnection.Tables(0).Rows(0)("URUProfileID"))
            Else
                miProfileID = 0
            End If
            ' The customer check comes after the URU service call, so that call is made even when
            ' the order has no customer. Distribution and FulFillment orders get the dealer
            ' message, and every other channel gets the customer message.
            If iCustomerID <= 0 Then
                If iChannelID = SaleOrderChannel.Distribution Or iChannelID = SaleOrderChannel.FulFillment Then
                    MsgBox(GetResourceString("Unavilable_Dealer_Msg"), MsgBoxStyle.Information, "salestar connect")
                Else
                    MsgBox(GetResourceString("Unavailable_Customer_Msg"), MsgBoxStyle.Information, "salestar connect")

                End If

                Exit Sub
            End If
            ' The form receives the tblSaleOrder table from the first service call, along with the
            ' customer, default profile and order ID it needs before ShowDialog.
            frmIdentity = New frmIdentityCheck(oTableSale)
            frmIdentity.SalestarOwner = Me
            frmIdentity.StartPosition = FormStartPosition.CenterScreen
            frmIdentity.CustomerID = iCustomerID
            frmIdentity.DefaultProfileID = miProfileID
            frmIdentity.SaleOrderID = iSaleOrderID
            frmIdentity.ShowDialog()
            ' If the operator closed the dialog, the order status is not changed and the lists are
            ' not reloaded.
            If frmIdentity.UserClosed Then
                frmIdentity.Dispose()
                Exit Sub
            End If
            frmIdentity.Dispose()

            ' The service calls take an array of order IDs, so the single ID is wrapped in a
            ' one-element array.
            SaleOrderID(0) = iSaleOrderID
            ' The cursor is set back to wait because the modal dialog ran in between.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' The order is moved to IdentityPending before the approval test. An order that fails
            ' the test stays in that status.
            oWS.SaleOrderIdentityCheck(SaleOrderID, cSession.LogedInEmployeeID, SaleOrderStatus.IdentityPending, cSession.DealerCode)
            If oTableSale IsNot Nothing AndAlso oTableSale.Rows.Count > 0 Then
                orowSaleOrder = oTableSale.Rows(0)
                ' Null IsApproved counts as approved, and each null check ID counts as 1. Every
                ' one of the five check IDs must be 1 or 4. For example, Cv2AvsApprovedID 4 with
                ' the other columns null passes, while Cv2AvsApprovedID 2 blocks authorisation.
                If CBool(IIf(IsDBNull(orowSaleOrder("IsApproved")), 1, orowSaleOrder("IsApproved"))) _
                    AndAlso (CInt(IIf(IsDBNull(orowSaleOrder("Cv2AvsApprovedID")), 1, orowSaleOrder("Cv2AvsApprovedID"))) = 1 _
                    OrElse CInt(IIf(IsDBNull(orowSaleOrder("Cv2AvsApprovedID")), 1, orowSaleOrder("Cv2AvsApprovedID"))) = 4) _
                    AndAlso (CInt(IIf(IsDBNull(orowSaleOrder("OrderValidateID")), 1, orowSaleOrder("OrderValidateID"))) = 1 _
                    OrElse CInt(IIf(IsDBNull(orowSaleOrder("OrderValidateID")), 1, orowSaleOrder("OrderValidateID"))) = 4) _
                    AndAlso (CInt(IIf(IsDBNull(orowSaleOrder("DuplicateCheckingID")), 1, orowSaleOrder("DuplicateCheckingID"))) = 1 _
                    OrElse CInt(IIf(IsDBNull(orowSaleOrder("DuplicateCheckingID")), 1, orowSaleOrder("DuplicateCheckingID"))) = 4) _
                    AndAlso (CInt(IIf(IsDBNull(orowSaleOrder("CreditCheckCompletedID")), 1, orowSaleOrder("CreditCheckCompletedID"))) = 1 _
                    OrElse CInt(IIf(IsDBNull(orowSaleOrder("CreditCheckCompletedID")), 1, orowSaleOrder("CreditCheckCompletedID"))) = 4) _
                    AndAlso (CInt(IIf(IsDBNull(orowSaleOrder("ProofCompletedID")), 1, orowSaleOrder("ProofCompletedID"))) = 1 _
                    OrElse CInt(IIf(IsDBNull(orowSaleOrder("ProofCompletedID")), 1, orowSaleOrder("ProofCompletedID"))) = 4) Then
                    ' reauthorisation check
                    bDespatched = ValidateFullfillmentSupplierRule(True, iSaleOrderID, New DataTable, New DataTable, True)
                    ' Authorises the same one-element order array with the session's employee,
                    ' site, workstation, country and dealer.
                    oWS.SaleOrderAuthorise(SaleOrderID, cSession.LogedInEmployeeID, cSession.LogedInSiteID, cSession.LogedInWorkstationID, _
                    cSession.CountryID, 1, cSession.DealerCode)
                    DisplayState(True, True)
                End If


            End If
            ' The IdentityPending list is reloaded whether or not the order was authorised, so the
            ' checked order drops out of or stays in that view accordingly.
            ListSaleOrders(SaleOrderStatus.IdentityPending, 1)
            DisplayOnlyEffectedState(lviCurrentItem.Tag, True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Try
    End Sub

    Private Sub FlowLayoutPanel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FlowLayoutPanel1.Paint

    End Sub
    ''' <summary>
    ''' One handler serves four buttons. The branch is chosen by the Tag of the selected list item,
    ''' lviCurrentItem, not by which button was pressed. If the Tag matches none of the four
    ''' functions, nothing happens.
    ''' </summary>
    Private Sub btnSiteAllocateBackOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiteAllocateDespatch.Click, btnSiteAllocatePick.Click, btnSiteAllocateBackOrder.Click, btnAssignedToSite.Click
        Dim iSaleOrderIDToAssignSite() As Integer
        Dim strOrderNumbers As String
        Dim dv As DataView
        Dim bAtleastonechecked As Boolean

        Try

            dv = dgvDetails.DataSource
            ' In the pick-list queue, orders are taken from rows whose bActionSelect is 1, not
            ' from the grid selection. If no row is checked, the branch ends without a message.
            If CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.Warehouse_PickListPending Then
                If dv.Table IsNot Nothing AndAlso dv.Table.Select("bActionSelect=1").Length > 0 Then
                    Dim iNoOfItems As Integer = 0
                    Dim iSaleOrderID As Integer = 0
                    Dim sSaleOrderNumbers As String = ""
                    Dim dtStatusCodesUsed As New DataSet
                    Dim drow As DataRow
                    dtStatusCodesUsed = cSession.EmployeeFunction
                    ' Rows come sorted by SaleOrderID, so repeats of an order are adjacent and
                    ' each ID is added once. For example, checked rows for orders 5, 5 and 7 give
                    ' the array {5, 7}. The duplicate row's SaleOrderRef is added to
                    ' sSaleOrderNumbers instead. Because the tracker starts at 0, a row whose
                    ' SaleOrderID is 0 goes to the duplicate path.
                    For Each drow In dv.Table.Select("bActionSelect=1", "SaleOrderID")
                        If iSaleOrderID <> drow("SaleOrderID") Then
                            iSaleOrderID = drow("SaleOrderID")

                            If iSaleOrderIDToAssignSite Is Nothing Then
                                ReDim Preserve iSaleOrderIDToAssignSite(0)
                            Else
                                ' ReDim Preserve grows the array by one slot and keeps the earlier
                                ' IDs. The new ID is then written into the last slot.
                                ReDim Preserve iSaleOrderIDToAssignSite(iSaleOrderIDToAssignSite.GetUpperBound(0) + 1)
                            End If
                            iSaleOrderIDToAssignSite(iSaleOrderIDToAssignSite.Length - 1) = iSaleOrderID
                        Else
                            sSaleOrderNumbers = sSaleOrderNumbers & "," & drow("SaleOrderRef")
                            Continue For
                        End If
                    Next

                    If Not iSaleOrderIDToAssignSite Is Nothing AndAlso iSaleOrderIDToAssignSite.Length > 0 Then
                        Dim frmAssignSite As New frmAssignSite(cSession.LogedInSiteID, iSaleOrderIDToAssignSite)
                        frmAssignSite.SalestarOwner = Me
                        frmAssignSite.StartPosition = FormStartPosition.CenterScreen
                        ' The pick list and state panel are refreshed only when the site dialog
                        ' returns OK.
                        If frmAssignSite.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ListPendingPickLists()
                            DisplayOnlyEffectedState(lviCurrentItem.Tag, True)

                        End If
                        frmAssignSite.Dispose()

                    Else
                        MsgBox("Select orders to 'Assign to Site'.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub

                    End If
                End If

            ElseIf CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.Warehouse_DespatchPending Then
                ' In the despatch queue, only the first selected grid row is used, so exactly one
                ' order is sent to the site dialog.
                If IsNothing(dgvDetails.SelectedRows) Then
                    MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                If dgvDetails.SelectedRows.Count = 0 Then
                    MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub

                End If
                Dim dtDespatchOrder As DataTable
                Dim drowDespatchOrder() As DataRow
                dtDespatchOrder = CType(dgvDetails.DataSource, DataView).Table
                ' The lookup runs on the underlying DataTable rather than the view, and the first
                ' matching row supplies the ID.
                drowDespatchOrder = dtDespatchOrder.Select("SaleOrderID = " & dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString)
                If drowDespatchOrder.Length = 0 Then
                    MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                If iSaleOrderIDToAssignSite Is Nothing Then
                    ReDim Preserve iSaleOrderIDToAssignSite(0)
                Else
                    ReDim Preserve iSaleOrderIDToAssignSite(iSaleOrderIDToAssignSite.GetUpperBound(0) + 1)
                End If
                iSaleOrderIDToAssignSite(iSaleOrderIDToAssignSite.Length - 1) = drowDespatchOrder(0)("SaleOrderID")
                Dim frmAssignSite As New frmAssignSite(cSession.LogedInSiteID, iSaleOrderIDToAssignSite)
                frmAssignSite.SalestarOwner = Me
                frmAssignSite.StartPosition = FormStartPosition.CenterScreen
                If frmAssignSite.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ListPendingDespatch()
                    DisplayOnlyEffectedState(lviCurrentItem.Tag, True)

                End If
                frmAssignSite.Dispose()
            ElseIf CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.Fullfilment_Despatch_Pending Then
                If IsNothing(dgvDetails.SelectedRows) Then
                    MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                If dgvDetails.SelectedRows.Count = 0 Then
                    MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub

                End If
                If IsNothing(dgvDetails.CurrentCell) Then
                    MsgBox("No sale orders selected.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If


                GetSelected()


                If miSelected.Length = 0 Then
                    MsgBox("Please select at least one sale order.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub

                End If
                If MsgBox("Do you want to assign selected sale orders(s) to a site?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.No Then Exit Sub

                Dim dtDespatchOrder As DataTable
                Dim drowDespatchOrder() As DataRow
                dtDespatchOrder = CType(dgvDetails.DataSource, DataView).Table
                drowDespatchOrder = dtDespatchOrder.Select("SaleOrderID = " & dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString)
                ' This reads the DataView taken at the top of the handler. Every checked row is
                ' collected into the ID array and into a comma-terminated string. For example,
                ' checked orders 12 and 15 give "12,15,".
                For Each drowSaleOrder As DataRow In dv.Table.Select("bActionSelect=1", "SaleOrderID")
                    strOrderNumbers &= drowSaleOrder("SaleOrderID") & ","
                    If iSaleOrderIDToAssignSite Is Nothing Then
                        ReDim Preserve iSaleOrderIDToAssignSite(0)
                    Else
                        ReDim Preserve iSaleOrderIDToAssignSite(iSaleOrderIDToAssignSite.GetUpperBound(0) + 1)
                    End If
                    iSaleOrderIDToAssignSite(iSaleOrderIDToAssignSite.Length - 1) = drowSaleOrder("SaleOrderID")
                Next
                ' The fulfilment list is reloaded before the site dialog opens, after the checked
                ' IDs have already been gathered.
                ListFulfilmentDespatchPending()
                If drowDespatchOrder.Length = 0 Then
                    MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                ' If no row was checked, the first selected grid row's order becomes the only
                ' entry.
                If iSaleOrderIDToAssignSite Is Nothing Then
                    ReDim Preserve iSaleOrderIDToAssignSite(0)
                    iSaleOrderIDToAssignSite(iSaleOrderIDToAssignSite.Length - 1) = drowDespatchOrder(0)("SaleOrderID")
                End If
                Dim frmAssignSite As New frmAssignSite(cSession.LogedInSiteID, iSaleOrderIDToAssignSite)
                frmAssignSite.SalestarOwner = Me
                frmAssignSite.StartPosition = FormStartPosition.CenterScreen
                If frmAssignSite.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ListPendingDespatch()
                    DisplayOnlyEffectedState(lviCurrentItem.Tag, True)
                    ' After a successful assignment, the comma-terminated order string is sent to
                    ' the fulfilment update service, and the fulfilment list is reloaded again.
                    oWS.FulfillmentDespatchpendingUpdate(strOrderNumbers, "", "6", 4, cSession.DealerCode)
                    ListFulfilmentDespatchPending()
                End If
                frmAssignSite.Dispose()

            ElseIf CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.Warehouse_StockAllocationPending Then
                If IsNothing(dgvDetails.SelectedRows) Then
                    MsgBox("No orders selected.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                If dgvDetails.SelectedRows.Count = 0 Then
                    MsgBox("No orders selected.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub

                End If
                Dim dtDespatchOrder As DataTable
                Dim drowDespatchOrder() As DataRow
                dtDespatchOrder = CType(dgvDetails.DataSource, DataView).Table
                drowDespatchOrder = dtDespatchOrder.Select("SaleOrderID = " & dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString)
                If drowDespatchOrder.Length = 0 Then
                    MsgBox("No orders selected.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                If iSaleOrderIDToAssignSite Is Nothing Then
                    ReDim Preserve iSaleOrderIDToAssignSite(0)
                Else
                    ReDim Preserve iSaleOrderIDToAssignSite(iSaleOrderIDToAssignSite.GetUpperBound(0) + 1)
                End If

                iSaleOrderIDToAssignSite(iSaleOrderIDToAssignSite.Length - 1) = drowDespatchOrder(0)("SaleOrderID")
                Dim frmAssignSite As New frmAssignSite(cSession.LogedInSiteID, iSaleOrderIDToAssignSite)
                frmAssignSite.SalestarOwner = Me
                frmAssignSite.StartPosition = FormStartPosition.CenterScreen
                If frmAssignSite.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ListSaleOrders(SaleOrderStatus.StockAllocationPending, 1)
                    DisplayOnlyEffectedState(lviCurrentItem.Tag, True)
                End If
                frmAssignSite.Dispose()


            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try

    End Sub
    ''' <summary>
    ''' Prints documents for the first selected despatch. It loads the despatch, sale order and
    ''' invoice data from the service and opens frmPrintAfterDespatchReport for that despatch's
    ''' courier, channel and customer or dealer name.
    ''' </summary>
    Private Sub btnDocumentPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocumentPrint.Click
        Dim drowDespatchOrder() As DataRow
        Dim dsDocuments As DataSet
        Dim dtDespatchOrder As DataTable

        Try
            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            If dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No despatch selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            dtDespatchOrder = CType(dgvDetails.DataSource, DataView).Table

            ' The row is found by DespatchID in the underlying table. If nothing matches, indexing
            ' row 0 throws, and the Catch shows the message.
            drowDespatchOrder = dtDespatchOrder.Select("DespatchID = " & dgvDetails.SelectedRows(0).Cells("DespatchID").Value.ToString)

            dsDocuments = New DataSet
            ' A null InvoiceID is sent as -1.
            dsDocuments = oWS.DocumentPrintLoadData(drowDespatchOrder(0)("DespatchID"), drowDespatchOrder(0)("SaleOrderID"), _
                                                   IIf(IsDBNull(drowDespatchOrder(0)("InvoiceID")), -1, drowDespatchOrder(0)("InvoiceID")), cSession.DealerCode)
            Me.Cursor = cSession.NormalMousePointer

            ' The report form takes the courier, channel and customer or dealer name straight from
            ' the despatch row.
            Dim frmSalesConfirmation As New frmPrintAfterDespatchReport(dsDocuments, drowDespatchOrder(0)("Courier"), _
                                                                        CType(drowDespatchOrder(0)("ChannelID"), SaleOrderChannel), _
                                                                        drowDespatchOrder(0)("CustomerDealerName"))
            frmSalesConfirmation.SalestarOwner = Me
            frmSalesConfirmation.bExportSerials = True

            ' A null Weight is passed as 0.
            frmSalesConfirmation.dWeight = IIf(IsDBNull(drowDespatchOrder(0)("Weight")), 0, drowDespatchOrder(0)("Weight"))
            frmSalesConfirmation.mbPendingDocumentPrinting = True
            frmSalesConfirmation.StartPosition = FormStartPosition.CenterParent
            frmSalesConfirmation.ShowDialog()
            ' The display state and pending-document list are refreshed only when the print form
            ' closes with OK.
            If frmSalesConfirmation.DialogResult = Windows.Forms.DialogResult.OK Then
                DisplayState(True, True)
                ListPendingDocumentPrint()
            End If
            frmSalesConfirmation.Dispose()
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
    ''' <summary>
    ''' Opens the invoice form for every row checked with bActionSelect = 1. The IDs come from each
    ''' row's invoiceid column.
    ''' </summary>
    Private Sub btnInvoiceICPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvoiceICPP.Click
        Dim i As Integer
        Try
            Dim dtDespatchOrder As DataTable
            Dim drowDespatchOrders() As DataRow
            Dim iin() As Integer
            dtDespatchOrder = CType(dgvDetails.DataSource, DataView).Table
            drowDespatchOrders = dtDespatchOrder.Select("bActionSelect = 1")
            ' The array is sized before the empty check. The loop fills it from index 0 in the
            ' order Select returns the rows.
            ReDim iin(drowDespatchOrders.Length)
            If drowDespatchOrders.Length = 0 Then
                MsgBox("No invoice selected.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            For Each dr As DataRow In drowDespatchOrders
                iin(i) = dr("invoiceid")
                i += 1
            Next
            Dim frm As New frmInvoice
            frm.SalestarOwner = Me
            frm.SelectedInvoiceIDs(False) = iin
            frm.StartPosition = FormStartPosition.CenterScreen
            ' Show opens the invoice form without waiting, so the pending-invoice list is reloaded
            ' straight away, not after the form closes.
            frm.Show()
            ListPrintPenddingInvoices()


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

End Class
