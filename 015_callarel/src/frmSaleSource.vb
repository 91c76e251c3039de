' Lists, adds, edits and deletes sale source records in a grid, and sends the edits back through a
' web service. On load the grid gets two text columns, the dealer's sale sources are fetched into
' mdsSaleSource, and the grid is bound to the DefaultView of its "tblSaleSource" table. Saving
' first checks that no committed row has a blank name. It then takes only the changed rows, stamps
' them with the logged-in employee, sends them to the service and reloads the whole list.
' Constraint names found in save errors are turned into plain messages for the user.
Option Compare Text
Imports Calritro.View.Common

Public Class frmSaleSource
    Inherits frmBase
    ''' <summary>
    ''' Holds the last DataSet loaded from the service. The grid edits its tblSaleSource table
    ''' through the DefaultView, which is how GetChanges in SaveChanges sees the user's edits.
    ''' </summary>
    Public mdsSaleSource As DataSet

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
        ' The uncommitted new row at the bottom of the grid is dropped without asking. Existing
        ' rows prompt first, with No as the default button, so pressing Enter keeps the row.
        If e.Row.IsNewRow = False Then
            Dim response As System.Windows.Forms.DialogResult
            response = MessageBox.Show("Do you want to delete this record ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If response = System.Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmSaleSource_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText("sale source", "")
            CreateGridColumnStyle()
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = True
            dgvResults.AllowUserToDeleteRows = True
            ' With auto-generation off, only the two columns added below are shown, whatever other
            ' columns the table holds.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]

            With dgvResults.Columns
                ' Clearing first stops columns from being added twice if this setup runs again.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 300, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindData()
        Try
            mdsSaleSource = LoadSaleSource()
            With mdsSaleSource.Tables("tblSaleSource").DefaultView()
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            ' Clearing DataSource first makes the grid drop the old view before it binds to the
            ' freshly loaded DataSet.
            dgvResults.DataSource = Nothing
            dgvResults.DataSource = mdsSaleSource.Tables("tblSaleSource").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function LoadSaleSource() As DataSet
        Try
            ' If the service call throws, the error is shown and the function returns Nothing.
            ' BindData then fails on the Tables access and shows a second message.
            LoadSaleSource = Common.oWS.SaleSourceList(0, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function CheckBlank() As Boolean
        Try
            Dim dgvr As DataGridViewRow
            For Each dgvr In dgvResults.Rows
                ' Cell 0 is the Name column, and a DBNull value counts as blank.
                If IIf(IsDBNull(dgvr.Cells(0).Value), "", dgvr.Cells(0).Value) = "" Then
                    ' The last grid row is skipped because it is the empty new-row placeholder.
                    ' For example, with 4 rows only indexes 0 to 2 are checked.
                    If dgvResults.Rows.Count <> dgvr.Index + 1 Then
                        mCommon.MsgBox("Name cannot be blank.", MsgBoxStyle.Information, "calritro connect")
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
            If CheckBlank() = False Then Exit Sub
            ' GetChanges returns Nothing when no row was added, modified or deleted, which leads
            ' to the "No changes" branch.
            Dim dsChanges As DataSet = mdsSaleSource.GetChanges()

            If Not dsChanges Is Nothing Then
                For Each dr As DataRow In dsChanges.Tables(0).Rows
                    ' Deleted rows are skipped because setting a field on a deleted DataRow
                    ' throws.
                    If Not dr.RowState = DataRowState.Deleted Then
                        dr.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    End If
                Next
                mdsSaleSource = Common.oWS.SaleSourceSave(dsChanges, cSession.DealerCode)
                MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' BindData fetches the list again from the service, replacing the DataSet just
                ' returned by the save. The grid then shows the server's state with no pending
                ' changes.
                BindData()
            Else
                MessageBox.Show("No changes found to save.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' A foreign-key failure means a deleted source is still referenced by sale orders, so
            ' the list is reloaded to bring the row back.
            If ex.Message.Contains("FK_tblSaleOrder_tblSaleSource") Then
                mCommon.MsgBox("Cannot delete sale source that are already been used.", MsgBoxStyle.Information, "calritro connect")
                LoadSaleSource()
                BindData()
            ElseIf ex.Message.Contains("CK_tblSaleSource_Name") Then
                ' No reload happens here, so the user's edits stay in the grid and the duplicate
                ' name can be corrected.
                mCommon.MsgBox("One or more sale source name(s) already exists.", MsgBoxStyle.Information, "calritro connect")
            Else
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

End Class
