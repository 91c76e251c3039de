' A Windows Forms editor for customer categories. On load it sets up the grid columns, fetches the
' category DataSet from the web service and binds the grid to that table's default view. Cell
' validation records a shared error flag and message, and saving scans the grid again for blank
' names. Saving sends only the changed rows, each non-deleted one stamped with a type ID of 1,
' then reloads the grid. Option Compare Text makes the comparisons against "" below ignore case.
Option Compare Text

Imports Calritro.View.Common

Public Class frmCustomerCategory

    Private dvProduct As DataView
    Public mdsCustomerCategory As DataSet
    ''' <summary>
    ''' The CellValidating handler sets this flag and ErrorMessage, and SaveChanges reads them, so
    ''' they hold whatever the most recent validation left.
    ''' </summary>
    Private errothrown As Boolean = False
    Dim ErrorMessage As String = ""
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = True
            dgvResults.AllowUserToDeleteRows = True
            ' Columns are defined by hand below, so only Name and Description show, although the
            ' table also carries CustomerTypeID.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                .Clear()
                ' Name must stay the first column, because CheckBlank reads cell 0 and the
                ' validator looks the column up by the name "Name".
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 200, , False, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 300, , False, mCommon.GridColumnType.TextColumn))
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub AddToGrid()

        Try
            ' Each call fetches a fresh DataSet and replaces the one held, which discards any
            ' unsaved edits.
            mdsCustomerCategory = LoadCustomerCategory()
            dvProduct = mdsCustomerCategory.Tables("tblCustomerCategory").DefaultView
            With dvProduct
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            ' Clearing the source first makes the grid drop its old binding before it binds to the
            ' new view.
            dgvResults.DataSource = Nothing
            dgvResults.DataSource = dvProduct
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function LoadCustomerCategory() As DataSet
        Try
            Return Common.oWS.CustomerCategoryList(-1, "Customer", cSession.DealerCode)
        Catch ex As Exception
            ' The exception reaches the caller's handler, which in AddToGrid shows it in a message
            ' box.
            Throw ex
        End Try
    End Function
    Private Function CheckBlank() As Boolean
        Dim dr As DataGridViewRow
        Try
            For Each dr In dgvResults.Rows
                ' DBNull is treated as an empty name.
                If IIf(IsDBNull(dr.Cells(0).Value) = True, "", dr.Cells(0).Value) = "" Then
                    ' The last grid row is the blank placeholder for adding rows, so it is
                    ' skipped. For example, with 3 data rows Count is 4, and the placeholder at
                    ' index 3 gives 3 + 1 = 4, which matches Count.
                    If dgvResults.Rows.Count <> dr.Index + 1 Then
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
        Dim dsChanges As DataSet
        Dim dr As DataRow
        Try

            ' The blank-name scan runs first, and the flag from cell validation is checked only
            ' after it passes.
            If CheckBlank() = False Then
                Exit Sub
            End If
            If errothrown = False Then

                ' GetChanges gives Nothing when no row was added, edited or deleted, which leads
                ' to the "No Changes" message.
                dsChanges = mdsCustomerCategory.GetChanges
                If dsChanges IsNot Nothing Then
                    For Each dr In dsChanges.Tables("tblCustomerCategory").Rows
                        ' Fields of a deleted row cannot be written, so only added and modified
                        ' rows get the type ID.
                        If dr.RowState <> DataRowState.Deleted Then
                            dr("CustomerTypeID") = 1
                        End If

                    Next
                    ' The service's result replaces the held DataSet, and AddToGrid then reloads
                    ' it from the service again.
                    mdsCustomerCategory = Common.oWS.CustomerCategorySave(dsChanges, 1, cSession.DealerCode)

                    MessageBox.Show("Saved Successfully", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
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
    Private Sub frmCustomreCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillDefualts()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub
    Private Sub dgvResults_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating

        Try
            Select Case dgvResults.Columns(e.ColumnIndex).Name
                Case "Name"
                    ' Only real rows are flagged. The placeholder row is cleared below, so an
                    ' untouched new line never blocks a save.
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
                    ' Editing any other column re-checks that the row's Name is not blank, so a
                    ' nameless row is flagged even when Name is never touched.
                    If dgvResults.Rows(e.RowIndex).IsNewRow = False Then
                        If dgvResults("Name", e.RowIndex).Value.ToString.Trim = "" Then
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

    Private Sub dgvResults_UserDeletingRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvResults.UserDeletingRow

        If e.Row.IsNewRow = False Then

            ' The default button is No, so pressing Enter cancels the delete. Deleting the
            ' placeholder row skips this prompt.
            Dim getvalue = MessageBox.Show("Are you sure want to delete this record ?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If getvalue = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub
End Class
