' Edits the dealer's lead sources in a grid. On load it builds two fixed columns, fetches the list
' through oWS and binds the table's default view, so rows can be added, edited and deleted in
' place. Saving checks for blank names, stamps the logged-in employee on changed rows and sends
' only those rows back, then reloads. Database constraint failures are spotted by constraint name
' in the exception text and shown as plain messages.
Option Compare Text
Imports Calritro.View.Common
Public Class frmLeadSource
    ''' <summary>
    ''' Holds the dataset whose change tracking SaveChanges reads through GetChanges. BindData
    ''' replaces it with a fresh load, which also discards any pending edits.
    ''' </summary>
    Public mdsLeadSource As DataSet


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub dgvResults_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvResults.UserDeletingRow
        ' The placeholder row for new entries is skipped, so removing it never prompts. Because No
        ' is the default button, pressing Enter cancels the delete.
        If Not e.Row.IsNewRow = True Then
            Dim yourResult As DialogResult
            yourResult = MessageBox.Show("Do you want to delete this record ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If yourResult = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmLeadSource_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = TranslateText("lead source", "")

            ' The grid does not generate its own columns, so these must exist before BindData
            ' attaches the data source.
            CreateGridColumnStyle()
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            With dgvResults
                .AllowUserToAddRows = True
                .AllowUserToDeleteRows = True
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End With
            With dgvResults.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 60, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 300, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 300, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindData()
        Try
            mdsLeadSource = LoadLeadSource()
            ' LoadLeadSource returns Nothing after it has shown its error. In that case the grid
            ' keeps whatever it was bound to before.
            If mdsLeadSource Is Nothing Then Exit Sub
            Dim dvTable As DataView = mdsLeadSource.Tables("tblLeadSource").DefaultView
            With dvTable
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            ' Clearing the source first makes the grid drop the old view before the new one is
            ' attached.
            dgvResults.DataSource = Nothing
            dgvResults.DataSource = dvTable
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function LoadLeadSource() As DataSet
        Try
            ' The list is limited to the current session's dealer.
            Return oWS.LeadSourceList(0, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function CheckBlank() As Boolean
        Try
            For Each grow As DataGridViewRow In dgvResults.Rows
                ' IIf evaluates both branches, but neither one can throw here. A DBNull in the
                ' first column (Name) counts as an empty string.
                If IIf(IsDBNull(grow.Cells(0).Value) = True, "", grow.Cells(0).Value) = "" Then
                    ' The last grid row is the new-row placeholder and is always blank, so it is
                    ' skipped. For example, with three records plus the placeholder, Count is 4
                    ' and the placeholder's Index is 3, so 3 + 1 = 4 and that row is ignored.
                    If Not dgvResults.Rows.Count = grow.Index + 1 Then
                        Call MsgBox("Name cannot be blank.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return True
    End Function

    Private Sub SaveChanges()
        Try
            If Not CheckBlank() Then Exit Sub
            ' GetChanges holds only added, modified and deleted rows, or Nothing when there are
            ' none.
            Dim dtsValue As DataSet = mdsLeadSource.GetChanges
            If Not dtsValue Is Nothing Then
                For Each drow As DataRow In dtsValue.Tables(0).Rows
                    ' Writing to a deleted row raises an error, so only added and modified rows
                    ' get the employee stamp.
                    If Not drow.RowState = DataRowState.Deleted Then
                        drow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    End If
                Next

                ' The dataset returned by the service is stored, but BindData then replaces it
                ' with a fresh load.
                mdsLeadSource = oWS.LeadSourceSave(dtsValue, cSession.DealerCode)

                Call MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                BindData()

            Else
                Call MessageBox.Show("No changes found to save.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' A foreign-key violation means the deleted lead source is still referenced. Reloading
            ' brings the rows back and throws away the pending edits.
            If ex.Message.Contains("FK_tblTemp_tblLeadSource") = True Then
                Call MsgBox("Cannot delete lead source that are already been used.", MsgBoxStyle.Information, "calritro connect")
                LoadLeadSource()
                BindData()
            ElseIf ex.Message.Contains("CK_tblLeadSource_Name") = True Then
                Call MsgBox("One or more lead source name(s) already exists.", MsgBoxStyle.Information, "calritro connect")
            Else
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If
        End Try
    End Sub

End Class
