' Checks that a user name was entered, then sends the request to the web service with the
' logged-in employee ID, the trimmed user name and notes, and the dealer code from cSession. On
' success it closes with DialogResult.OK; on a service error it shows the message and stays open
' so the entry can be retried.
Imports Calritro.View.Common

''' <summary>
''' Requests a network password change. The service raises a password reset task (task type 4)
''' for it, which the task list opens in frmChangePassword.
''' </summary>
Public Class frmNewTask

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If txtUserName.Text.Trim() = "" Then
                MessageBox.Show("Please enter the user name.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtUserName.Focus()
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            Common.oWS.NetworkChangePasswordRequestSave(cSession.LogedInEmployeeID, txtUserName.Text.Trim(), txtNotes.Text.Trim(), cSession.DealerCode)
            Me.Cursor = Cursors.Default
            MessageBox.Show("The request has been sent.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' There is no Finally, so the wait cursor set before the service call has to be reset
            ' here as well.
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
