' Shows the call result records in an editable grid, and lets the user add, edit and delete them
' and save the changes through the shared web service client. On load, the campaign prospect
' status list is fetched first, because the grid's combo column is bound to it. The grid columns
' are then built and the call result table is bound. Saving checks the grid rows, takes only the
' changed rows of mdsCallResult, stamps each with the logged-in employee, sends them to the
' service and reloads from the server. Option Compare Text makes the blank-name string check
' case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Public Class frmCallResult
    ''' <summary>
    ''' Holds the dataset the grid is bound to. SaveChanges reads its pending changes, and BindData
    ''' replaces it on every reload.
    ''' </summary>
    Public mdsCallResult As DataSet
    ''' <summary>
    ''' Must be loaded before CreateGridColumnStyle runs, because the status combo column reads its
    ''' first table's DefaultView.
    ''' </summary>
    Private dsProspectList As DataSet
#Region "Local Function"
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)

            dgvResults.AllowUserToAddRows = True
            dgvResults.AllowUserToDeleteRows = True
            ' With auto-generation off, only the four columns defined below appear, whatever other
            ' fields the call result table holds.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The combo shows each status's Name but stores its CampaignProspectStatusID.
                ' ValidateBlank reads this value as cell index 2.
                .Add(mCommon.AddDataGridViewColumn("Prospect Status", "CampaignProspectStatusID", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, dsProspectList.Tables(0).DefaultView, "Name", "CampaignProspectStatusID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("ID", "CallResultID", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            End With
            ' The cast assumes TextColumn produces a DataGridViewTextBoxColumn. Input is capped at
            ' 60 characters for the name and 300 for the description.
            CType(dgvResults.Columns("Name"), DataGridViewTextBoxColumn).MaxInputLength = 60
            CType(dgvResults.Columns("Description"), DataGridViewTextBoxColumn).MaxInputLength = 300
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindData()
        Dim dvCallResult As DataView
        Try
            Dim dsResult As DataSet = GetCallReslutList()
            ' A failed fetch leaves the previous binding and mdsCallResult as they were.
            If dsResult Is Nothing Then
                Exit Sub
            End If
            mdsCallResult = dsResult
            dvCallResult = mdsCallResult.Tables("tblCallResult").DefaultView
            With dvCallResult
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            ' Clearing DataSource first makes the grid fully rebind to the new view, even after a
            ' save has replaced the dataset.
            dgvResults.DataSource = Nothing
            dgvResults.DataSource = dvCallResult
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function GetCallReslutList() As DataSet
        Dim ssSQL As String = ""
        Dim oAuth As New Calritro.View.Common.ws.cCalritroAuthentication

        Try

            oAuth.UserName = cSession.UserName
            oAuth.Password = cSession.Password
            ' The authentication header is stored on the shared Common.oWS client, so it stays in
            ' place for later calls made through that client.
            Common.oWS.cCalritroAuthenticationValue = oAuth
            Return Common.oWS.CallResultList(0, cSession.DealerCode)

        Catch ex As System.Web.Services.Protocols.SoapException
            ' SOAP faults with any other message show nothing, and the function still returns
            ' Nothing.
            If ex.Message.Contains("Authentication failed") Then
                MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf ex.Message.Contains("Please supply credentials") Then
                MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function ValidateBlank() As Boolean
        Dim dvRow As DataGridViewRow
        Try
            For Each dvRow In dgvResults.Rows
                ' DBNull is mapped to an empty string so the comparison cannot fail. The last row
                ' is skipped because it is the grid's new-row placeholder. For example, with Count
                ' 3, the row at index 2 passes since 3 = 2 + 1.
                If IIf(IsDBNull(dvRow.Cells(0).Value), "", dvRow.Cells(0).Value) = "" Then
                    If dgvResults.Rows.Count <> dvRow.Index + 1 Then
                        mCommon.MsgBox("Name cannot be blank.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                ElseIf IIf(IsDBNull(dvRow.Cells(2).Value), 0, dvRow.Cells(2).Value) = 0 Then
                    If dgvResults.Rows.Count <> dvRow.Index + 1 Then
                        mCommon.MsgBox("Prospect status cannot be blank.", MsgBoxStyle.Information, "calritro connect")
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
        Dim dsChanges As DataSet
        Dim mdrNewRow As DataRow
        Try
            ' Nothing is sent while any row apart from the placeholder lacks a name or a status.
            If ValidateBlank() = False Then
                Exit Sub
            End If

            ' GetChanges returns Nothing when no row has been added, modified or deleted, which
            ' leads to the no-changes message.
            dsChanges = mdsCallResult.GetChanges
            If dsChanges Is Nothing = False Then
                For Each mdrNewRow In dsChanges.Tables(0).Rows
                    ' Writing to a deleted row throws, so only added and modified rows get the
                    ' UpdatedEmployeeID stamp.
                    If mdrNewRow.RowState <> DataRowState.Deleted Then
                        mdrNewRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    End If
                Next
                ' Only the changed rows are sent. BindData then reloads the full list, replacing
                ' what the service returned.
                mdsCallResult = Common.oWS.CallResultSave(dsChanges, cSession.DealerCode)
                MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                BindData()
            Else
                MessageBox.Show("No changes found to save.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Server failures are recognised by the constraint name in the message. When the
            ' foreign key blocks a delete, the grid is reloaded so the rows removed locally come
            ' back. When a name is a duplicate, the grid keeps the user's edits so they can be
            ' corrected.
            If ex.Message.Contains("FK_tblCall_tblCallResult") Then
                mCommon.MsgBox("Cannot delete call result that are already been used.", MsgBoxStyle.Information, "calritro connect")
                BindData()
            ElseIf ex.Message.Contains("CK_tblCallResult_Name") Then
                mCommon.MsgBox("One or more call result name(s) already exists.", MsgBoxStyle.Information, "calritro connect")
            Else
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    Private Sub GetProspectStatusList()
        Try
            dsProspectList = Common.oWS.CampaignProspectStatusList(cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region "Form event"
    Private Sub frmCallResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = mCommon.TranslateText("call result", "")
            GetProspectStatusList()
            ' Without the status list the combo column cannot be built, so the grid is left with
            ' no columns or data.
            If dsProspectList Is Nothing Then
                Exit Sub
            End If
            CreateGridColumnStyle()
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Button event"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub dgvResults_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvResults.UserDeletingRow
        Dim msgBoxResult As DialogResult
        ' Removing the new-row placeholder needs no confirmation. For real rows, No is the default
        ' button, and answering No cancels the delete.
        If Not e.Row.IsNewRow Then
            msgBoxResult = MessageBox.Show("Do you want to delete this record ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If msgBoxResult = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

  
End Class
