' Sets up the dgvDetails grid: shared styling first, then settings that block adding, deleting and
' reordering and allow one whole row to be selected at a time.
Partial Public Class frmManager
    Inherits ReportPageBase

#Region " Methods "

    Private Sub GridInitialize()

        Try
            ' Runs first, so if GridStyling sets any of the properties below, the values assigned
            ' after it win.
            GridStyling(dgvDetails)
            ' Binding a data source then adds no columns, so every column shown must be defined on
            ' the grid.
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = True
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvDetails.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.RowHeadersVisible = False

            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        Catch ex As Exception
            ' On failure the grid keeps whatever settings were applied before the error.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
