' Shows a marketing message in a dialog and returns the user's answer through DialogResult. The
' constructor stores the text, and Load either puts it in the rich text box or closes the form at
' once with No when it is missing. The OK button closes with Yes and the Close button with No.
Option Compare Text

Public Class frmMarketingMessage
    ''' <summary>
    ''' Set once in the constructor and read only when the form loads.
    ''' </summary>
    Dim sMessage As String
    Public Sub New(ByVal sMarketingMessage As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        sMessage = sMarketingMessage
    End Sub
    Private Sub frmMarketingMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Nothing and "" both count as no message, so the caller gets No without the user ever
            ' seeing the form.
            If sMessage Is Nothing OrElse sMessage = "" Then
                Me.DialogResult = Windows.Forms.DialogResult.No
                Me.Close()
                Exit Sub
            Else
                rtbMessage.Text = sMessage
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            ' Yes is the only result that tells the caller the message was accepted.
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.No
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
