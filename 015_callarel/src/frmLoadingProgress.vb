''' <summary>
''' Shows a topmost progress window whose message and logo visibility come from shared globals, and
''' closes itself on a timer tick once the shared abort flag is set.
''' </summary>
Public Class frmLoadingProgress

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Console.WriteLine("Timer tiks...")
        ' The form closes only through this polling of the shared flag.
        If mCommon.gbAbortPregressThread = True Then
            Me.Close()
        End If
    End Sub

    Private Sub frmLoadingProgress_Load(sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ptWelsaNoLogo.Visible = gbShowTPointLog
            lblProgressMsg.Text = gsProgressMessage
            Me.TopLevel = True
            Me.TopMost = True
            ' Without the logo, the form narrows to 200 pixels.
            If gbShowTPointLog = False Then
                Me.Width = 200
            End If
            Me.TopLevel = True
        Catch ex As Exception

        End Try
    End Sub


End Class
