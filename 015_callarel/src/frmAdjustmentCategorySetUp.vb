' Shows the current dealer's adjustment categories in an editable grid, with an account-code
' dropdown per row. Loading rebuilds the columns first and then binds the fetched table, locking
' the built-in categories. Saving sends only the rows changed since the last load, then reloads
' the grid from the service. Rows can be added or edited but not deleted through the grid. Because
' of Option Compare Text, the name checks in loadGrid ignore case.
Option Compare Text

Imports Calritro.View.Common

Public Class frmAdjustmentCategorySetUp
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAdjustmentCategorySetUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            loadGrid()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub loadGrid()
        Try
            ' Unbinding first lets formatgrids clear and rebuild the columns before the new table
            ' is attached, so repeated loads after saving start from a fresh layout.
            dgvAdjustmentCategory.DataSource = Nothing
            Dim dsAdjustmentCategory As DataSet
            formatgrids()
            dsAdjustmentCategory = Common.oWS.AdjustmentCategorySelect(cSession.DealerCode)
            dgvAdjustmentCategory.DataSource = dsAdjustmentCategory.Tables(0)
            For Each dr As DataGridViewRow In dgvAdjustmentCategory.Rows
                ' These three names ignore case under Option Compare Text, so "general" is also
                ' locked; a locked row's cells cannot be edited.
                If dr.Cells("Name").Value = "General" OrElse dr.Cells("Name").Value = "Internet Payment" OrElse dr.Cells("Name").Value = "Web Refund" Then
                    dr.ReadOnly = True
                End If
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub formatgrids()
        Dim dsAccount As DataSet
        ' Account codes for the debtors account type fill the dropdown in the Account Code column.
        dsAccount = Common.oWS.AccountCodeSelect("", CStr(enumAccTypeComboFromTable.vwDebtors), cSession.DealerCode)
        ' A blank entry with a DBNull ID goes in at position 0 so a category can show, or be set
        ' to, no account.
        Dim dr As DataRow = dsAccount.Tables(0).NewRow()
        dr("AccountCode") = ""
        dr("AccountCodeID") = DBNull.Value
        dsAccount.Tables(0).Rows.InsertAt(dr, 0)
        GridStyling(dgvAdjustmentCategory)
        dgvAdjustmentCategory.AllowUserToAddRows = True
        dgvAdjustmentCategory.AllowUserToDeleteRows = True
        ' With auto-generation off, only the three columns added below appear once the table is
        ' bound.
        dgvAdjustmentCategory.AutoGenerateColumns = False
        dgvAdjustmentCategory.MultiSelect = False
        dgvAdjustmentCategory.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvAdjustmentCategory.AllowUserToResizeColumns = True
        dgvAdjustmentCategory.RowHeadersWidth = 22
        dgvAdjustmentCategory.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgvAdjustmentCategory.ScrollBars = ScrollBars.Both

        dgvAdjustmentCategory.Columns.Clear()
        dgvAdjustmentCategory.Columns.Add(AddDataGridViewColumn("Name", "Name", 150, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvAdjustmentCategory.Columns.Add(AddDataGridViewColumn("Description", "Description", 330, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvAdjustmentCategory.Columns.Add(AddDataGridViewColumn("Account Code", "AccountCodeID", 200, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.ComboColumn, "", Nothing, dsAccount.Tables(0).DefaultView, "AccountCode", "AccountCodeID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

        ' These casts rely on the column names matching "Description" and "Name" as created above.
        DirectCast(dgvAdjustmentCategory.Columns("Description"), DataGridViewTextBoxColumn).MaxInputLength = 100
        DirectCast(dgvAdjustmentCategory.Columns("Name"), DataGridViewTextBoxColumn).MaxInputLength = 40

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' GetChanges returns Nothing when nothing was added, edited or deleted since the last
            ' load, so nothing is sent.
            If CType(dgvAdjustmentCategory.DataSource, DataTable).GetChanges Is Nothing Then Exit Sub

            For Each dr As DataGridViewRow In dgvAdjustmentCategory.Rows
                ' The last grid row is the empty new-row placeholder that AllowUserToAddRows
                ' provides; with 3 data rows, Count is 4 and index 3 is skipped.
                If dr.Index = dgvAdjustmentCategory.Rows.Count - 1 Then Exit For
                ' A DBNull name or one made only of spaces counts as empty; the first such row is
                ' selected and the save stops.
                If IIf(IsDBNull(dr.Cells("Name").Value), "", dr.Cells("Name").Value.ToString.Trim) = "" Then
                    mCommon.MsgBox("Please enter valid name(s).", MsgBoxStyle.Information, "calritro connect")
                    dgvAdjustmentCategory.Rows(dr.Index).Selected = True
                    Exit Sub
                End If
            Next

            Dim dsSave As New DataSet
            ' The changes come as a separate table, so the flag set below is only added to the
            ' outgoing copy, not to the bound table.
            dsSave.Tables.Add(CType(dgvAdjustmentCategory.DataSource, DataTable).GetChanges)

            For Each dr As DataRow In dsSave.Tables(0).Rows
                If dr.RowState = DataRowState.Added Then
                    dr("bValidForAccountIntegration") = True
                End If
            Next

            Common.oWS.AdjustmentCategoryUpdate(dsSave, cSession.DealerCode)
            ' Reloading replaces the bound table, so the grid reflects what the service now holds.
            loadGrid()
            mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Because this handler exists, bad cell values do not raise the grid's default error dialog.
    ''' </summary>
    Private Sub dgvAdjustmentCategory_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvAdjustmentCategory.DataError
    End Sub

    Private Sub dgvAdjustmentCategory_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvAdjustmentCategory.UserDeletingRow
        ' Cancelling here stops the Delete key from removing any row, even though
        ' AllowUserToDeleteRows is on.
        e.Cancel = True
    End Sub
End Class
