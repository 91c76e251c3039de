' Event handlers that act on the rows of dgvDetails, either the rows ticked through the bSelect
' column or the grid's current row, and then call the web service oWS to reject cancelled local
' credits, to complete, authorise, reject, open or cancel dealer returns, or to undo a pending
' return reject. Each batch handler follows the same path: read the DataView bound to dgvDetails,
' collect each distinct ID from the ticked rows, ask the user to confirm, call the service, then
' reload the list that matches lviCurrentItem.Tag and clear chkSelectAll. The reject handlers
' clear a form-level note field before showing a note dialog and pass that field to the service
' afterwards. Option Compare Text makes every string comparison in the file case-insensitive.
Option Compare Text

Imports callarel.mCommon
Imports Calritro.View.Common
Imports Calritro.View.Common.cSession

Partial Public Class frmManager
    Inherits ReportPageBase

#Region "Cancelled Local Credits"
    ''' <summary>
    ''' Serves four controls on the cancelled local credit and credit control screens, so the
    ''' permission it checks depends on which list lviCurrentItem.Tag shows, not on which control
    ''' raised the event.
    ''' </summary>
    Private Sub btnSale_Rejected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSale_Rejected.Click, tsmiSale_RejectCCP.Click, tsmiSale_AuthorisePending_Reject.Click, btnRejectCCP.Click
        Try
            Dim lngOrdersIDs() As Int32
            Dim intPreviousOrderID As Integer = 0
            Dim dr As DataRow
            Dim drSelected() As DataRow
            Dim dvDetails As DataView
            dvDetails = CType(dgvDetails.DataSource, DataView)

            ' DataTable.Select looks at every row in the table, ignoring the view's RowFilter, so
            ' a ticked row that the current filter hides still counts as selected and is still
            ' sent.
            If Not dvDetails.Table Is Nothing AndAlso dvDetails.Table.Select("bSelect=1").Length > 0 Then


                Dim emp As DataSet = New DataSet
                Dim Commands() As DataRow
                Dim FuncID As Integer

                emp = EmployeeFunction
                ' The two authorise-pending lists need the CreditControlReject right; every other
                ' list, such as the rejected lists, needs CreditControlRejectPending.
                If CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.AuthorisePendingCancelledLocalCredit_New Or CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.AuthorisePendingCreditControl Then
                    FuncID = CInt(SaleScreenRight.CreditControlReject)
                Else
                    FuncID = CInt(SaleScreenRight.CreditControlRejectPending)
                End If

                ' EmployeeFunction holds one row per function the logged-in employee may use, so
                ' finding no row whose FunctionID matches means the action is refused before
                ' anything is collected.
                Commands = emp.Tables(0).Select("FunctionID=" & FuncID)

                If Commands.Length > 0 Then
                Else
                    MsgBox("You don't have permission to reject selected orders.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If

                ' Sorting by SaleOrderID puts the rows of one order next to each other, so
                ' comparing each row with the previous ID is enough to drop duplicates. For
                ' example, ticked rows with IDs 9, 7, 7 are read as 7, 7, 9 and give the array {7,
                ' 9}.
                drSelected = dvDetails.Table.Select("bSelect=1", "SaleOrderID")
                For intIndex As Integer = 0 To drSelected.Length - 1
                    dr = drSelected(intIndex)
                    ' intPreviousOrderID starts at 0, so a row whose SaleOrderID is 0 never gets
                    ' into the array.
                    If intPreviousOrderID <> dr("SaleOrderID") Then
                        intPreviousOrderID = CInt(dr("SaleOrderID"))
                        ' The array grows by one slot for each new ID; the first ReDim creates it
                        ' with length 1, because until then it is Nothing and GetUpperBound would
                        ' throw.
                        If lngOrdersIDs Is Nothing Then
                            ReDim Preserve lngOrdersIDs(0)
                        Else
                            ReDim Preserve lngOrdersIDs(lngOrdersIDs.GetUpperBound(0) + 1)
                        End If
                        lngOrdersIDs(lngOrdersIDs.Length - 1) = intPreviousOrderID
                    End If
                Next
                If Not lngOrdersIDs Is Nothing AndAlso lngOrdersIDs.Length > 0 Then
                    ' Exit Sub inside the Try still runs the Finally block, so the cursor is reset
                    ' on every early exit.
                    If MessageBox.Show("Are you sure you want to reject selected orders?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then Exit Sub
                    ' The note is cleared before the dialog opens, so a note left over from an
                    ' earlier reject is never sent again unless the dialog sets a new one.
                    msInternalNote = ""
                    Dim objNote As frmSaleNote = New frmSaleNote
                    objNote.CalritroOwner = Me
                    objNote.bRejectNotes = True
                    objNote.StartPosition = FormStartPosition.CenterParent
                    objNote.ShowDialog()
                    objNote.Dispose()
                    ' The wait cursor is set only after the modal note dialog closes, so it is not
                    ' shown while the user types the note.
                    Me.Cursor = Cursors.WaitCursor

                    ' The call returns a Boolean. Only on True are the counts and the list
                    ' reloaded; on False the grid and its ticks stay as they are, so the user can
                    ' try again.
                    If oWS.SaleOrderReject(lngOrdersIDs, LogedInEmployeeID, msInternalNote, DealerCode) Then
                        MsgBox("Successfully updated.", MsgBoxStyle.Information, "calritro connect")
                        DisplayOnlyEffectedState(lviCurrentItem.Tag, True)
                        ' The reload follows the list on screen: unapproved sale orders for the
                        ' new authorise-pending list, rejected orders for both rejected lists,
                        ' pending credit control for its own list, and unapproved return orders
                        ' for any other list.
                        If CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.AuthorisePendingCancelledLocalCredit_New Then
                            ListSaleOrders(SaleOrderStatus.UnapprovedOrder, 1)
                            DisplayState(True, True)
                        ElseIf CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.RejectedCancelledLocalCredit OrElse CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.RejectedCancelledLocalCredit_New Then
                            ListRejectedOrders()
                        ElseIf CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.AuthorisePendingCreditControl Then
                            DisplayState(True, True)
                            ListPendingCreditControl()
                        Else
                            ListReturnSaleOrders(SaleOrderStatus.UnapprovedOrder, 1)
                        End If
                        chkSelectAll.Checked = False
                    Else
                        MsgBox("Reject process was not completed successfully.", MsgBoxStyle.Information, "calritro connect")
                    End If
                Else
                    MsgBox("Select orders to reject.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            Else
                MsgBox("Select orders to reject.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception, including one from the service call, ends the handler with its
            ' message alone; the Finally still restores the default cursor.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Dealer Return"
    ''' <summary>
    ''' Completes every distinct ticked dealer return in one call, using the same
    ''' sort-and-skip-duplicates collection as the sale order reject handler.
    ''' </summary>
    Private Sub btnpnlIncompleteDRComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnpnlIncompleteDRComplete.Click, tsmi__IncompleteDR_Complete.Click
        Try
            Dim lngDealerReturnIDs() As Int32
            Dim intPreviousID As Integer = 0
            Dim dr As DataRow
            Dim drSelected() As DataRow
            Dim dvDetails As DataView
            dvDetails = CType(dgvDetails.DataSource, DataView)

            If Not dvDetails.Table Is Nothing AndAlso dvDetails.Table.Select("bSelect=1").Length > 0 Then
                intPreviousID = 0
                drSelected = dvDetails.Table.Select("bSelect=1", "DealerReturnID")
                For intIndex As Integer = 0 To drSelected.Length - 1
                    dr = drSelected(intIndex)
                    If intPreviousID <> dr("DealerReturnID") Then
                        intPreviousID = CInt(dr("DealerReturnID"))
                        If lngDealerReturnIDs Is Nothing Then
                            ReDim Preserve lngDealerReturnIDs(0)
                        Else
                            ReDim Preserve lngDealerReturnIDs(lngDealerReturnIDs.GetUpperBound(0) + 1)
                        End If
                        lngDealerReturnIDs(lngDealerReturnIDs.Length - 1) = intPreviousID
                    End If
                Next
                If Not lngDealerReturnIDs Is Nothing AndAlso lngDealerReturnIDs.Length > 0 Then
                    If MessageBox.Show("Are you sure you want to complete selected orders?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then Exit Sub
                    Me.Cursor = Cursors.WaitCursor
                    Dim msErrorMessage As String = ""
                    ' The service gets msErrorMessage as an empty string, and on failure its text
                    ' is appended straight after the fixed message with no space between them.
                    If oWS.DealerReturnComplete(lngDealerReturnIDs, DealerReturnStatus.CompleteOrder, LogedInEmployeeID, msErrorMessage, DealerCode) Then
                        MsgBox("Successfully updated.", MsgBoxStyle.Information, "calritro connect")
                        ' The argument to ListDealerReturn picks the list: 1 for incomplete, 2 for
                        ' authorising-pending and 3 for rejected returns, the same mapping the
                        ' open handler uses.
                        ListDealerReturn(1)
                        DisplayOnlyEffectedState(lviCurrentItem.Tag, True)
                        chkSelectAll.Checked = False
                    Else
                        MsgBox("Complete process was not completed successfully." + msErrorMessage, MsgBoxStyle.Information, "calritro connect")
                    End If
                Else
                    MsgBox("Select orders to complete.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            Else
                MsgBox("Select orders to complete.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Authorises every distinct ticked dealer return and then reloads the authorising-pending list
    ''' (2), from which those returns are expected to drop out.
    ''' </summary>
    Private Sub btnDRAuthorisePendingAuthorise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDRAuthorisePendingAuthorise.Click, tsmi__AuthorisingPendingDR_Authorise.Click
        Try
            Dim lngDealerReturnIDs() As Int32
            Dim intPreviousID As Integer = 0
            Dim dr As DataRow
            Dim drSelected() As DataRow
            Dim dvDetails As DataView
            dvDetails = CType(dgvDetails.DataSource, DataView)

            If Not dvDetails.Table Is Nothing AndAlso dvDetails.Table.Select("bSelect=1").Length > 0 Then
                intPreviousID = 0
                drSelected = dvDetails.Table.Select("bSelect=1", "DealerReturnID")
                For intIndex As Integer = 0 To drSelected.Length - 1
                    dr = drSelected(intIndex)
                    If intPreviousID <> dr("DealerReturnID") Then
                        intPreviousID = CInt(dr("DealerReturnID"))
                        If lngDealerReturnIDs Is Nothing Then
                            ReDim Preserve lngDealerReturnIDs(0)
                        Else
                            ReDim Preserve lngDealerReturnIDs(lngDealerReturnIDs.GetUpperBound(0) + 1)
                        End If
                        lngDealerReturnIDs(lngDealerReturnIDs.Length - 1) = intPreviousID
                    End If
                Next
                If Not lngDealerReturnIDs Is Nothing AndAlso lngDealerReturnIDs.Length > 0 Then
                    If MessageBox.Show("Are you sure you want to authorise selected orders?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then Exit Sub
                    Me.Cursor = Cursors.WaitCursor
                    ' The call's result is not tested, so the success message appears whenever it
                    ' returns without throwing; a thrown error goes to the Catch and the list is
                    ' not reloaded.
                    oWS.DealerReturnUpdateStatus(lngDealerReturnIDs, DealerReturnStatus.AuthoriseOrder, LogedInEmployeeID, "", LogedInSiteID, LogedInWorkstationID, DealerCode)
                    MsgBox("Successfully updated.", MsgBoxStyle.Information, "calritro connect")
                    ListDealerReturn(2)
                    DisplayOnlyEffectedState(lviCurrentItem.Tag, True)
                    chkSelectAll.Checked = False
                Else
                    MsgBox("Select orders to authorise.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            Else
                MsgBox("Select orders to authorise.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Rejects the ticked dealer returns. The note comes from msRejectedNote, which is cleared
    ''' first and passed after the frmDealerReturnNote dialog closes.
    ''' </summary>
    Private Sub btnDRAuthorisePendingReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDRAuthorisePendingReject.Click, tsmi__AuthorisingPendingDR_Reject.Click
        Try
            Dim lngDealerReturnIDs() As Int32
            Dim intPreviousID As Integer = 0
            Dim dr As DataRow
            Dim drSelected() As DataRow
            Dim dvDetails As DataView
            dvDetails = CType(dgvDetails.DataSource, DataView)

            If Not dvDetails.Table Is Nothing AndAlso dvDetails.Table.Select("bSelect=1").Length > 0 Then
                intPreviousID = 0
                drSelected = dvDetails.Table.Select("bSelect=1", "DealerReturnID")
                For intIndex As Integer = 0 To drSelected.Length - 1
                    dr = drSelected(intIndex)
                    If intPreviousID <> dr("DealerReturnID") Then
                        intPreviousID = CInt(dr("DealerReturnID"))
                        If lngDealerReturnIDs Is Nothing Then
                            ReDim Preserve lngDealerReturnIDs(0)
                        Else
                            ReDim Preserve lngDealerReturnIDs(lngDealerReturnIDs.GetUpperBound(0) + 1)
                        End If
                        lngDealerReturnIDs(lngDealerReturnIDs.Length - 1) = intPreviousID
                    End If
                Next
                If Not lngDealerReturnIDs Is Nothing AndAlso lngDealerReturnIDs.Length > 0 Then
                    If MessageBox.Show("Are you sure you want to reject selected orders?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then Exit Sub
                    msRejectedNote = ""
                    Dim objNote As frmDealerReturnNote = New frmDealerReturnNote(True)
                    objNote.CalritroOwner = Me
                    objNote.StartPosition = FormStartPosition.CenterParent
                    objNote.ShowDialog()
                    objNote.Dispose()
                    Me.Cursor = Cursors.WaitCursor
                    ' Unlike the authorise call, this one passes the note text; the site,
                    ' workstation and dealer code are sent the same way in both.
                    oWS.DealerReturnUpdateStatus(lngDealerReturnIDs, DealerReturnStatus.RejectedOrder, LogedInEmployeeID, msRejectedNote, LogedInSiteID, LogedInWorkstationID, DealerCode)
                    MsgBox("Successfully updated.", MsgBoxStyle.Information, "calritro connect")
                    ListDealerReturn(2)
                    DisplayOnlyEffectedState(lviCurrentItem.Tag, True)
                    chkSelectAll.Checked = False
                Else
                    MsgBox("Select orders to reject.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            Else
                MsgBox("Select orders to reject.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Opens a single dealer return, the grid's current row, in frmDealerReturn. It is wired to the
    ''' Open control of all three dealer return lists, so the list to reload afterwards is chosen
    ''' from lviCurrentItem.Tag.
    ''' </summary>
    Private Sub btnpnlIncompleteDROpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnpnlIncompleteDROpen.Click, tsmi__IncompleteDR_Open.Click, btnDRAuthorisePendingOpen.Click, tsmi__AuthorisingPendingDR_Open.Click, btnRejectedDROpen.Click, tsmi__RejectedDR_Open.Click
        Try
            ' With no current cell there is no current row to read, so the handler stops here.
            If IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("No orders selected.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            Dim dvDetails As DataView
            Dim cmSales As CurrencyManager
            dvDetails = CType(dgvDetails.DataSource, DataView)

            If Not dvDetails.Table Is Nothing Then
                If dvDetails.Table.Rows.Count > 0 Then
                    ' The form's BindingContext gives the CurrencyManager for this view, and its
                    ' Current is the DataRowView at the binding position, that is, the row the
                    ' user is on, not the ticked rows.
                    cmSales = CType(Me.BindingContext(dvDetails), CurrencyManager)
                    Dim lngDealerReturnID As Int32 = CInt(CType(cmSales.Current, DataRowView)("DealerReturnID"))
                    ' Only an ID above 0 opens the form, so a row holding 0 does nothing and gives
                    ' no message.
                    If lngDealerReturnID > 0 Then
                        ' Opening is refused while the refresh flag is set, and FormLoaded stops a
                        ' second copy of frmDealerReturn from being opened over one already
                        ' loaded.
                        If bRefreshDataAfterSaleInProgress = True Then
                            MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If

                        If FormLoaded("frmDealerReturn") = True Then Exit Sub

                        If Not EmployeeAccessPermited(SaleScreenRight.DealerReturns, True) Then
                            Exit Sub
                        End If

                        Dim objDealerReturn As New callarel.frmDealerReturn
                        objDealerReturn.CalritroOwner = Me
                        objDealerReturn.DealerReturnRef = lngDealerReturnID.ToString()
                        objDealerReturn.OpenDealerReturn = True
                        ' ShowDialog blocks until the dealer return form closes, so the reload
                        ' below sees any change made in it.
                        objDealerReturn.ShowDialog()
                        If Not objDealerReturn Is Nothing Then
                            objDealerReturn.Dispose()
                        End If
                        ' 1, 2 and 3 match the incomplete, authorising-pending and rejected lists;
                        ' for any other tag no list is reloaded, but the counts are still updated.
                        If CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.IncompleteDealerReturns Then
                            ListDealerReturn(1)
                        ElseIf CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.AuthorisingPendingDealerReturns Then
                            ListDealerReturn(2)
                        ElseIf CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.RejectedDealerReturns Then
                            ListDealerReturn(3)
                        End If
                        DisplayOnlyEffectedState(lviCurrentItem.Tag, True)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Cancels one rejected dealer return, the current row, ignoring the bSelect ticks. It needs a
    ''' current cell and at least one selected grid row before it reads the ID.
    ''' </summary>
    Private Sub btnRejectedDRCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRejectedDRCancel.Click, tsmi__RejectedDR_Cancel.Click
        Try
            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("Select an order to cancel.", MsgBoxStyle.Information, "calritro connect")
            ElseIf IsNothing(dgvDetails.CurrentCell) Then
                MsgBox("Select an order to cancel.", MsgBoxStyle.Information, "calritro connect")
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("Select an order to cancel.", MsgBoxStyle.Information, "calritro connect")
            Else
                Dim dvDetails As DataView
                Dim cmSales As CurrencyManager
                dvDetails = CType(dgvDetails.DataSource, DataView)

                cmSales = CType(Me.BindingContext(dvDetails), CurrencyManager)
                Dim lngDealerReturnID As Int32 = CInt(CType(cmSales.Current, DataRowView)("DealerReturnID"))

                ' The service takes an array, so the single ID is wrapped in a one-element array.
                Dim lngDealerReturnIDs() As Int32
                ReDim Preserve lngDealerReturnIDs(0)

                lngDealerReturnIDs(lngDealerReturnIDs.Length - 1) = lngDealerReturnID

                If Not lngDealerReturnIDs Is Nothing AndAlso lngDealerReturnIDs.Length > 0 Then
                    If MessageBox.Show("Are you sure you want to cancel selected orders?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then Exit Sub
                    Me.Cursor = Cursors.WaitCursor
                    ' DealerReturnUpdateStatus with CancelOrder and an empty note; then the
                    ' rejected list (3) is reloaded.
                    oWS.DealerReturnUpdateStatus(lngDealerReturnIDs, DealerReturnStatus.CancelOrder, LogedInEmployeeID, "", LogedInSiteID, LogedInWorkstationID, DealerCode)
                    MsgBox("Successfully updated.", MsgBoxStyle.Information, "calritro connect")
                    ListDealerReturn(3)
                    DisplayOnlyEffectedState(lviCurrentItem.Tag, True)
                    chkSelectAll.Checked = False
                Else
                    MsgBox("Select an order to cancel.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Undoes the reject of the ticked rows. With an empty grid or no ticked row it returns
    ''' quietly, with no message.
    ''' </summary>
    Private Sub btnRejectundo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRejectundo.Click
        Try

            If dgvDetails.RowCount = 0 Then Exit Sub
            If CType(dgvDetails.DataSource, DataView).Table.Select("bSelect = 1 ").Length = 0 Then ' checks if rows are selected
                Exit Sub
            End If
            UndoRejectReturn()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds tblSavedData, one row for each ticked grid row with its pending reject quantity
    ''' negated, and reserves inventory for each of those rows. It then sends the table through
    ''' ReturnRejectUpdate and, when there are any, the pending inventory changes through
    ''' SaleOrderSave. Last, it reloads the confirmation-pending rejected list.
    ''' </summary>
    Private Sub UndoRejectReturn()
        Try
            Dim dtDetails As New DataTable("tblSavedData")

            dtDetails.Columns.Add(New DataColumn("SaleorderdetailID", Type.GetType("System.Int32")))
            dtDetails.Columns.Add(New DataColumn("RejectedQty", Type.GetType("System.Int32")))
            dtDetails.Columns.Add(New DataColumn("TrackableItemID", Type.GetType("System.Int32")))
            dtDetails.Columns.Add(New DataColumn("bRejectReturnITEM", Type.GetType("System.Boolean")))
            Dim rowNo As Integer = -1
            Dim bChecked As Boolean
            Dim SaleorderdetailID, SalesOrderID As Integer
            Dim PendingRejectQty As Integer
            Dim RejectConfirmedQty As Integer
            Dim ProductID As Integer
            Dim TrackingItemID As Integer
            Dim dr As DataRow
            ' The grid row index is used as an index into cm.List, which holds only while the grid
            ' rows stay in the same order as the bound view, with no extra new row in between.
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvDetails.DataSource), CurrencyManager)
            For Each dgvRow As DataGridViewRow In dgvDetails.Rows
                rowNo += 1
                ' A DBNull or 0 in bSelect counts as not ticked. OrElse stops the comparison with
                ' 0 from running on DBNull.
                bChecked = IIf(dgvDetails("bSelect", rowNo).Value Is DBNull.Value OrElse _
                                      dgvDetails("bSelect", rowNo).Value = 0, False, True)
                If bChecked = True Then
                    SaleorderdetailID = Integer.Parse(CType(cm.List.Item(rowNo), DataRowView)("SaleorderdetailID").ToString)
                    SalesOrderID = Integer.Parse(CType(cm.List.Item(rowNo), DataRowView)("SaleorderID").ToString)
                    PendingRejectQty = Integer.Parse(CType(cm.List.Item(rowNo), DataRowView)("PendingRejectQty").ToString)
                    ' Adding "" turns a DBNull into an empty string, and Val of an empty string is
                    ' 0, so a missing confirmed quantity reads as 0 and does not throw.
                    RejectConfirmedQty = Integer.Parse(Val(CType(cm.List.Item(rowNo), DataRowView)("RejectConfirmedQty").ToString & ""))
                    ' The same Val trick makes a missing TrackableItemID 0, which is what goes
                    ' into the table and to InventoryReserve.
                    TrackingItemID = Integer.Parse(Val(CType(cm.List.Item(rowNo), DataRowView)("TrackableItemID") & "").ToString)
                    ProductID = Integer.Parse(CType(cm.List.Item(rowNo), DataRowView)("ProductID").ToString)
                    dr = dtDetails.NewRow
                    dtDetails.Rows.Add(dr)
                    dr("SaleorderdetailID") = SaleorderdetailID
                    ' The quantity is sent negated to reverse the reject. For example, a pending
                    ' reject of 3 is sent as RejectedQty -3.
                    dr("RejectedQty") = PendingRejectQty * -1
                    dr("TrackableItemID") = TrackingItemID
                    ' bRejectReturnITEM is False on every row this method builds.
                    dr("bRejectReturnITEM") = False
                    ' Called once for each ticked row, with the pending quantity as a positive
                    ' number; the sign is flipped only in the RejectedQty column.
                    InventoryReserve(ProductID, PendingRejectQty, SalesOrderID, TrackingItemID, True)

                End If
            Next
            Dim dsInventoryChanges As New DataSet
            ' GetChanges returns Nothing when a table has no changes, and passing Nothing to Merge
            ' would throw, so each of the three tables is checked first.
            If dtInventoryClone.GetChanges() IsNot Nothing Then
                dsInventoryChanges.Merge(dtInventoryClone.GetChanges())
            End If
            If dtInventoryAuditUpdate.GetChanges() IsNot Nothing Then
                dsInventoryChanges.Merge(dtInventoryAuditUpdate.GetChanges())
            End If
            If dtInventoryAuditDetailUpdate.GetChanges() IsNot Nothing Then
                dsInventoryChanges.Merge(dtInventoryAuditDetailUpdate.GetChanges())
            End If
            Me.Cursor = cSession.BusyMousePointer
            Dim ds As New DataSet
            ds.Merge(dtDetails)
            ' The reject update is sent before the inventory save, and the inventory save is
            ' skipped when none of the three tables had changes.
            Dim rejectvaues As DataSet = oWS.ReturnRejectUpdate(ds, DealerCode)
            If dsInventoryChanges.GetChanges() IsNot Nothing Then
                rejectvaues = oWS.SaleOrderSave(dsInventoryChanges, LogedInSiteID, False, DealerCode)
            End If
            Me.Cursor = cSession.NormalMousePointer


            Me.Cursor = cSession.BusyMousePointer

            ' The list is reloaded only after both service calls, so it shows the undone rows with
            ' their new state.
            ListConfirmationPendingRejected()

            DisplayState(True, True)
            SelectCurrentStatus()
            Me.Cursor = cSession.NormalMousePointer

        Catch ex As Exception
            ' There is no Finally here, so the Catch restores the cursor itself before it shows
            ' the error.
            Me.Cursor = cSession.NormalMousePointer
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try

    End Sub
#End Region


End Class
