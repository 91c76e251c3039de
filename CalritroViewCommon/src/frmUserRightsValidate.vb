' VerifyUserRight asks the web service whether an employee holds a function at a permission level
' and records the passing employee in cSession.ValidatedEmployeeID. When the check fails and
' bValidate is set, it opens this form modally. btnOk_Click looks up the typed user, compares the
' encoded password and repeats the same right check for that user. Only a passing check closes the
' form with OK, after which VerifyUserRight records the signing user.
Option Compare Text

''' <summary>
''' Checks an employee's right to a function (VerifyUserRight). When the right is missing and the
''' caller asks for it, this form lets another user who holds the right sign it off with their
''' user name and password; cSession.ValidatedEmployeeID is then that user.
''' </summary>
Public Class frmUserRightsValidate
    Inherits frmBase

    Private ReadOnly mFunctionID As Integer
    Private ReadOnly mPermission As Integer
    Private mValidatedEmployeeID As Integer
    Private ReadOnly lblMessage As New Label With {.Location = New Point(12, 12), .Size = New Size(300, 32)}
    Private ReadOnly txtUserName As New TextBox With {.Location = New Point(110, 52), .Width = 200}
    Private ReadOnly txtPassword As New TextBox With {.Location = New Point(110, 80), .Width = 200, .UseSystemPasswordChar = True}
    ''' <summary>
    ''' DialogResult.None keeps the OK button from closing the form by itself, so only a passing
    ''' check in btnOk_Click can end the dialog with OK.
    ''' </summary>
    Private WithEvents btnOk As New Button With {.Location = New Point(154, 112), .DialogResult = DialogResult.None}
    Private ReadOnly btnCancel As New Button With {.Location = New Point(235, 112), .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' Private, so only VerifyUserRight creates the form; the function and permission are kept for
    ''' the check in btnOk_Click.
    ''' </summary>
    Private Sub New(ByVal FunctionID As Integer, ByVal Permission As Integer)
        MyBase.New()
        mFunctionID = FunctionID
        mPermission = Permission
        Me.Text = TranslateText("User rights", "")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(324, 148)
        lblMessage.Text = TranslateText("You are not authorised to do this. A user who is may sign it off here.", "")
        btnOk.Text = TranslateText("OK", "")
        btnCancel.Text = TranslateText("Cancel", "")
        Me.Controls.AddRange(New Control() {lblMessage, New Label With {.Text = TranslateText("User name", ""), .Location = New Point(12, 55), .AutoSize = True}, txtUserName, _
                                            New Label With {.Text = TranslateText("Password", ""), .Location = New Point(12, 83), .AutoSize = True}, txtPassword, btnOk, btnCancel})
        ' Enter runs btnOk_Click and Escape ends the dialog as Cancel.
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Whether the employee (the signed-in one when 0) may use the function at the permission
    ''' level; with bValidate, a user who may is asked for when the employee may not.
    ''' </summary>
    Public Shared Function VerifyUserRight(ByVal FunctionID As Integer, Optional ByVal Permission As Integer = 0, Optional ByVal EmployeeID As Integer = 0, Optional ByVal bValidate As Boolean = False) As Boolean
        If EmployeeID = 0 Then EmployeeID = cSession.LogedInEmployeeID
        If Common.oWS.AccessPermited(FunctionID, Permission, EmployeeID, cSession.DealerCode) Then
            cSession.ValidatedEmployeeID = EmployeeID
            Return True
        End If
        ' Without bValidate a failed check leaves cSession.ValidatedEmployeeID at its earlier
        ' value.
        If Not bValidate Then Return False
        Using frm As New frmUserRightsValidate(FunctionID, Permission)
            ' Cancel or closing the window returns False without touching
            ' cSession.ValidatedEmployeeID.
            If frm.ShowDialog() <> DialogResult.OK Then Return False
            cSession.ValidatedEmployeeID = frm.mValidatedEmployeeID
            Return True
        End Using
    End Function

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Try
            Dim dsEmployee As DataSet = Common.oWS.EmployeeListLogin(txtUserName.Text.Trim(), cSession.DealerCode)
            ' Single quotes are doubled for the filter, so a name typed as O'Neil gives
            ' UserName='O''Neil'.
            Dim drEmployee() As DataRow = dsEmployee.Tables("tblEmployee").Select("UserName='" & txtUserName.Text.Trim().Replace("'", "''") & "'")
            ' Only the first matching row is used, and the trimmed password is encoded before it
            ' is compared with the stored value.
            If drEmployee.Length > 0 AndAlso drEmployee(0)("Password").ToString() = Common.EncodePassword(txtPassword.Text.Trim()) Then
                Dim iEmployeeID As Integer = CInt(drEmployee(0)("EmployeeID"))
                ' The signing user must hold the same function at the same permission level for
                ' this dealer.
                If Common.oWS.AccessPermited(mFunctionID, mPermission, iEmployeeID, cSession.DealerCode) Then
                    mValidatedEmployeeID = iEmployeeID
                    Me.DialogResult = DialogResult.OK
                    Exit Sub
                End If
            End If
            ' Reached for an unknown user, a wrong password or a missing right. Only the password
            ' is cleared, so the user name stays for another try.
            MessageBox.Show(TranslateText("This user is not authorised to do this.", ""), cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPassword.Text = ""
        Catch ex As Exception
            ' Service errors are shown and the form stays open.
            MessageBox.Show(ex.Message, cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
