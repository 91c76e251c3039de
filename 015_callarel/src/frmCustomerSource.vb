' Lets the user view and edit the dealer's customer sources in a grid and send the edits back
' through the web service in Common.oWS. On load, LoadCustomerSourse fetches the set into
' mdsCustomerSource, AddToGrid binds the grid to its first table's default view, and
' CreateGridColumnStyle rebuilds the columns, including a combo column fed by the customer type
' list. Cell validation records blank-name problems in errothrown and ErrorMessage. SaveChanges
' checks those together with CheckBlank before sending only the changed rows. A successful save
' replaces mdsCustomerSource, and btnSave_Click detects this by reference to reload and rebind.
Option Compare Text
Option Explicit On

Imports callarel.mCommon
Imports Calritro.View.Common

Public Class frmCustomerSource

    ''' <summary>
    ''' Default view of the tblCustomerSource table; AddToGrid resets its new, delete and edit
    ''' permissions on every rebind.
    ''' </summary>
    Private dvProduct As DataView

    ''' <summary>
    ''' Holds the set currently shown. It is replaced by each load and by each successful
    ''' SourceUpdate, and btnSave_Click compares its reference before and after SaveChanges.
    ''' </summary>
    Public mdsCustomerSource As DataSet
    ''' <summary>
    ''' Holds the outcome of the most recent cell validation only: a later validation of a non-blank
    ''' Name or CustomerType cell in any row resets it to False. SaveChanges refuses to send while
    ''' it is True.
    ''' </summary>
    Private errothrown As Boolean = False
    ''' <summary>
    ''' Message that SaveChanges shows when errothrown is set; it keeps the text of the last blank
    ''' cell found.
    ''' </summary>
    Private ErrorMessage As String = ""


    ''' Function to get the customer types and return a datatable

    Private Function CustomerTypeS() As DataTable
        Dim dtCalLTypes As DataTable
        Try
            ' Only the first table of the returned set is used, and it is fetched from the server
            ' again each time the columns are rebuilt.
            dtCalLTypes = Common.oWS.CustomerTypeList(0, False, False, cSession.DealerCode).Tables(0)
            Return dtCalLTypes
        Catch ex As Exception
            ' Failures reach CreateGridColumnStyle, whose handler shows them in a message box.
            Throw ex
        End Try
    End Function

    ''' Function to create the column_styles of the grid

    Private Sub CreateGridColumnStyle()
        Try
            GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = True
            dgvResults.AllowUserToDeleteRows = True
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvResults.Columns
                ' Clear discards any columns the grid generated when AddToGrid bound it earlier in
                ' the load sequence.
                .Clear()
                ' Combo column: the type list from CustomerTypeS is passed as its source, together
                ' with that list's Name and CustomerTypeID columns.
                .Add(AddDataGridViewColumn("Customer Type", "CustomerTypeID", _
                                                                150, _
                                                                DataGridViewContentAlignment.MiddleLeft, _
                                                                False, _
                                                                GridColumnType.ComboColumn, _
                                                                "", _
                                                                Nothing, _
                                                                CustomerTypeS.DefaultView, _
                                                                "Name", _
                                                                "CustomerTypeID", _
                                                                DataGridViewColumnSortMode.Automatic, _
                                                                0, _
                                                                Nothing, _
                                                                False, _
                                                                -1, _
                                                                True, _
                                                                0, _
                                                                Nothing))
                ' Name must stay the second column, because CheckBlank reads it by position as
                ' Cells(1); inserting a column before it changes what CheckBlank checks.
                .Add(AddDataGridViewColumn("Name", "Name", _
                                                                150, _
                                                                DataGridViewContentAlignment.MiddleLeft, _
                                                                False, _
                                                                GridColumnType.TextColumn, _
                                                                "", _
                                                                Nothing, _
                                                                Nothing, _
                                                                "", _
                                                                "", _
                                                                DataGridViewColumnSortMode.Automatic, _
                                                                0, _
                                                                Nothing, _
                                                                False, _
                                                                -1, _
                                                                True, _
                                                                0, _
                                                                Nothing))

                .Add(AddDataGridViewColumn("Description", "Description", _
                                                                275, _
                                                                DataGridViewContentAlignment.MiddleLeft, _
                                                                False, _
                                                                GridColumnType.TextColumn, _
                                                                "", _
                                                                Nothing, _
                                                                Nothing, _
                                                                "", _
                                                                "", _
                                                                DataGridViewColumnSortMode.Automatic, _
                                                                0, _
                                                                Nothing, _
                                                                False, _
                                                                -1, _
                                                                True, _
                                                                0, _
                                                                Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    '''Function to Load CustomerSourse table from the server database to the Dataset mdsCustomerSource

    Private Function LoadCustomerSourse()
        Try
            ' Callers rely only on this assignment; the function itself returns Nothing.
            mdsCustomerSource = Common.oWS.SourceList(0, 0, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' Function to add the rows of CustomerSource to DataView

    Private Sub AddToGrid()
        Try
            dvProduct = mdsCustomerSource.Tables("tblCustomerSource").DefaultView

            With dvProduct
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True

            End With

            ' Detaching first drops the grid's old binding before the new view is assigned.
            dgvResults.DataSource = Nothing
            ' The grid binds the first table's default view, while the permissions above were set
            ' on tblCustomerSource's view; they reach the grid only when that table is the first
            ' one.
            dgvResults.DataSource = mdsCustomerSource.Tables(0).DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' Function to Load necessary subroutine for form load

    Private Sub frmCustomreSource_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Order matters: data must be loaded before AddToGrid reads mdsCustomerSource, and
        ' CreateGridColumnStyle runs last so that its Clear removes the columns generated by the
        ' initial binding. An exception from loading escapes this handler uncaught.
        LoadCustomerSourse()
        AddToGrid()
        CreateGridColumnStyle()
    End Sub


    ''' function to save the changes in the dataset to the server database

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Dim dsShown As DataSet = mdsCustomerSource
        SaveChanges()
        ' Only a save replaces the set; a refused one (blank name or flagged cell) keeps the grid
        ' and its pending edits. If SaveChanges throws, the reload is skipped.
        If mdsCustomerSource Is dsShown Then Exit Sub
        ' The set returned by SourceUpdate serves only as the signal above; the reload overwrites
        ' it with a fresh full list from SourceList.
        LoadCustomerSourse()
        AddToGrid()
    End Sub
    Private Sub SaveChanges()
        Try
            Dim dsTemp As DataSet
            Dim drTemp As DataRow

            ' CheckBlank shows its own message, so a refusal here returns silently and leaves
            ' mdsCustomerSource unchanged.
            If CheckBlank() = False Then
                Exit Sub
            End If

            If errothrown = False Then
                ' GetChanges returns Nothing when no row was added, edited or deleted. That case
                ' leads to the "No Changes" message and no server call, and btnSave_Click then
                ' skips the reload.
                dsTemp = mdsCustomerSource.GetChanges()
                If Not (dsTemp Is Nothing) Then

                    For Each drTemp In dsTemp.Tables(0).Rows
                        ' Fields of a deleted row cannot be written, so deleted rows are sent as
                        ' they are; added and modified rows both get the logged-in employee as
                        ' creator and updater.
                        If drTemp.RowState <> DataRowState.Deleted Then
                            drTemp("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            drTemp("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        End If
                    Next

                    ' Only the changed rows go to the server. The change set is not merged back
                    ' into the grid's data; replacing mdsCustomerSource is what tells
                    ' btnSave_Click to reload.
                    mdsCustomerSource = Common.oWS.SourceUpdate(dsTemp, cSession.DealerCode)
                    MessageBox.Show("Saved Successfully", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("No Changes Found to Save", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show(ErrorMessage, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' Exceptions propagate out of btnSave_Click, which has no handler, so the reload there
            ' is skipped.
            Throw ex
        End Try
    End Sub

    ''' function to check whether there are any rows with the name blank

    Private Function CheckBlank() As Boolean

        Try

            For Each dr As DataGridViewRow In dgvResults.Rows
                ' IIf evaluates both branches, and the Object comparison is late-bound; a Nothing
                ' value, as in the new-row placeholder, also compares equal to an empty string.
                If IIf(IsDBNull(dr.Cells(1).Value), "", dr.Cells(1).Value) = "" Then
                    ' Skips the last grid row, which is the placeholder for a new row because
                    ' adding rows is allowed. Example: with two data rows, Count is 3, so only a
                    ' blank at index 2 is ignored.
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


    ''' function to default the grid and add rows to the grid

    Private Sub FillDefualts()
        CreateGridColumnStyle()
        AddToGrid()
    End Sub

    ''' handler for clicking on the close button

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub dgvResults_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellClick

    End Sub

    ''' validating the cell when editing to check whether cell is blank

    Private Sub dgvResults_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating
        Try
            ' Cases match the grid column's Name property. The Else branch covers every other
            ' column and needs a column named Name to exist.
            Select Case dgvResults.Columns(e.ColumnIndex).Name
                Case "CustomerType"
                    If Not dgvResults.Rows(e.RowIndex).IsNewRow Then
                        If e.FormattedValue.ToString.Trim = "" Then
                            dgvResults.Rows(e.RowIndex).ErrorText = "Customer source cannot be blank."
                            ErrorMessage = "Customer source cannot be blank."
                            errothrown = True
                        Else
                            errothrown = False
                            dgvResults.Rows(e.RowIndex).ErrorText = ""
                        End If

                    End If
                    ' The placeholder row for new entries never carries an error text.
                    If dgvResults.Rows(e.RowIndex).IsNewRow Then
                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                    End If
                Case "Name"
                    If Not dgvResults.Rows(e.RowIndex).IsNewRow Then
                        If e.FormattedValue.ToString.Trim = "" Then
                            dgvResults.Rows(e.RowIndex).ErrorText = " Name cannot be blank."
                            ErrorMessage = "Name cannot be blank."
                            errothrown = True
                        Else
                            ' Any non-blank name clears the shared flag, even if another row is
                            ' still marked with a blank name.
                            errothrown = False
                            dgvResults.Rows(e.RowIndex).ErrorText = ""
                        End If
                    End If
                    If dgvResults.Rows(e.RowIndex).IsNewRow Then
                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                    End If
                Case Else
                    If Not dgvResults.Rows(e.RowIndex).IsNewRow Then
                        ' Validating another column re-checks this row's stored Name value rather
                        ' than the edited text. This branch only sets the flag, and it clears the
                        ' flag solely on the new-row placeholder.
                        If dgvResults.Item("Name", e.RowIndex).Value.ToString.Trim = "" Then
                            dgvResults.Rows(e.RowIndex).ErrorText = "Name cannot be blank."
                            ErrorMessage = "Name cannot be blank."
                            errothrown = True
                        End If
                    End If
                    If dgvResults.Rows(e.RowIndex).IsNewRow Then
                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                        errothrown = False
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Having this handler attached stops the grid's own data-error dialog; since nothing is done
    ''' here, data errors from cells such as the combo are dropped without notice.
    ''' </summary>
    Private Sub dgvResults_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvResults.DataError
        Try

        Catch ex As Exception
        End Try

    End Sub

    ''' validating the cell when deleting the row and is confirmed by the user

    Private Sub dgvResults_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvResults.UserDeletingRow
        Dim ds As DialogResult
        ' The placeholder row holds no record, so it is removed without a prompt.
        If Not e.Row.IsNewRow Then
            ds = MessageBox.Show("Are you sure want to delete this record ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If ds = DialogResult.No Then
                ' Cancelling keeps the row. Answering Yes lets the grid remove it from the bound
                ' view, which records the deletion in mdsCustomerSource for the next save.
                e.Cancel = True
            End If
            mdsCustomerSource.GetChanges()
            ' Rebinding happens whether or not the deletion was cancelled.
            AddToGrid()
        End If
    End Sub

End Class
