' Shows a campaign note passed to the constructor: the text is kept in a field, copied into the
' rich text box when the form loads, and the form closes on its button.
Option Compare Text

Public Class frmOutboundCallCampaignNoteView

    Dim sCampaignNote As String

    Public Sub New(ByVal CampignNote As String)
        sCampaignNote = CampignNote
        InitializeComponent()
    End Sub

    Private Sub frmOutboundCallCampaignNoteView_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' The note is copied here because the rich text box exists only after
            ' InitializeComponent has run.
            rtbCampaignNote.Text = sCampaignNote
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
