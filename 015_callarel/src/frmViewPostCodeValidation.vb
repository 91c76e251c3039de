''' <summary>
''' Shows the customers whose post code matched a record being saved and returns the user's choice
''' through two public fields that the caller reads after the form closes. The caller must fill
''' dsMatchPostCode with a "tblCustomerValidate" table before the form loads, because Load binds
''' that table to the grid once. Cancel and closing the window leave the pair at False and 0. Edit
''' returns the selected row's OwnerID with False. Continue returns True with 0.
''' </summary>
Public Class frmViewPostCodeValidation
    Public dsMatchPostCode As DataSet
    Public iCustomerID As Integer
    Public bContinueSave As Boolean


    Private Sub frmViewPostCodeValidation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Resetting here means closing the window without a button reports the same False and
            ' 0 as Cancel.
            bContinueSave = False
            iCustomerID = 0
            BindPostCodeValidationList()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub BindPostCodeValidationList()
        Try
            ' Automatic column generation is turned off, so the grid shows only the five columns
            ' added below, in this order.
            dgvPostCodeValidation.DataSource = Nothing
            dgvPostCodeValidation.AutoGenerateColumns = False
            dgvPostCodeValidation.AllowUserToAddRows = False
            dgvPostCodeValidation.AllowUserToDeleteRows = False
            dgvPostCodeValidation.AutoGenerateColumns = False
            dgvPostCodeValidation.MultiSelect = False
            dgvPostCodeValidation.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvPostCodeValidation.AllowUserToResizeColumns = True
            dgvPostCodeValidation.RowHeadersWidth = 22
            dgvPostCodeValidation.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvPostCodeValidation.Columns.Clear()
            dgvPostCodeValidation.Columns.Add(mCommon.AddDataGridViewColumn("Reference No", "CustomerReference", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, "", Nothing, False, -1, True, 0, Nothing))
            dgvPostCodeValidation.Columns.Add(mCommon.AddDataGridViewColumn("Name", "DisplayName", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, "", Nothing, False, -1, True, 0, Nothing))
            dgvPostCodeValidation.Columns.Add(mCommon.AddDataGridViewColumn("Post Code", "PostCode", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, "", Nothing, False, -1, True, 0, Nothing))
            dgvPostCodeValidation.Columns.Add(mCommon.AddDataGridViewColumn("Phone", "GeneralPhoneNo", 90, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, "", Nothing, False, -1, True, 0, Nothing))
            dgvPostCodeValidation.Columns.Add(mCommon.AddDataGridViewColumn("Email", "GeneralEmail", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, "", Nothing, False, -1, True, 0, Nothing))

            mCommon.GridStyling(dgvPostCodeValidation)
            ' A missing table makes Tables return Nothing and throws, which the Catch shows as a
            ' message. An empty table leaves the grid unbound, showing headers only.
            If dsMatchPostCode IsNot Nothing AndAlso dsMatchPostCode.Tables("tblCustomerValidate").Rows.Count > 0 Then
                dgvPostCodeValidation.DataSource = dsMatchPostCode.Tables("tblCustomerValidate")
            End If

            ' Together with the wrapping style set above, each row grows in height to fit its
            ' wrapped text.
            dgvPostCodeValidation.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        bContinueSave = False
        iCustomerID = 0
        Me.Close()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            ' If the grid has no rows, CurrentRow is Nothing and this throws; the message is shown
            ' and the form stays open.
            Dim selectedRow As DataRow = DirectCast(dgvPostCodeValidation.CurrentRow.DataBoundItem, DataRowView).Row

            ' OwnerID is not a grid column but is read from the bound table row, so the table must
            ' contain it. An empty or non-numeric value throws here and is caught like the case
            ' above.
            Dim iCustID As Integer = Convert.ToInt32(selectedRow("OwnerID").ToString())
            Dim customerCode As String = selectedRow("CustomerReference").ToString()
            iCustomerID = iCustID
            bContinueSave = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        ' The zero ID together with True tells the caller to go on saving instead of switching to
        ' a matched customer.
        bContinueSave = True
        iCustomerID = 0
        Me.Close()
    End Sub
End Class
