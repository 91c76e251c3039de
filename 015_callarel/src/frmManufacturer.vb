' Shows the current dealer's manufacturers in an editable grid with Name and Description columns,
' and saves added, edited and deleted rows back through the web service. On load, the column
' layout is built first and then the data set is fetched and bound through its table's default
' view. Cell validation sets a form-level error flag and message, which SaveChanges checks after
' its own scan for blank names. After a successful save the grid is reloaded from the service.
' Under Option Compare Text, string comparisons such as the column-name and blank checks ignore
' case.
Option Compare Text
Imports Calritro.View.Common
Public Class frmManufacturer
    Dim dvProduct As DataView
    Public mdsManufacturer As DataSet
    ''' <summary>
    ''' Written by dgvResults_CellValidating and read by SaveChanges, so a failed cell check blocks
    ''' saving until a later validation clears it.
    ''' </summary>
    Dim errothrown As Boolean = False
    Dim ErrorMessage As String = ""

    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = True
            dgvResults.AllowUserToDeleteRows = True
            ' Keeps binding in AddToGrid from adding a column for every field of the table, so
            ' only the columns created below appear.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                ' Clearing first means a repeated call rebuilds the two columns instead of
                ' appending duplicates.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 300, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AddToGrid()
        Try
            mdsManufacturer = LoadManufacturer()
            ' The table must be named tblManufacturer, otherwise this fails and the catch below
            ' shows the message.
            dvProduct = mdsManufacturer.Tables("tblManufacturer").DefaultView
            With dvProduct
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            ' Unbinding before rebinding makes the grid drop the previous view entirely when a
            ' reload replaces the data set.
            dgvResults.DataSource = Nothing ' This sets the data Source of your grid 
            dgvResults.DataSource = dvProduct ' This sets the data Source of your grid 
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function LoadManufacturer() As DataSet
        Try
            Return Common.oWS.ManufacturerList(0, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function CheckBlank() As Boolean
        Dim dgr As DataGridViewRow
        Try
            For Each dgr In dgvResults.Rows
                ' IIf evaluates both branches, and a DBNull name becomes "" so it counts as blank;
                ' the new-row placeholder's empty value also compares equal to "".
                If IIf(IsDBNull(dgr.Cells(0).Value), "", dgr.Cells(0).Value) = "" Then
                    ' The placeholder is always the last row because adding rows is allowed: with
                    ' 3 rows, index 2 gives Count 3 = 2 + 1 and is skipped, but a blank at index 1
                    ' stops the save.
                    If dgvResults.Rows.Count <> dgr.Index + 1 Then
                        ' Therefore, it's *not* the row for adding *new* stuff.
                        mCommon.MsgBox("Name cannot be blank.", MsgBoxStyle.Information, Nothing)
                        Return False
                    End If
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
        Return True
    End Function

    Private Sub SaveChanges()
        Dim saved As Boolean = False
        Try
            ' CheckBlank shows its own message, so returning here needs no further prompt.
            If CheckBlank() = False Then Exit Sub
            If errothrown = False Then
                ' GetChanges returns only added, modified and deleted rows, and Nothing when there
                ' are none, which leads to the "No Changes" branch.
                Dim mdsTemp As DataSet = mdsManufacturer.GetChanges
                If mdsTemp IsNot Nothing Then
                    mdsManufacturer = Common.oWS.ManufacturerSave(mdsTemp, cSession.DealerCode)
                    MessageBox.Show("Saved Successfully", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' This refetches the list and replaces mdsManufacturer again, so the grid
                    ' shows the server's current rows.
                    AddToGrid()
                    saved = True
                Else
                    MessageBox.Show("No Changes Found to Save", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show(ErrorMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch Ex As Exception
            Try
                ' The inner handlers choose the message by the type of exception this call raises.
                mCommon.GetCustomException(Ex)

            Catch ref As callarel.ReferenceException
                MessageBox.Show(ref.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Catch key As callarel.DuplicateKeyException
                MessageBox.Show(key.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Catch concurrency As callarel.ConcurrencyException
                MessageBox.Show(concurrency.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' A concurrency conflict reloads the grid, which discards the user's local edits.
                Me.AddToGrid()
            Catch excp As Exception
                ' Matches the foreign-key name in the original error, which is raised when a
                ' deleted manufacturer is still referenced by products.
                If Ex.Message.Contains("FK_tblProduct_tblManufacturer") Then
                    mCommon.MsgBox("Cannot delete manufacturer that are already been used.", MsgBoxStyle.Information, "salestar connect")
                Else
                    MessageBox.Show(excp.Message)
                End If
            End Try
        Finally
            ' Runs on every exit, but only acts after a successful save, so unsaved edits stay
            ' for the user to correct. After a successful save this acts on the reloaded set,
            ' which already has no pending changes.
            If saved AndAlso mdsManufacturer IsNot Nothing Then mdsManufacturer.RejectChanges()
        End Try
    End Sub

    Private Sub FillDefualts()
        CreateGridColumnStyle()
        AddToGrid()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmManufacturer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillDefualts()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub

    Private Sub dgvResults_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating
        Try
            ' Name validates the pending typed text; every other column validates the already
            ' stored Name of the same row.
            Dim headerText As String = dgvResults.Columns(e.ColumnIndex).Name
            If headerText = "Name" Then
                'Check for the new row
                If dgvResults.Rows(e.RowIndex).IsNewRow = False Then
                    If e.FormattedValue.ToString().Trim() = "" Then
                        dgvResults.Rows(e.RowIndex).ErrorText = " Name cannot be blank."
                        ErrorMessage = "Name cannot be blank."
                        errothrown = True
                    Else
                        ' One flag serves all rows, so a valid Name in any row clears an error set
                        ' by another row.
                        errothrown = False
                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                    End If
                End If
                If dgvResults.Rows(e.RowIndex).IsNewRow Then dgvResults.Rows(e.RowIndex).ErrorText = ""
            Else
                'Check for the new row 
                If dgvResults.Rows(e.RowIndex).IsNewRow = False Then
                    If dgvResults("Name", e.RowIndex).Value.ToString().Trim() = "" Then
                        dgvResults.Rows(e.RowIndex).ErrorText = "Name cannot be blank."
                        ErrorMessage = "Name cannot be blank."
                        errothrown = True
                    End If
                End If
                If dgvResults.Rows(e.RowIndex).IsNewRow Then
                    dgvResults.Rows(e.RowIndex).ErrorText = ""
                    ' Leaving the placeholder row clears the flag, because that row is never
                    ' saved.
                    errothrown = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvResults.UserDeletingRow
        If e.Row.IsNewRow = False Then
            ' The default button is No, so pressing Enter keeps the row; deleting the placeholder
            ' row needs no confirmation.
            Dim mSelection As DialogResult = MessageBox.Show("Are you sure want to delete this record ?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If mSelection = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

End Class
