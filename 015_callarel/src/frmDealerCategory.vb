' Lets a dealer list, add, edit and delete dealer customer categories in an editable grid bound to
' a DataSet from the web service. On load the grid columns are built first, then the list is
' fetched and bound through the table's default view. Cell validation records a blank-name state
' in the shared errothrown and ErrorMessage fields, which SaveChanges reads before sending only
' the changed rows to the service and reloading the grid. Text comparison mode makes every string
' equality check here, including the column-name match in validation, case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Public Class frmDealerCategory
    Dim dvProduct As DataView
    Public mdsCustomerCategory As DataSet
    ''' <summary>
    ''' Set and cleared by dgvResults_CellValidating and read by SaveChanges, so it reflects the
    ''' most recently validated cell rather than every row in the grid.
    ''' </summary>
    Private errothrown As Boolean = False
    Private ErrorMessage As String = ""

#Region "Form Specific Declarations"
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(Me.dgvResults)
            Me.dgvResults.AllowUserToAddRows = True
            dgvResults.AllowUserToDeleteRows = True
            ' With auto generation off, only the two columns added below are shown. Clearing them
            ' first keeps repeated calls from adding duplicates.
            Me.dgvResults.AutoGenerateColumns = False
            Me.dgvResults.MultiSelect = False
            Me.dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvResults.AllowUserToResizeColumns = True
            Me.dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 200, DataGridViewContentAlignment.MiddleLeft, False, , , Nothing, Nothing, , , DataGridViewColumnSortMode.Automatic, 0))
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 300, DataGridViewContentAlignment.MiddleLeft, False, , , Nothing, Nothing, , , DataGridViewColumnSortMode.Automatic, 0))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub AddToGrid()
        Try
            mdsCustomerCategory = LoadCustomerCategory()
            dvProduct = mdsCustomerCategory.Tables("tblCustomerCategory").DefaultView
            With dvProduct
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            ' Clearing the source before assigning the new view makes the grid rebind after a
            ' save, when AddToGrid is called again.
            dgvResults.DataSource = Nothing
            dgvResults.DataSource = dvProduct
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Function LoadCustomerCategory() As DataSet
        Try
            ' Errors are rethrown to AddToGrid, whose handler shows them in a message box.
            Return (oWS.CustomerCategoryList(-1, "Dealer", cSession.DealerCode))
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function CheckBlank() As Boolean
        Try
            Dim row As System.Windows.Forms.DataGridViewRow

            For Each row In dgvResults.Rows
                ' DBNull is mapped to an empty string so the comparison can run. IIf evaluates
                ' both branches before choosing one.
                If (IIf(IsDBNull((row.Cells(0).Value)) = True, "", row.Cells(0).Value)) = "" Then
                    ' The last row is skipped because it is the add-row placeholder. For example,
                    ' with 3 rows the placeholder has index 2, Count equals 2 + 1, and the blank
                    ' check is bypassed.
                    If dgvResults.Rows.Count <> row.Index + 1 Then
                        mCommon.MsgBox("Name cannot be blank.", MsgBoxStyle.Information)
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

            ' A blank name flagged during cell validation blocks the save and shows the stored
            ' message instead.
            If errothrown = False Then
                Dim dsChanges As DataSet = mdsCustomerCategory.GetChanges
                If Not dsChanges Is Nothing Then

                    For Each dr As DataRow In dsChanges.Tables("tblCustomerCategory").Rows
                        ' Values cannot be written to a deleted DataRow, so only added or modified
                        ' rows are stamped with the dealer customer type.
                        If dr.RowState <> DataRowState.Deleted Then
                            dr("CustomerTypeID") = CustomerType.Dealer
                        End If
                    Next

                    ' The DataSet returned by the service is replaced straight away, because
                    ' AddToGrid reloads the list from the service.
                    Me.mdsCustomerCategory = oWS.CustomerCategorySave(dsChanges, CustomerType.Dealer, cSession.DealerCode)
                    MessageBox.Show("Saved Successfully", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    AddToGrid()

                Else
                    MessageBox.Show("No Changes Found to Save", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If
            Else
                MessageBox.Show(ErrorMessage, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub FillDefualts()
        CreateGridColumnStyle()
        AddToGrid()
    End Sub
#End Region

#Region " Form Events "
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDealerCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillDefualts()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub

    Private Sub dgvResults_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating
        Try

            ' Only the Name column checks the value being typed. Every other column checks the
            ' Name cell that is already stored in the row.
            Select Case dgvResults.Columns(e.ColumnIndex).Name
                Case "Name"
                    ' The placeholder new row is exempt, so the user can leave an empty add-row
                    ' without being blocked.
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
                        ' This branch only sets the error and never clears it. The flag is cleared
                        ' by a later valid Name edit or by validating the placeholder row.
                        If dgvResults("Name", e.RowIndex).Value.ToString.Trim = "" Then
                            dgvResults.Rows(e.RowIndex).ErrorText = "Name cannot be blank."
                            ErrorMessage = "Name cannot be blank."
                            errothrown = True

                        End If
                    End If
                    If dgvResults.Rows(e.RowIndex).IsNewRow = True Then
                        dgvResults.Rows(e.RowIndex).ErrorText = ""
                        ' Moving onto the placeholder row resets the flag, so a blank name that
                        ' was flagged earlier no longer blocks the save.
                        errothrown = False
                    End If

            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub dgvResults_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvResults.UserDeletingRow
        If e.Row.IsNewRow <> True Then
            Dim confResult As DialogResult

            ' The default button is No, so pressing Enter cancels the delete. The placeholder row
            ' is never asked about.
            confResult = (MessageBox.Show("Are you sure want to delete this record ?", _
             "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2))
            If confResult = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

End Class
