' Two actions undo manual allocation for the ticked sale orders in the grid, and two handlers
' release reserved purchase orders through the web service. Both undo functions collect the ticked
' rows plus the grid's current row, check each order's despatch notes, send the order IDs that
' pass in one service call, report the rest, and then refresh the pending pick lists. Both release
' handlers reduce the ticked grid rows to distinct purchase order IDs in ascending order and pass
' them to ReverseReservedPO. After a successful release they rebuild the state list and the
' reserved-PO grid. The handler for releasing everything also checks a session permission before
' it includes purchase orders that have allocated sale orders.
Option Compare Text
Imports Calritro.View.Common
Imports callarel.mCommon
Imports callarel.cConstants
Imports Calritro.View.Presenter
Imports Calritro.View.StaffCommission
Partial Public Class frmManager
    Inherits ReportPageBase

    ''' <summary>
    ''' Returns True once the update has been sent or there was nothing to update, and returns False
    ''' when nothing was selected, when every order was blocked, or when an exception was caught.
    ''' </summary>
    Private Function ActionManualUndoAllocate() As Boolean

        Try
            Dim strMsg As String = ""

            ' With no current cell there is no row to read the SaleOrderID from, so the filter
            ' below could not be built.
            If IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information, msgTitle)
                Return False
            End If
            Dim dtSaleOrders As DataTable = CType(dgvDetails.DataSource, DataView).Table
            ' The filter leaves out the current row's ID, so that row is handled on its own below
            ' using its grid cell values. For example, with orders 12 and 15 ticked and 15 as the
            ' current row, Select returns only 12 and 15 is checked at the current-row step.
            Dim SelectedSaleOrders() As DataRow = dtSaleOrders.Select("bActionSelect = 1 AND SaleOrderID <> " & dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value.ToString)
            Dim blnCurrentCellSelected As Boolean = CBool(dgvDetails.CurrentCell.OwningRow.Cells("bActionSelect").Value)
            Dim blnDespatchCompleted As Boolean = False
            ' Both operands are evaluated because this is And, not AndAlso. Either way the method
            ' stops here when nothing at all is ticked.
            If SelectedSaleOrders.Length = 0 And blnCurrentCellSelected = False Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information, msgTitle)
                Return False
            End If

            Dim strCannotUpdate_SaleOrderNos As String = ""
            Dim strOK_SaleOrderIDs As String = ""

            ' Each order is classified by its despatch notes: any incomplete note blocks it, while
            ' complete notes or no notes make it eligible.
            For Each dr As DataRow In SelectedSaleOrders

                Dim ds As New DataSet
                ' Merging into a fresh DataSet lets the result be read as the table named
                ' "tblDespatch". If the service result lacks that table, the lookup gives Nothing
                ' and the resulting exception goes to the Catch below.
                ds.Merge(oWS.DespatchListBySaleOrderID(CType(dr("SaleOrderID"), Integer), 2, cSession.DealerCode))
                If ds.Tables("tblDespatch").Rows.Count > 0 Then

                    'for only incomplete despatch note
                    If (ds.Tables("tblDespatch").Select("bComplete=0").Length > 0) Then
                        ' One incomplete note blocks the whole order. The reference shown comes
                        ' from the first despatch row, not from the incomplete one.
                        strCannotUpdate_SaleOrderNos = strCannotUpdate_SaleOrderNos & "," & ds.Tables("tblDespatch").Rows(0).Item("SaleOrderRef")

                    Else ' for complete despatch note
                        strOK_SaleOrderIDs = strOK_SaleOrderIDs & "," & dr("SaleOrderID")

                    End If
                Else
                    ' An order with no despatch notes at all can be undone.
                    strOK_SaleOrderIDs = strOK_SaleOrderIDs & "," & dr("SaleOrderID")
                End If
            Next
            ' The current row gets the same despatch check, but only when its own tick box is set.
            If blnCurrentCellSelected = True Then

                Dim dsCurrent As New DataSet
                dsCurrent.Merge(oWS.DespatchListBySaleOrderID(CType(dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value, Integer), 2, cSession.DealerCode))
                If dsCurrent.Tables("tblDespatch").Rows.Count > 0 Then

                    If (dsCurrent.Tables("tblDespatch").Select("bComplete=0").Length > 0) Then
                        strCannotUpdate_SaleOrderNos = strCannotUpdate_SaleOrderNos & "," & dsCurrent.Tables("tblDespatch").Rows(0).Item("SaleOrderRef")

                    Else ' for complete despatch note
                        strOK_SaleOrderIDs = strOK_SaleOrderIDs & "," & dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value

                    End If
                Else
                    strOK_SaleOrderIDs = strOK_SaleOrderIDs & "," & dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value
                End If
            End If

            ' Both lists are built with a leading comma, for example ",12,15", and Remove(0, 1)
            ' turns this into "12,15" before it is sent.
            If strOK_SaleOrderIDs.Length > 0 Then
                strOK_SaleOrderIDs = strOK_SaleOrderIDs.Remove(0, 1)
                ' One service call covers every eligible order. Blocked orders are only reported
                ' and do not stop the others from being updated.
                oWS.SaleOrderDetailUpdateManualUndoAllocation(strOK_SaleOrderIDs, cSession.LogedInSiteID, True, cSession.DealerCode)
                If strCannotUpdate_SaleOrderNos.Length > 0 Then
                    strCannotUpdate_SaleOrderNos = strCannotUpdate_SaleOrderNos.Remove(0, 1)
                    MsgBox("Cannot perform undo allocate for sale order(s) " & strCannotUpdate_SaleOrderNos & ".They have incompleted despatch notes.", MsgBoxStyle.Information, msgTitle)
                Else
                    MsgBox("Successfully updated.", MsgBoxStyle.Information, msgTitle)
                End If
            Else
                ' At least one order reached a list, so when the OK list is empty the blocked list
                ' holds it. The method then returns False without refreshing.
                If strCannotUpdate_SaleOrderNos.Length > 0 Then
                    strCannotUpdate_SaleOrderNos = strCannotUpdate_SaleOrderNos.Remove(0, 1)
                    MsgBox("Cannot perform undo allocate for sale order(s) " & strCannotUpdate_SaleOrderNos & ".They have incompleted despatch notes.", MsgBoxStyle.Information, msgTitle)
                    Return False
                End If
            End If
            ' Reloads the pending pick lists so the grid shows the changed allocations.
            ListPendingPickLists()

            Return True
        Catch ex As Exception
            ' No Return follows, so the function returns the Boolean default, False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, msgTitle)
        End Try

    End Function

    ''' <summary>
    ''' Follows the same steps and makes the same service call with the same arguments as
    ''' ActionManualUndoAllocate. Only the wording of the blocked-orders message differs.
    ''' </summary>
    Private Function ActionPickListPendingManualUndoAllocateAndPickList() As Boolean

        Try

            Dim strMsg As String = ""

            If IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information, msgTitle)
                Return False
            End If
            Dim dtSaleOrders As DataTable = CType(dgvDetails.DataSource, DataView).Table
            ' The current row is again left out here and checked on its own through its grid
            ' cells.
            Dim SelectedSaleOrders() As DataRow = dtSaleOrders.Select("bActionSelect = 1 AND SaleOrderID <> " & dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value.ToString)
            Dim blnCurrentCellSelected As Boolean = CBool(dgvDetails.CurrentCell.OwningRow.Cells("bActionSelect").Value)
            Dim blnDespatchCompleted As Boolean = False
            If SelectedSaleOrders.Length = 0 And blnCurrentCellSelected = False Then
                MsgBox("No sale orders selected.", MsgBoxStyle.Information, msgTitle)
                Return False
            End If

            Dim strCannotUpdate_SaleOrderNos As String = ""
            Dim strOK_SaleOrderIDs As String = ""

            For Each dr As DataRow In SelectedSaleOrders

                Dim ds As New DataSet
                ds.Merge(oWS.DespatchListBySaleOrderID(CType(dr("SaleOrderID"), Integer), 2, cSession.DealerCode))
                ' An order is blocked only when it has at least one despatch row with bComplete=0.
                If ds.Tables("tblDespatch").Rows.Count > 0 Then

                    'for only incomplete despatch note
                    If (ds.Tables("tblDespatch").Select("bComplete=0").Length > 0) Then
                        strCannotUpdate_SaleOrderNos = strCannotUpdate_SaleOrderNos & "," & ds.Tables("tblDespatch").Rows(0).Item("SaleOrderRef")

                    Else ' for complete despatch note
                        strOK_SaleOrderIDs = strOK_SaleOrderIDs & "," & dr("SaleOrderID")

                    End If
                Else
                    strOK_SaleOrderIDs = strOK_SaleOrderIDs & "," & dr("SaleOrderID")
                End If
            Next
            If blnCurrentCellSelected = True Then

                Dim dsCurrent As New DataSet
                dsCurrent.Merge(oWS.DespatchListBySaleOrderID(CType(dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value, Integer), 2, cSession.DealerCode))
                If dsCurrent.Tables("tblDespatch").Rows.Count > 0 Then

                    If (dsCurrent.Tables("tblDespatch").Select("bComplete=0").Length > 0) Then
                        strCannotUpdate_SaleOrderNos = strCannotUpdate_SaleOrderNos & "," & dsCurrent.Tables("tblDespatch").Rows(0).Item("SaleOrderRef")

                    Else ' for complete despatch note
                        strOK_SaleOrderIDs = strOK_SaleOrderIDs & "," & dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value

                    End If
                Else
                    strOK_SaleOrderIDs = strOK_SaleOrderIDs & "," & dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value
                End If
            End If

            ' The leading comma is stripped, then the joined IDs go to the same undo-allocation
            ' call used by the plain undo action.
            If strOK_SaleOrderIDs.Length > 0 Then
                strOK_SaleOrderIDs = strOK_SaleOrderIDs.Remove(0, 1)
                oWS.SaleOrderDetailUpdateManualUndoAllocation(strOK_SaleOrderIDs, cSession.LogedInSiteID, True, cSession.DealerCode)
                If strCannotUpdate_SaleOrderNos.Length > 0 Then
                    strCannotUpdate_SaleOrderNos = strCannotUpdate_SaleOrderNos.Remove(0, 1)
                    MsgBox("Cannot perform undo allocate/pick list for sale order(s) " & strCannotUpdate_SaleOrderNos & ".They have incompleted despatch notes.", MsgBoxStyle.Information, msgTitle)
                Else
                    MsgBox("Successfully updated.", MsgBoxStyle.Information, msgTitle)
                End If
            Else
                If strCannotUpdate_SaleOrderNos.Length > 0 Then
                    strCannotUpdate_SaleOrderNos = strCannotUpdate_SaleOrderNos.Remove(0, 1)
                    MsgBox("Cannot perform undo allocate/pick list for sale order(s) " & strCannotUpdate_SaleOrderNos & ".They have incompleted despatch notes.", MsgBoxStyle.Information, msgTitle)
                    Return False
                End If
            End If
            ListPendingPickLists()

            Return True
        Catch ex As Exception
            ' On an exception the function falls through and returns False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, msgTitle)
        End Try

    End Function

    Private Sub lvwState_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwState.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Wired to both the toolbar button and the menu item, so both run this same release of
    ''' everything.
    ''' </summary>
    Private Sub btnWarehouse_DespatchPendingReservedPO_ReverseAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWarehouse_DespatchPendingReservedPO_ReverseAll.Click, tsmiWarehouse_DespatchPendingReservedPO_ReverseAll.Click

        ' The outer Finally puts the cursor back on every exit path, including each Exit Sub and
        ' any exception that the inner Catch has already reported.
        Try
            Dim dvSelectedPOs As DataView
            Dim blnAllocatedSaleOrderExist As Boolean
            Dim blnReleaseAllocatedSaleOrders As Boolean
            Dim intPreviousPurchaseOrderID As Integer

            Dim arrAllSelectedPOs() As Integer
            Dim strEditedPurchaseOrderRef As String
            Const strMsg As String = "Select purchase order(s) to release."

            Try
                dvSelectedPOs = CType(dgvDetails.DataSource, DataView)

                ' A release needs at least one ticked row. Without one, the user is asked to
                ' select purchase orders.
                If Not (dvSelectedPOs.Table Is Nothing) AndAlso dvSelectedPOs.Table.Select(bColumnName & compEqu & "1").Length > 0 Then
                    blnReleaseAllocatedSaleOrders = False

                    blnAllocatedSaleOrderExist = False

                    ' Stops at the first ticked row, taken in PurchaseOrderID order, that has
                    ' allocated sale orders.
                    For Each drSale As DataRow In dvSelectedPOs.Table.Select(bColumnName & "=1", "PurchaseOrderID")
                        If CBool(drSale(bAllocatedSaleOrders)) Then
                            blnAllocatedSaleOrderExist = CBool(drSale(bAllocatedSaleOrders))
                            Exit For
                        End If
                    Next


                    ' Confirmation depends on whether any ticked row has allocated sale orders.
                    ' This filter names the bAllocatedSaleOrders column as text, while other
                    ' lookups use the bAllocatedSaleOrders name value.
                    If dvSelectedPOs.Table.Select(bColumnName & "=1 AND bAllocatedSaleOrders=1").Length > 0 Then

                        Dim dsEmployeeFunction As New DataSet
                        dsEmployeeFunction = cSession.EmployeeFunction
                        ' The user may release allocated purchase orders only if the session's
                        ' employee functions include ReleaseAllocatedPO.
                        Dim drFunctions() As DataRow = dsEmployeeFunction.Tables(0).Select("FunctionID=" & FunctionID.ReleaseAllocatedPO)

                        If drFunctions.Length > 0 Then
                            If MessageBox.Show("You have selected purchase orders with allocated sale orders?" & vbNewLine & _
                            "If you continue all products will be released.", msgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            Else
                                blnReleaseAllocatedSaleOrders = True
                            End If
                        Else
                            ' Without permission, the release can still go on for ticked rows that
                            ' have no allocations. If every ticked row has allocations, the
                            ' handler stops.
                            If dvSelectedPOs.Table.Select(bColumnName & "=1 AND bAllocatedSaleOrders=0").Length > 0 Then
                                If MessageBox.Show("You don't have permission to release purchase orders with allocated sale orders." & vbNewLine & _
                            "Do you want to continue with other purchase orders?", msgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                                    Exit Sub
                                Else
                                    blnReleaseAllocatedSaleOrders = False
                                End If

                            Else
                                MsgBox("You don't have permission to release purchase orders with allocated sale orders", MsgBoxStyle.Information, msgTitle)
                                Exit Sub
                            End If

                        End If
                    Else
                        ' When no allocations are involved, one plain confirmation is enough.
                        If MessageBox.Show("Are you sure you want to release all products?", msgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    End If

                    intPreviousPurchaseOrderID = 0
                    strEditedPurchaseOrderRef = ""

                    ' Sorting by PurchaseOrderID puts rows of the same purchase order next to each
                    ' other. Comparing with the previous ID then handles each order once.
                    For Each drSelect As DataRow In dvSelectedPOs.Table.Select(bColumnName & compEqu & "1", "PurchaseOrderID")

                        ' intPreviousPurchaseOrderID starts at 0, so this relies on real IDs never
                        ' being 0.
                        If intPreviousPurchaseOrderID <> drSelect("PurchaseOrderID") Then

                            intPreviousPurchaseOrderID = CInt(drSelect("PurchaseOrderID"))
                            ' The allocation flag is taken from the first ticked row of each
                            ' purchase order.
                            blnAllocatedSaleOrderExist = drSelect(bAllocatedSaleOrders)

                            'update only if user wants to release allocated sale orders
                            If blnAllocatedSaleOrderExist AndAlso Not blnReleaseAllocatedSaleOrders Then
                                ' Skipped references collect with a leading comma and are reported
                                ' after the release.
                                strEditedPurchaseOrderRef = strEditedPurchaseOrderRef & "," & drSelect("Reference")
                            Else
                                ' The array grows by one element per purchase order. For ticked
                                ' rows with IDs 7, 7 and 9, where 9 is allocated and may not be
                                ' released, it ends as {7} and 9's reference is reported.
                                If arrAllSelectedPOs Is Nothing Then
                                    ReDim Preserve arrAllSelectedPOs(0)
                                Else
                                    ReDim Preserve arrAllSelectedPOs(arrAllSelectedPOs.GetUpperBound(0) + 1)
                                End If
                                arrAllSelectedPOs(arrAllSelectedPOs.Length - 1) = intPreviousPurchaseOrderID
                            End If

                        End If

                    Next

                    If Not (arrAllSelectedPOs Is Nothing) AndAlso arrAllSelectedPOs.Length > 0 Then
                        Me.Cursor = Cursors.WaitCursor
                        ' This handler passes 1 and the unallocated-only handler passes 2. The
                        ' grid and state list refresh only if the call returns True.
                        If oWS.ReverseReservedPO(arrAllSelectedPOs, CInt(1), cSession.LogedInEmployeeID, cSession.DealerCode) Then
                            If strEditedPurchaseOrderRef.Length > 0 Then
                                MsgBox("Purchase order(s) " & strEditedPurchaseOrderRef.Remove(0, 1) & " were not released.", MsgBoxStyle.Information, msgTitle)
                            Else
                                MsgBox(msgSuccessUpdate, MsgBoxStyle.Information, msgTitle)
                            End If
                            ' The state list is reloaded, its items are cleared and redisplayed,
                            ' then the reserved-PO grid is rebuilt and the select-all box is
                            ' cleared.
                            ListState()
                            lvwState.Items.Clear()
                            DisplayState(True, True)
                            ListDespatchPendingReservedPO()
                            chkSelectAll.Checked = False
                        Else
                            MsgBox("Release process was not completed successfully.", MsgBoxStyle.Information, msgTitle)
                        End If
                    Else
                        ' Reached when every ticked purchase order was skipped for lacking
                        ' permission to release allocated orders.
                        MsgBox(strMsg, MsgBoxStyle.Information, msgTitle)
                        Exit Sub
                    End If
                Else
                    MsgBox(strMsg, MsgBoxStyle.Information, msgTitle)
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, msgTitle)
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is attached elsewhere. It differs from the
    ''' release-all handler in skipping the allocation and permission checks, so every ticked
    ''' purchase order is sent.
    ''' </summary>
    Private Sub btnWarehouse_DespatchPendingReservedPO_ReverseUnAllocated_Click(ByVal sender As Object, ByVal e As EventArgs)

        Try
            Dim dvSelectedPOs As DataView
            Dim intPreviousPurchaseOrderID As Integer
            Dim arrAllSelectedPOs() As Integer

            Const strMsg As String = "Select purchase order(s) to release."

            Try
                dvSelectedPOs = CType(dgvDetails.DataSource, DataView)

                If Not (dvSelectedPOs.Table Is Nothing) AndAlso dvSelectedPOs.Table.Select(bColumnName & compEqu & "1").Length > 0 Then
                    If MessageBox.Show("Are you sure you want to release only unallocated products?", msgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If

                    intPreviousPurchaseOrderID = 0

                    ' The same sort and previous-ID comparison reduce the ticked rows to one array
                    ' entry per purchase order.
                    For Each drSelect As DataRow In dvSelectedPOs.Table.Select(bColumnName & compEqu & "1", "PurchaseOrderID")
                        If intPreviousPurchaseOrderID <> drSelect("PurchaseOrderID") Then
                            intPreviousPurchaseOrderID = CInt(drSelect("PurchaseOrderID"))

                            If arrAllSelectedPOs Is Nothing Then
                                ReDim Preserve arrAllSelectedPOs(0)
                            Else
                                ReDim Preserve arrAllSelectedPOs(arrAllSelectedPOs.GetUpperBound(0) + 1)
                            End If
                            arrAllSelectedPOs(arrAllSelectedPOs.Length - 1) = intPreviousPurchaseOrderID

                        End If

                    Next

                    If Not (arrAllSelectedPOs Is Nothing) AndAlso arrAllSelectedPOs.Length > 0 Then
                        Me.Cursor = Cursors.WaitCursor

                        ' Uses the same service call as the release-all handler but passes 2
                        ' instead of 1, and on success runs the same refresh sequence.
                        If oWS.ReverseReservedPO(arrAllSelectedPOs, CInt(2), cSession.LogedInEmployeeID, cSession.DealerCode) Then
                            MsgBox(msgSuccessUpdate, MsgBoxStyle.Information, msgTitle)
                            ListState()
                            lvwState.Items.Clear()
                            DisplayState(True, True)
                            ListDespatchPendingReservedPO()
                            chkSelectAll.Checked = False
                        Else
                            MsgBox("Release process was not completed successfully.", MsgBoxStyle.Information, msgTitle)
                        End If
                    Else
                        MsgBox(strMsg, MsgBoxStyle.Information, msgTitle)
                        Exit Sub
                    End If
                Else
                    MsgBox(strMsg, MsgBoxStyle.Information, msgTitle)
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, msgTitle)
            End Try
        Finally
            ' Restores the cursor whether the handler completed, exited early or hit an exception.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
