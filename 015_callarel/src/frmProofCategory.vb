' A grid editor for the session dealer's proof categories. On load it sets the title, defines the
' columns, and binds a DataView over "tblProofCategory" as fetched from the web service. Save
' checks that names are filled in, then sends only the changed rows to the service and reloads.
' mdsProofCategory is the state that binding and saving share. If a save fails because a category
' is still referenced, the user is told and the grid is reloaded from the service.
Option Compare Text
Imports Calritro.View.Common
Public Class frmProofCategory
    ''' <summary>
    ''' Holds the dataset the grid edits through its DataView, so row changes are tracked here for
    ''' GetChanges. It is Nothing until a load succeeds.
    ''' </summary>
    Public mdsProofCategory As DataSet

#Region "Events"

    Private Sub frmProofCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = mCommon.TranslateText("proof category", "")
            CreateGridColumnStyle()
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub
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
        Dim dlgRes As DialogResult
        ' The blank new-row placeholder is removed without asking. Answering No cancels the
        ' delete, so the row stays in the DataView and is not sent as a deletion.
        If (e.Row.IsNewRow = False) Then
            dlgRes = MessageBox.Show("Do you want to delete this record ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If (dlgRes = System.Windows.Forms.DialogResult.No) Then
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

#Region "Methods"
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            With dgvResults
                .AllowUserToAddRows = True
                .AllowUserToDeleteRows = True
                ' With auto-generation off, only the two columns added below appear, not every
                ' column of the table.
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                With .Columns
                    ' Clearing first keeps a repeated call from adding duplicate columns.
                    .Clear()

                    .Add(mCommon.AddDataGridViewColumn("Name", "Name", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Description", "Description", 300, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                End With

            End With
        Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindData()
        Dim dv As DataView
        Try
            ' LoadProofCategory has already shown its own error when it returns Nothing. In that
            ' case the existing binding and dataset are left untouched.
            Dim dsLoaded As DataSet = LoadProofCategory()
            If dsLoaded Is Nothing Then Exit Sub
            mdsProofCategory = dsLoaded
            dv = mdsProofCategory.Tables("tblProofCategory").DefaultView
            With dv
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            ' Detaching first makes the grid drop its old columns' bindings before the new view is
            ' attached.
            dgvResults.DataSource = Nothing
            dgvResults.DataSource = dv
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Function LoadProofCategory() As DataSet
        Try
            Return Common.oWS.ProofCategoryList(0, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This is reached only when the service call threw.
        Return Nothing
    End Function

    Private Function CheckBlank() As Boolean
        Try
            For Each dgvr As DataGridViewRow In dgvResults.Rows()
                ' Cell 0 is the Name column, the first one added, and DBNull counts as blank. The
                ' last row is skipped because it is the add-row placeholder. For example, with 2
                ' data rows plus the placeholder, Count is 3, so indexes 0 and 1 are checked and
                ' index 2 is skipped.
                If (IIf(IsDBNull(dgvr.Cells(0).Value), "", dgvr.Cells(0).Value) = "") AndAlso (dgvResults.Rows.Count <> dgvr.Index + 1) Then
                    mCommon.MsgBox("Name cannot be blank.", vbInformation, "calritro connect")
                    Return False
                End If
            Next
        Catch ex As Exception
            ' After an error here the function still falls through to return True.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return True
    End Function

    Private Sub SaveChanges()
        Dim dsChanges As DataSet
        Try

            If Not CheckBlank() Then Exit Sub

            ' GetChanges returns Nothing when no row has been added, edited or deleted since the
            ' last load.
            dsChanges = mdsProofCategory.GetChanges()
            If dsChanges IsNot Nothing Then
                ' The service's returned dataset is held only briefly, because BindData below
                ' fetches a fresh copy and replaces it.
                mdsProofCategory = Common.oWS.ProofCategorySave(dsChanges, cSession.DealerCode)
                MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                BindData()
            Else
                MessageBox.Show("No changes found to save.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' The failure is recognised by the foreign-key constraint name in the message text,
            ' meaning a deleted category is still used by proofs.
            If ex.Message.Contains("FK_tblProof_tblProofCategory") Then
                mCommon.MsgBox("Cannot delete proof category that are already been used.", vbInformation, "calritro connect")
                LoadProofCategory()
                ' Rebinding reloads from the service, discarding all unsaved edits, including the
                ' rejected deletion.
                BindData()
            Else : MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub
#End Region

End Class
