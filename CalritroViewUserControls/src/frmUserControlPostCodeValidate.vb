''' <summary>
''' Lists the customers that already have a new customer's first name, surname and post code
''' (dsMatchPostCode's tblCustomerValidate), for ucCustomerPanel.ValidateCustomerInformation: the
''' user takes one of them (iCustomerID) or saves the new customer anyway (bContinueSave).
''' Closing otherwise leaves both unset, and the save does not go ahead.
''' </summary>
Public Class frmUserControlPostCodeValidate

    Public dsMatchPostCode As DataSet
    Public bContinueSave As Boolean
    Public iCustomerID As Integer

    Private Sub frmUserControlPostCodeValidate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bContinueSave = False
        iCustomerID = 0
        If dsMatchPostCode IsNot Nothing AndAlso dsMatchPostCode.Tables.Contains("tblCustomerValidate") Then
            dgvCustomer.DataSource = dsMatchPostCode.Tables("tblCustomerValidate")
            If dgvCustomer.Columns.Contains("CustomerID") Then dgvCustomer.Columns("CustomerID").Visible = False
        End If
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        SelectCustomer()
    End Sub

    Private Sub dgvCustomer_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCustomer.CellDoubleClick
        If e.RowIndex >= 0 Then SelectCustomer()
    End Sub

    Private Sub SelectCustomer()
        If dgvCustomer.CurrentRow Is Nothing Then Exit Sub
        iCustomerID = CInt(CType(dgvCustomer.CurrentRow.DataBoundItem, DataRowView).Row("CustomerID"))
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        bContinueSave = True
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
