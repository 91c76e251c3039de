' Maintains the dealer's employee categories in an editable grid bound to a DataSet fetched from
' the web service for cSession.DealerCode. On load, the grid columns are built first and then the
' data is bound, so the bound view finds the named columns already in place. Cell validation
' records the latest blank-name error in errothrown and ErrorMessage, and SaveChanges reads those
' before sending anything. Saving sends only the changed rows, then reloads the whole list from
' the service. Deleting is refused for categories flagged as having related records. Option
' Compare Text makes string comparisons such as the column-name and blank checks case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Public Class frmEmployeeCategory
    Inherits frmBase

#Region "variables"
    ''' <summary>
    ''' The default view of tblEmployeeCategory that the grid is bound to; it is replaced on every
    ''' reload.
    ''' </summary>
    Dim dvProduct As DataView
    Public mdsEmployeeCategory As DataSet
    ''' <summary>
    ''' Set by dgvResults_CellValidating and read by SaveChanges to stop a save while a blank name
    ''' is pending.
    ''' </summary>
    Private errothrown As Boolean = False
    Private ErrorMessage As String = ""
#End Region

#Region "Methods"

    Private Sub CreateGridColumnStyle()
        Try

            GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = True
            dgvResults.AllowUserToDeleteRows = True
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]

            With dgvResults.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Name", "Name", 200, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Description", "Description", 300, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                ' This column holds the flag that dgvResults_UserDeletingRow reads to decide
                ' whether a row may be deleted.
                .Add(AddDataGridViewColumn("bHasRelatedRecords", "bHasRelatedRecords", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub AddToGrid()
        Try
            mdsEmployeeCategory = LoadCustomerCategory()
            ' The view is opened for add, edit and delete so that grid edits flow into the
            ' DataSet, where GetChanges can find them.
            dvProduct = mdsEmployeeCategory.Tables("tblEmployeeCategory").DefaultView
            With dvProduct
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            ' The grid is detached before the new view is assigned, so it rebinds to the freshly
            ' loaded data.
            dgvResults.DataSource = Nothing
            dgvResults.DataSource = dvProduct
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Function LoadCustomerCategory() As DataSet
        Try
            Return Common.oWS.EmployeeCategoryList(cSession.DealerCode)
        Catch ex As Exception
            ' The exception is rethrown, so AddToGrid's handler is the one that shows the message.
            Throw ex
        End Try
    End Function


    Private Function CheckBlank() As Boolean
        Try
            For Each row As DataGridViewRow In dgvResults.Rows
                If Trim(IIf(IsDBNull(row.Cells(0).Value), "", row.Cells(0).Value)) = "" Then
                    ' The last grid row is skipped because it is the placeholder row from
                    ' AllowUserToAddRows. For example, with three rows, rows 0 and 1 are checked,
                    ' while a blank row 2 passes because Count 3 equals 2 + 1.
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
            If CheckBlank() = False Then
                Exit Sub
            End If
            If errothrown = False Then
                ' GetChanges returns Nothing when no row was added, edited or deleted, and that
                ' case leads to the "No Changes" branch.
                Dim changeSet As DataSet = mdsEmployeeCategory.GetChanges()
                If Not changeSet Is Nothing Then
                    ' The service result replaces the local DataSet, and AddToGrid then reloads
                    ' the list from the service anyway.
                    mdsEmployeeCategory = Common.oWS.EmployeeCategorySave(changeSet, cSession.DealerCode)
                    MessageBox.Show("Saved Successfully", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    AddToGrid()
                Else
                    MessageBox.Show("No Changes Found to Save", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            Else
                MessageBox.Show(ErrorMessage, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Events"

    Private Sub FillDefualts()
        CreateGridColumnStyle()
        AddToGrid()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmEmployeeCategory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillDefualts()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub

    Private Sub dgvResults_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating
        Try
            Dim headerText As String = dgvResults.Columns(e.ColumnIndex).Name
            If headerText = "Name" Then
                If Not dgvResults.Rows(e.RowIndex).IsNewRow Then
                    ' FormattedValue holds the text being committed, because the cell's Value is
                    ' not updated until validation passes.
                    If e.FormattedValue.ToString().Trim() = "" Then
                        dgvResults.Rows(e.RowIndex).ErrorText = " Name cannot be blank."
                        ErrorMessage = "Name cannot be blank."
                        errothrown = True
                    Else
                        errothrown = False
                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                    End If
                End If
                ' The new-row placeholder never shows an error, even if its name is blank.
                If dgvResults.Rows(e.RowIndex).IsNewRow Then
                    dgvResults.Rows(e.RowIndex).ErrorText = ""
                End If
            Else
                If Not dgvResults.Rows(e.RowIndex).IsNewRow Then
                    ' For cells outside the Name column, the row's already committed Name value is
                    ' checked. This uses ToString, so a DBNull Name reads as an empty string.
                    If dgvResults.Item("Name", e.RowIndex).Value.ToString().Trim() = "" Then
                        dgvResults.Rows(e.RowIndex).ErrorText = "Name cannot be blank."
                        ErrorMessage = "Name cannot be blank."
                        errothrown = True
                    End If
                End If
                If dgvResults.Rows(e.RowIndex).IsNewRow Then
                    dgvResults.Rows(e.RowIndex).ErrorText = ""
                    ' Leaving a column in the placeholder row clears the pending error flag.
                    errothrown = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_UserDeletingRow(sender As Object, e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvResults.UserDeletingRow
        If Not e.Row.IsNewRow Then
            Dim bHasRelatedRecords As Boolean
            ' If the value does not parse as a Boolean, TryParse leaves bHasRelatedRecords False
            ' and the deletion is allowed to proceed to the confirmation prompt.
            Boolean.TryParse(dgvResults.Rows(e.Row.Index).Cells("bHasRelatedRecords").Value.ToString, bHasRelatedRecords)

            If bHasRelatedRecords = True Then
                MessageBox.Show(TranslateText("Cannot delete this category as it is already assigned to users.", String.Empty), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Cancel = True
                Exit Sub
            End If

            ' Button2 is the default, so pressing Enter answers No and keeps the row.
            Dim result As DialogResult = MessageBox.Show("Are you sure want to delete this record ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If result = Windows.Forms.DialogResult.[No] Then
                e.Cancel = True
            End If
        End If
    End Sub
#End Region


End Class
