' Drives the details grid of the blind stock take form: expanding and collapsing trackable header
' groups, cascading the select checkbox between header and child rows, sizing rows and loading the
' selected row into the edit controls. A trackable header and its children share a
' StockTakeDetailID, and trackable children also share a StockTakeItemID, so most steps find a
' group by filtering on those IDs. Selection changes go through dtDetailDisplay, the table behind
' the grid, and the grid is refreshed afterwards to show them. The selection handler sets
' iCurrentlySelectedDetailID and iCurrentlySelectedProductID and turns on btnApply only for a
' non-trackable header row, so Apply acts on the row last loaded. Option Compare Text makes string
' tests such as the Tag check against "MINUS" and the column name checks case-insensitive.
Option Compare Text

Partial Public Class frmBlindStockTake
    Inherits frmBase


    ''' <summary>
    ''' Any exception outside the inner bSelect Try, for example a Collaps cell whose Tag is
    ''' Nothing, reaches the empty outer Catch and is dropped without a message.
    ''' </summary>
    Private Sub dgvDetails_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick
        Try
            If e.RowIndex >= 0 Then
                If dgvDetails.Columns(e.ColumnIndex).Name = "Collaps" Then
                    ' Only a header row that is also trackable has child rows to toggle; clicks on
                    ' other rows in this column do nothing.
                    If dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value = True AndAlso dgvDetails.Rows(e.RowIndex).Cells("bTrackable").Value = True Then
                        Dim c As DataGridViewImageCell
                        c = dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex)
                        ' The Tag records the current state because the image value alone is not
                        ' compared; a header showing MINUS is expanded and is collapsed by this
                        ' click.
                        If c.Tag.ToString = "MINUS" Then
                            c.Value = PLUS
                            c.Tag = "PLUS"

                            'Collaps Child rows 
                            Dim dt As DataTable = DirectCast(dgvDetails.DataSource, DataView).Table

                            If dt Is Nothing = False Then
                                ' The ID goes through CInt, so the filter compares against a plain
                                ' integer; the result holds the header and every child row with
                                ' that detail ID.
                                Dim row As DataRow() = dt.Select("StockTakeDetailID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("StockTakeDetailID").Value), Nothing, DataViewRowState.CurrentRows)
                                If row IsNot Nothing AndAlso row.Length > 0 Then
                                    For Each rw As DataRow In row
                                        ' The bVisible flag is stored in the data rows as well as
                                        ' on the grid rows.
                                        rw("bVisible") = False
                                    Next
                                    Dim n As Integer
                                    ' The bound is the last row of the group, since Select also
                                    ' counts the header. For a header at grid row 5 with 3 children,
                                    ' Select returns 4 rows and n runs 5 to 8. Children must sit
                                    ' directly below their header in grid order, and each row is
                                    ' matched by detail ID before it is hidden.
                                    For n = e.RowIndex To dt.Select("StockTakeDetailID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("StockTakeDetailID").Value), Nothing, DataViewRowState.CurrentRows).Length + e.RowIndex - 1
                                        ' The header itself is skipped so the group stays
                                        ' reachable and can be expanded again.
                                        If CInt(dgvDetails.Rows(n).Cells("StockTakeDetailID").Value) = CInt(dgvDetails.Rows(e.RowIndex).Cells("StockTakeDetailID").Value) AndAlso CBool(dgvDetails.Rows(n).Cells("bHeader").Value) = False Then
                                            dgvDetails.Rows(n).Visible = False
                                        End If
                                    Next
                                End If
                            End If

                        Else
                            c.Value = MINUS
                            c.Tag = "MINUS"
                            'Expand child rows
                            Dim dt As DataTable = DirectCast(dgvDetails.DataSource, DataView).Table

                            If dt Is Nothing = False Then
                                Dim row As DataRow() = dt.Select("StockTakeDetailID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("StockTakeDetailID").Value), Nothing, DataViewRowState.CurrentRows)
                                If row IsNot Nothing AndAlso row.Length > 0 Then
                                    For Each rw As DataRow In row
                                        rw("bVisible") = True
                                    Next

                                    Dim n As Integer
                                    ' This walks the same range as the collapse loop, but without
                                    ' the header test, so the header row is set visible too, which
                                    ' it already is.
                                    For n = e.RowIndex To dt.Select("StockTakeDetailID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("StockTakeDetailID").Value), Nothing, DataViewRowState.CurrentRows).Length + e.RowIndex - 1
                                        If CInt(dgvDetails.Rows(n).Cells("StockTakeDetailID").Value) = CInt(dgvDetails.Rows(e.RowIndex).Cells("StockTakeDetailID").Value) Then
                                            dgvDetails.Rows(n).Visible = True
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If

                ' Clicking a checkbox applies the new value to related rows in dtDetailDisplay so
                ' a group stays consistent.
                If dgvDetails.Columns(e.ColumnIndex).Name = "bSelect" Then
                    Try
                        Me.Cursor = Cursors.WaitCursor
                        If dtDetailDisplay IsNot Nothing AndAlso dtDetailDisplay.Rows.Count > 0 Then
                            If dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value = True AndAlso dgvDetails.Rows(e.RowIndex).Cells("bTrackable").Value = True Then

                                If dgvDetails.Rows(e.RowIndex).Cells("bSelect").Value = True Then
                                    ' This message only informs the user; the rows it counts are
                                    ' left out by the filter below.
                                    If dtDetailDisplay.Select("StockTakeDetailID =" & dgvDetails.Rows(e.RowIndex).Cells("StockTakeDetailID").Value & "And bHeader = 0 And bDiscrepancyGenerated = 1", Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                                        mCommon.MsgBox("Discrepancy generated items will not be selected.", MsgBoxStyle.Information, "calritro connect")
                                    End If

                                    'mark child rows as checked if Parent row Selected by user
                                    For Each rw As DataRow In dtDetailDisplay.Select("StockTakeDetailID =" & dgvDetails.Rows(e.RowIndex).Cells("StockTakeDetailID").Value & " And bDiscrepancyGenerated = 0 And IsNull(DiscrepancyTypeID, 0) <> 0", Nothing, DataViewRowState.CurrentRows)
                                        rw("bSelect") = True
                                    Next
                                    dgvDetails.RefreshEdit()
                                    dgvDetails.Refresh()
                                Else
                                    ' Clearing a header clears every row in the group that has no
                                    ' generated discrepancy, whatever its type.
                                    For Each rw As DataRow In dtDetailDisplay.Select("StockTakeDetailID =" & dgvDetails.Rows(e.RowIndex).Cells("StockTakeDetailID").Value & " And bDiscrepancyGenerated = 0", Nothing, DataViewRowState.CurrentRows)
                                        rw("bSelect") = False
                                    Next
                                End If


                            ElseIf dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value = False AndAlso dgvDetails.Rows(e.RowIndex).Cells("bTrackable").Value = True Then
                                If dgvDetails.Rows(e.RowIndex).Cells("bSelect").Value = True Then
                                    If CBool(dgvDetails.Rows(e.RowIndex).Cells("bDiscrepancyGenerated").Value) = True Then
                                        mCommon.MsgBox("Discrepancy has been already generated for the selected item.", MsgBoxStyle.Information, "calritro connect")
                                        dgvDetails.Rows(e.RowIndex).Cells("bSelect").Value = False
                                        dgvDetails.RefreshEdit()
                                        dgvDetails.Refresh()
                                        ' Exit Sub inside the Try still runs the Finally, so the
                                        ' cursor is restored and the grid refreshed.
                                        Exit Sub
                                    End If
                                    ' A DBNull type goes through IIf as 0, so an unset type and a
                                    ' type of 0 both undo the tick without a message.
                                    If CInt(IIf(IsDBNull(dgvDetails.Rows(e.RowIndex).Cells("DiscrepancyTypeID").Value), 0, dgvDetails.Rows(e.RowIndex).Cells("DiscrepancyTypeID").Value)) = 0 Then
                                        dgvDetails.Rows(e.RowIndex).Cells("bSelect").Value = False
                                        dgvDetails.RefreshEdit()
                                        dgvDetails.Refresh()
                                        Exit Sub

                                    End If
                                    ' Child rows are grouped by StockTakeItemID here rather than
                                    ' by detail ID, so only the child rows of that item are
                                    ' ticked.
                                    For Each rw As DataRow In dtDetailDisplay.Select("StockTakeItemID =" & dgvDetails.Rows(e.RowIndex).Cells("StockTakeItemID").Value & "And bHeader = 0 And bDiscrepancyGenerated = 0 And IsNull(DiscrepancyTypeID, 0) <> 0", Nothing, DataViewRowState.CurrentRows)
                                        rw("bSelect") = True
                                    Next
                                    dgvDetails.RefreshEdit()
                                    dgvDetails.Refresh()
                                Else
                                    For Each rw As DataRow In dtDetailDisplay.Select("StockTakeItemID =" & dgvDetails.Rows(e.RowIndex).Cells("StockTakeItemID").Value & "And bHeader = 0 And bDiscrepancyGenerated = 0", Nothing, DataViewRowState.CurrentRows)
                                        rw("bSelect") = False
                                    Next
                                End If

                            ElseIf dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value = True AndAlso dgvDetails.Rows(e.RowIndex).Cells("bTrackable").Value = False Then
                                If dgvDetails.Rows(e.RowIndex).Cells("bSelect").Value = True Then
                                    If CBool(dgvDetails.Rows(e.RowIndex).Cells("bDiscrepancyGenerated").Value) = True Then
                                        mCommon.MsgBox("Discrepancy has been already generated for the selected product.", MsgBoxStyle.Information, "calritro connect")
                                        dgvDetails.Rows(e.RowIndex).Cells("bSelect").Value = False
                                        dgvDetails.RefreshEdit()
                                        dgvDetails.Refresh()
                                        Exit Sub
                                    End If
                                    If CInt(IIf(IsDBNull(dgvDetails.Rows(e.RowIndex).Cells("DiscrepancyTypeID").Value), 0, dgvDetails.Rows(e.RowIndex).Cells("DiscrepancyTypeID").Value)) = 0 Then
                                        dgvDetails.Rows(e.RowIndex).Cells("bSelect").Value = False
                                        dgvDetails.RefreshEdit()
                                        dgvDetails.Refresh()
                                        Exit Sub
                                    End If
                                    For Each rw As DataRow In dtDetailDisplay.Select("StockTakeDetailID =" & dgvDetails.Rows(e.RowIndex).Cells("StockTakeDetailID").Value & "And bHeader = 1 And bDiscrepancyGenerated = 0 And IsNull(DiscrepancyTypeID, 0) <> 0", Nothing, DataViewRowState.CurrentRows)
                                        rw("bSelect") = True
                                    Next
                                    dgvDetails.RefreshEdit()
                                    dgvDetails.Refresh()
                                Else
                                    For Each rw As DataRow In dtDetailDisplay.Select("StockTakeDetailID =" & dgvDetails.Rows(e.RowIndex).Cells("StockTakeDetailID").Value & "And bHeader = 1 And bDiscrepancyGenerated = 0", Nothing, DataViewRowState.CurrentRows)
                                        rw("bSelect") = False
                                    Next
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' The error is shown and Exit Sub leaves, but the Finally below still
                        ' resets the cursor.
                        mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
                        Exit Sub
                    Finally
                        Me.Cursor = Cursors.Default
                        dgvDetails.RefreshEdit()
                        dgvDetails.Refresh()
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub dgvDetails_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles dgvDetails.RowPrePaint
        ' This runs before every row paint, so the row height follows its current content, for
        ' example after a cell is wrapped or changed.
        dgvDetails.AutoResizeRow(e.RowIndex)
    End Sub


    Private Sub dgvDetails_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.SelectionChanged
        ' This guards an empty grid, where reading a selected row's cells would fail.
        If dgvDetails.Rows.Count <= 0 Then Exit Sub
        If dgvDetails.SelectedRows.Count > 0 Then
            Dim dgvRow As DataGridViewRow = dgvDetails.SelectedRows(0)
            ' Null cells become "" or 0 so the conversions below do not throw; a null bHeader
            ' becomes CBool(0), which is False.
            Dim sProductName As String = IIf(IsDBNull(dgvRow.Cells("ProductName").Value), "", dgvRow.Cells("ProductName").Value).ToString
            Dim iItemStatus As Integer = CInt(IIf(IsDBNull(dgvRow.Cells("ItemStatusID").Value), 0, dgvRow.Cells("ItemStatusID").Value))
            Dim iQuantity As Integer = CInt(IIf(IsDBNull(dgvRow.Cells("ScannedQty").Value), 0, dgvRow.Cells("ScannedQty").Value))
            Dim bHeader As Boolean = CBool(IIf(IsDBNull(dgvRow.Cells("bHeader").Value), 0, dgvRow.Cells("bHeader").Value))
            Dim bTrackable As Boolean = CBool(IIf(IsDBNull(dgvRow.Cells("bTrackable").Value), 0, dgvRow.Cells("bTrackable").Value))
            Dim iStockTakeDetailID As Integer = CInt(IIf(IsDBNull(dgvRow.Cells("StockTakeDetailID").Value), 0, dgvRow.Cells("StockTakeDetailID").Value))
            Dim iProductID As Integer = CInt(IIf(IsDBNull(dgvRow.Cells("ProductID").Value), 0, dgvRow.Cells("ProductID").Value))
            Dim sProductCode As String = CStr(IIf(IsDBNull(dgvRow.Cells("ProductCode").Value), "", dgvRow.Cells("ProductCode").Value))
            Dim iLocationID As Integer = CInt(IIf(IsDBNull(dgvRow.Cells("LocationID").Value), 0, dgvRow.Cells("LocationID").Value))


            ' Only a non-trackable header row can be edited here. Its quantity and status are
            ' loaded, and its IDs are stored for the Apply button.
            If bHeader = True And bTrackable = False Then
                lblDispalyScanedProductName.Text = sProductName
                txtQuantity.Text = CStr(iQuantity)
                cmbItemStatus.SelectedValue = CLng(iItemStatus)
                iCurrentlySelectedDetailID = iStockTakeDetailID
                iCurrentlySelectedProductID = iProductID
                btnApply.Enabled = True
            Else
                ' Any other row clears the stored IDs to 0 and disables Apply, so a stale row
                ' cannot be applied. The product name is still shown, and the status is reset to
                ' value 1.
                iCurrentlySelectedDetailID = 0
                iCurrentlySelectedProductID = 0
                btnApply.Enabled = False
                lblDispalyScanedProductName.Text = sProductName
                txtQuantity.Text = ""
                cmbItemStatus.SelectedValue = CLng(1)
            End If

            ' A location of 0, including a null one, leaves the location combo as it was.
            If iLocationID > 0 Then
                cmbLocation2.SelectedValue = iLocationID
            End If

            ' Header rows clear the trackable info label, while child rows leave its text
            ' unchanged.
            If bHeader = True Then
                lblTrackableInfo.Text = ""
            End If
        End If

    End Sub

End Class
