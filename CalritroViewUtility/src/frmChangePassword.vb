Imports Calritro.View.Common

''' <summary>
''' Changes a network account password. Opened from the main menu, or from the task list for a
''' password reset task (TaskID set), which the service closes once the new password is saved.
''' </summary>
Public Class frmChangePassword

    ''' <summary>The password reset task this change answers; 0 when opened from the menu.</summary>
    Public Property TaskID As Integer

    ''' <summary>
    ''' Empty when the entries may be sent; otherwise the message to show. The new password must be
    ''' given and its confirmation must match it.
    ''' </summary>
    Public Function ValidatePassword() As String
        If txtUserName.Text.Trim() = "" Then Return "Please enter the user name."
        If txtNewPassword.Text = "" Then Return "Please enter the new password."
        If txtNewPassword.Text <> txtConfirmPassword.Text Then Return "The new password and its confirmation do not match."
        Return ""
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim strError As String = ValidatePassword()
            If strError <> "" Then
                MessageBox.Show(strError, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtConfirmPassword.Focus()
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            Common.oWS.ChangePassword(TaskID, txtUserName.Text.Trim(), Common.EncodePassword(txtNewPassword.Text), cSession.DealerCode)
            Me.Cursor = Cursors.Default
            MessageBox.Show("The password has been changed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
