Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The lock of the main window (after the idle time, or the Lock button): shows DisplayMsg and the
''' signed-in UserName; OK with the user's password (its encoding matching PassWord, the session's
''' encoded password) unlocks with DialogResult.OK. It cannot be closed otherwise.
''' </summary>
Public Class frmAfterIdleTimeLogin
    Inherits frmBase

    Public Property UserName As String
    Public Property PassWord As String
    Public Property DisplayMsg As String

    Private ReadOnly lblMessage As New Label With {.Location = New Point(12, 12), .Size = New Size(360, 40), .Name = "lblMessage"}
    Private ReadOnly txtUserName As New TextBox With {.Location = New Point(120, 60), .Width = 250, .ReadOnly = True, .Name = "txtUserName"}
    Private ReadOnly txtPassword As New TextBox With {.Location = New Point(120, 90), .Width = 250, .UseSystemPasswordChar = True, .Name = "txtPassword"}
    Private WithEvents btnOK As New Button With {.Location = New Point(295, 122), .Text = "OK", .Name = "btnOK"}

    Public Sub New()
        Me.Name = "frmAfterIdleTimeLogin"
        Me.Text = "calritro connect"
        Me.ClientSize = New Size(384, 158)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Controls.AddRange(New Control() {lblMessage, New Label With {.Text = "User name", .Location = New Point(12, 63), .AutoSize = True}, txtUserName, New Label With {.Text = "Password", .Location = New Point(12, 93), .AutoSize = True}, txtPassword, btnOK})
        Me.AcceptButton = btnOK
    End Sub

    Private Sub frmAfterIdleTimeLogin_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        lblMessage.Text = TranslateText(DisplayMsg, "")
        txtUserName.Text = UserName
        txtPassword.Select()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If Common.EncodePassword(txtPassword.Text.Trim()) = PassWord Then
            Me.DialogResult = DialogResult.OK
        Else
            mCommon.MsgBox("Please check your login information.", MsgBoxStyle.OkOnly, "calritro connect")
            txtPassword.SelectAll()
            txtPassword.Select()
        End If
    End Sub
End Class
