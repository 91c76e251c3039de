' Edits the current dealer's customer sources (the rows the service returns for type 6) in a grid
' bound to the DataView of table tblCustomerSource. On load the columns are built first and then
' the data is loaded and bound. Saving rejects blank names, stamps the changed rows with the
' logged-in employee and type 6, sends only those changes back, then reloads. CellValidating
' records a blank-name error in errothrown and ErrorMessage. SaveChanges will not save while that
' flag is set, and a confirmed row delete clears it.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View
Public Class frmDealerSource

    Private dvProduct As DataView
    Public mdsCustomerSource As DataSet

    ''' <summary>
    ''' Set when a validated row has a blank Name. Cleared when a row validates with a name, when
    ''' focus leaves the new-row placeholder, or when a delete is confirmed.
    ''' </summary>
    Private errothrown As Boolean = False
    Private ErrorMessage As String = ""

    Private Sub CreateGridColumnStyle()
        Try
            GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = True
            dgvResults.AllowUserToDeleteRows = True
            ' Off, so the grid shows only the two columns added below rather than one per table
            ' column.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvResults.Columns
                .Clear()
                ' Must stay the first column named "Name": CheckBlank reads cell 0 and
                ' CellValidating looks the column up by this name.
                .Add(AddDataGridViewColumn("Name", "Name", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Description", "Description", 300, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AddToGrid()
        Try
            mdsCustomerSource = LoadCustomerSourse()
            ' The service result must contain a table named tblCustomerSource, or this line throws
            ' and the message box reports it.
            dvProduct = mdsCustomerSource.Tables("tblCustomerSource").DefaultView
            With dvProduct
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            dgvResults.DataSource = Nothing
            dgvResults.DataSource = dvProduct
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function LoadCustomerSourse() As DataSet

        Try

            ' Type 6 here matches the CustomerTypeID that SaveChanges writes onto every added or
            ' edited row.
            Return Common.oWS.SourceList(0, 6, cSession.DealerCode)

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Returns False at the first row whose first cell is DBNull or empty, but skips the last row.
    ''' With AllowUserToAddRows on, that last row is the new-row placeholder; with 3 rows, index 2
    ''' gives 3 = 2 + 1 and is ignored. Unlike CellValidating, it does not trim, so a name of only
    ''' spaces passes here.
    ''' </summary>
    Private Function CheckBlank() As Boolean

        Try

            Dim dr As DataGridViewRow

            For Each dr In dgvResults.Rows

                If IIf(IsDBNull(dr.Cells(0).Value), "", dr.Cells(0).Value) = "" Then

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

        Try

            ' The blank-name scan runs before the validation flag is checked, so the blank-name
            ' message takes precedence.
            If Not CheckBlank() Then Return

            If Not errothrown Then

                Dim dsChanges As DataSet

                ' GetChanges returns Nothing when no row was added, edited or deleted, which leads
                ' to the "No Changes" branch.
                dsChanges = Me.mdsCustomerSource.GetChanges()

                If Not (dsChanges Is Nothing) Then

                    Dim dr As DataRow

                    For Each dr In dsChanges.Tables("tblCustomerSource").Rows

                        ' Deleted rows are skipped because writing to a DataRow in the Deleted
                        ' state throws.
                        If Not (dr.RowState = DataRowState.Deleted) Then

                            ' Edited rows get CreatedEmployeeID overwritten too, not only new
                            ' rows.
                            dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            dr("CustomerTypeID") = 6
                            dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                        End If

                    Next

                    mdsCustomerSource = Common.oWS.SourceUpdate(dsChanges, cSession.DealerCode)

                    MessageBox.Show("Saved Successfully", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' Reloading rebinds the grid to fresh server data, so the new DataSet starts
                    ' with no pending changes.
                    AddToGrid()

                Else

                    MessageBox.Show("No Changes Found to Save", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If

            Else

                MessageBox.Show(ErrorMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    Private Sub FillDefualts()

        ' Columns are built before binding, so AutoGenerateColumns is already off when the
        ' DataSource is set.
        CreateGridColumnStyle()

        AddToGrid()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub frmCustomreSource_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.FillDefualts()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Me.SaveChanges()

    End Sub

    Private Sub dgvResults_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating

        Try

            Select Case dgvResults.Columns(e.ColumnIndex).Name

                Case "Name"

                    ' The empty placeholder row is never flagged, so tabbing through it does not
                    ' block saving.
                    If Not dgvResults.Rows(e.RowIndex).IsNewRow Then

                        If e.FormattedValue.ToString.Trim = "" Then

                            dgvResults.Rows(e.RowIndex).ErrorText = " Name cannot be blank."
                            ErrorMessage = "Name cannot be blank."
                            errothrown = True

                        Else

                            errothrown = False
                            dgvResults.Rows(e.RowIndex).ErrorText = ""

                        End If

                    End If

                    If dgvResults.Rows(e.RowIndex).IsNewRow Then

                        dgvResults.Rows(e.RowIndex).ErrorText = ""

                    End If

                Case Else

                    If Not dgvResults.Rows(e.RowIndex).IsNewRow Then

                        ' Editing any other column still re-checks that row's Name, so a row with
                        ' a description but no name stays flagged.
                        If dgvResults("Name", e.RowIndex).Value.ToString.Trim = "" Then

                            dgvResults.Rows(e.RowIndex).ErrorText = "Name cannot be blank."
                            ErrorMessage = "Name cannot be blank."
                            errothrown = True

                        Else

                            errothrown = False
                            dgvResults.Rows(e.RowIndex).ErrorText = ""

                        End If

                    End If

                    ' Leaving the placeholder row clears both the row error and the flag.
                    If dgvResults.Rows(e.RowIndex).IsNewRow Then

                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                        errothrown = False

                    End If

            End Select

        Catch ex As Exception

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub dgvResults_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvResults.UserDeletingRow

        ' Deleting the placeholder row needs no confirmation. No is the default button, so
        ' pressing Enter keeps the record.
        If Not e.Row.IsNewRow Then

            Dim dialogBx As DialogResult

            dialogBx = MessageBox.Show("Are you sure want to delete this record ?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            If dialogBx = Windows.Forms.DialogResult.No Then

                e.Cancel = True

            Else

                ' The flagged row may be the one being removed, so the flag is cleared once the
                ' delete is confirmed.
                errothrown = False

            End If

        End If

    End Sub

End Class
