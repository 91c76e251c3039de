' A form that lists suspended reasons in an editable grid and saves the user's edits. On load it
' styles the grid with two columns, then binds it to the default view of the table
' "tblSuspendedReason" fetched by SuspendedReasonList. On save, pending edits are committed and
' rows with a blank name are refused. Only the changed rows from GetChanges are sent to
' SuspendedReasonUpdate, after which the grid is reloaded.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon

Public Class frmSuspendedReason

    ''' <summary>
    ''' The dataset behind the grid. It is replaced on every BindData, and GetChanges on it decides
    ''' whether a save sends anything.
    ''' </summary>
    Public mdsSuspendedReason As DataSet

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmSuspendedReason_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Set the form text
            Me.Text = mCommon.TranslateText("suspended reason", "")

            'Create Column Styles
            CreateGridColumnStyle()

            'Bind to the grid
            BindData()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            'Grid Styling
            mCommon.GridStyling(dgvResults)

            ' Adding rows puts a placeholder new row at the end of the grid, which CheckBlank
            ' deliberately skips.
            dgvResults.AllowUserToAddRows = True
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                ' Clearing first means a second call rebuilds the two columns instead of appending
                ' duplicates.
                .Clear()
                .Add(AddDataGridViewColumn("Name", "Name", 200, _
                                          DataGridViewContentAlignment.MiddleLeft, _
                                          False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                          DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, _
                                          60, Nothing))

                .Add(AddDataGridViewColumn("Description", "Description", 300, _
                                         DataGridViewContentAlignment.MiddleLeft, _
                                         False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", _
                                         DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, _
                                         300, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function CheckBlank() As Boolean
        Try
            'Check for blank name
            For Each drv As DataGridViewRow In dgvResults.Rows
                ' Cell 0 is the Name column because it is added first. Null becomes "" before the
                ' comparison, and under Option Compare Text the comparison ignores case.
                If IIf(IsDBNull(drv.Cells(0).Value), "", drv.Cells(0).Value) = "" Then
                    ' Skips only the last row, the placeholder. For example, with 3 grid rows the
                    ' placeholder has index 2, and Count 3 = 2 + 1, so it is not checked.
                    If Not dgvResults.Rows.Count = drv.Index + 1 Then
                        mCommon.MsgBox("Name cannot be blank.", MsgBoxStyle.Information, "salestar connect")
                        Return False

                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return True
    End Function

    Private Function LoadLeadSource() As DataSet
        Try
            ' The result goes to the function name. If the call throws, Exit Function leaves the
            ' result as Nothing.
            LoadLeadSource = oWS.SuspendedReasonList(0, "", cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function

    Private Sub BindData()
        Try
            mdsSuspendedReason = LoadLeadSource()

            ' Binding the table's default view, with new, delete and edit allowed, lets grid
            ' changes flow straight into mdsSuspendedReason.
            Dim dvWO As DataView = mdsSuspendedReason.Tables("tblSuspendedReason").DefaultView
            With dvWO
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With

            ' Setting the source to Nothing first makes the grid rebind even when the new view
            ' looks equivalent.
            dgvResults.DataSource = Nothing
            dgvResults.DataSource = dvWO

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Save Changes
    Private Sub SaveChanges()
        Try
            ' EndEdit commits the open cell, and EndCurrentEdit pushes the current row into the
            ' DataTable so that GetChanges sees it. The placeholder new row is left alone, so no
            ' empty row is created.
            dgvResults.EndEdit()
            If dgvResults.CurrentRow IsNot Nothing AndAlso Not dgvResults.CurrentRow.IsNewRow Then Me.BindingContext(dgvResults.DataSource).EndCurrentEdit()
            If CheckBlank() = False Then Exit Sub

            ' GetChanges returns Nothing when no rows were added, modified or deleted, which leads
            ' to the "No changes" branch.
            Dim dsChanges As DataSet = mdsSuspendedReason.GetChanges
            If Not dsChanges Is Nothing Then
                ' The returned dataset replaces the local one, but BindData then fetches the list
                ' again and overwrites it.
                mdsSuspendedReason = oWS.SuspendedReasonUpdate(dsChanges, cSession.DealerCode)
                MessageBox.Show("Successfully saved.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                BindData()
            Else
                MessageBox.Show("No changes found to save.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
