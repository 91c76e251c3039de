Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The main window's memory warning: mode 1 when the program uses much memory and the computer has
''' little left, mode 2 when the computer has little left. "Do not show again" sets
''' cSession.bDonotAskMemoryMsg for the session.
''' </summary>
Public Class frmMemoryMsgBox
    Inherits frmBase

    Private ReadOnly lblMessage As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Name = "lblMessage"}
    Private ReadOnly chkDoNotAsk As New CheckBox With {.Dock = DockStyle.Bottom, .Text = "Do not show this message again", .Name = "chkDoNotAsk"}
    Private WithEvents btnOK As New Button With {.Dock = DockStyle.Bottom, .Text = "OK", .Name = "btnOK", .DialogResult = DialogResult.OK}

    Public Sub New(ByVal iMode As Integer)
        Me.Name = "frmMemoryMsgBox"
        Me.Text = "calritro connect"
        Me.ClientSize = New Size(420, 160)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        If iMode = 1 Then
            lblMessage.Text = TranslateText("calritro connect is using a large amount of memory and the computer is running low on memory. Please close the screens you are not using.", "")
        Else
            lblMessage.Text = TranslateText("The computer is running low on memory. Please close the programs and screens you are not using.", "")
        End If
        Me.Controls.Add(lblMessage)
        Me.Controls.Add(chkDoNotAsk)
        Me.Controls.Add(btnOK)
        Me.AcceptButton = btnOK
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If chkDoNotAsk.Checked Then cSession.bDonotAskMemoryMsg = True
        Me.Close()
    End Sub
End Class
