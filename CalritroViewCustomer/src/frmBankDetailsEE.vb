''' <summary>
''' Lets staff correct the customer's bank details after the network refused them (EE connection
''' wizard). The wizard fills the boxes from the customer panel, copies them back on OK and runs
''' the credit check again.
''' </summary>
Public Class frmBankDetailsEE

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtbankSortCode.Text.Trim() = "" OrElse txtBankAccountNumber.Text.Trim() = "" Then
            MessageBox.Show("Please enter the sort code and the account number.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
