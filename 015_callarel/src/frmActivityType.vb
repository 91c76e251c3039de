' Shows the dealer's activity types in an editable grid and saves edits back through the web
' service. On load, the grid columns are built first, and then the DataSet is fetched and bound
' through its table's DataView. Saving sends only the DataSet's pending changes. Validation is
' split between two checks: cell validation sets a form-wide error flag and message that
' SaveChanges reads, and a whole-grid blank-name scan runs just before saving.
Option Compare Text

Imports Calritro.View.Common

Public Class frmActivityType
    Private dvProduct As DataView
    Public mdsActivityType As DataSet
    ''' <summary>
    ''' Set and cleared by dgvResults_CellValidating and cleared on a confirmed delete. While True,
    ''' SaveChanges shows ErrorMessage instead of saving.
    ''' </summary>
    Private errothrown As Boolean = False
    Private ErrorMessage As String = ""

    Private Sub CreateGridColumnStyle()
        Try
            ' AutoGenerateColumns is off, so only the columns added below appear. CheckBlank reads
            ' cell index 0 and CellValidating looks up "Name", so the Name column must stay first
            ' and keep that name.
            mCommon.GridStyling(dgvResults) : dgvResults.AllowUserToAddRows = True : dgvResults.AllowUserToDeleteRows = True : dgvResults.AutoGenerateColumns = False : dgvResults.MultiSelect = False : dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvResults.Columns
                ' Clearing first means a repeated call does not duplicate the columns.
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
            ' Fetches a fresh DataSet and replaces the current one, which discards any unsaved
            ' grid edits. If the table name below is absent, the lookup fails and the catch
            ' reports it.
            mdsActivityType = LoadActivityType()
            dvProduct = mdsActivityType.Tables("tblActivityType").DefaultView
            With dvProduct
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            ' Detaches the old view before binding the new one.
            dgvResults.DataSource = Nothing
            dgvResults.DataSource = dvProduct
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function LoadActivityType() As DataSet
        Try
            ' Errors are rethrown to the caller, so here they surface in AddToGrid's message box.
            LoadActivityType = Common.oWS.ActivityTypeList(0, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns False at the first row whose Name cell is DBNull or empty, skipping the last grid
    ''' row, which is the new-row placeholder while AllowUserToAddRows is on. Example: with 2 data
    ''' rows, Count is 3; a blank name at index 1 fails because 3 &lt;&gt; 2, but index 2 is
    ''' skipped.
    ''' </summary>
    Private Function CheckBlank() As Boolean
        Dim row As DataGridViewRow
        Try
            For Each row In dgvResults.Rows
                If IIf(IsDBNull(row.Cells(0).Value) = True, "", row.Cells(0).Value) = "" Then
                    If dgvResults.Rows.Count <> row.Index + 1 Then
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
        Try
            ' The blank scan runs before the flag check, so a blank name is reported even if the
            ' flag was cleared.
            If CheckBlank() = False Then Exit Sub
            If errothrown = False Then
                Dim ds As DataSet
                ' GetChanges returns Nothing when no row was added, edited or deleted, which leads
                ' to the "No Changes" branch.
                ds = mdsActivityType.GetChanges
                If ds Is Nothing = False Then
                    mdsActivityType = Common.oWS.ActivityTypeSave(ds, cSession.DealerCode)
                    MessageBox.Show("Saved Successfully", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' AddToGrid refetches and reassigns mdsActivityType, so the DataSet returned
                    ' by the save is replaced by a fresh load.
                    AddToGrid()
                Else
                    MessageBox.Show("No Changes Found to Save", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show(ErrorMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub FillDefualts()
        CreateGridColumnStyle()
        AddToGrid()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmActivityType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillDefualts()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub

    ''' <summary>
    ''' For the Name column, a blank edited value sets the flag and a non-blank one clears it. For
    ''' other columns, a blank stored Name sets the flag but never clears it. The flag is shared by
    ''' the whole form, so a valid name on any row clears an error raised by another row.
    ''' </summary>
    Private Sub dgvResults_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating
        Try
            Select Case dgvResults.Columns(e.ColumnIndex).Name
                Case "Name"
                    If dgvResults.Rows(e.RowIndex).IsNewRow = False Then
                        If e.FormattedValue.ToString.Trim = "" Then
                            dgvResults.Rows(e.RowIndex).ErrorText = " Name cannot be blank."
                            ErrorMessage = "Name cannot be blank."
                            errothrown = True
                        Else
                            errothrown = False
                            dgvResults.Rows(e.RowIndex).ErrorText = ""
                        End If
                    End If
                    If dgvResults.Rows(e.RowIndex).IsNewRow = True Then
                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                    End If
                Case Else
                    If dgvResults.Rows(e.RowIndex).IsNewRow = False Then
                        If dgvResults.Item("Name", e.RowIndex).Value.ToString.Trim = "" Then
                            dgvResults.Rows(e.RowIndex).ErrorText = "Name cannot be blank."
                            ErrorMessage = "Name cannot be blank."
                            errothrown = True
                        End If
                    End If
                    If dgvResults.Rows(e.RowIndex).IsNewRow = True Then
                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                        errothrown = False
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only real rows ask for confirmation, with No as the default. Confirming clears the shared
    ''' error flag, so a pending blank-name error no longer blocks saving.
    ''' </summary>
    Private Sub dgvResults_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvResults.UserDeletingRow
        Dim rs As System.Windows.Forms.DialogResult
        If e.Row.IsNewRow = False Then
            rs = MessageBox.Show("Are you sure want to delete this record ?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If rs = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            Else
                errothrown = False
            End If
        End If
    End Sub
End Class
