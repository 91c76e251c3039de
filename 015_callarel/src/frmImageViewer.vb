Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' A proof document's picture at full size (zoomed to the window), as the dealer screen and the
''' connection wizards show a scanned or browsed proof. Escape or a click closes it.
''' </summary>
Public Class frmImageViewer
    Inherits frmBase

    Friend WithEvents picImage As PictureBox

    Public Sub New(ByVal oImage As Image)
        Text = "salestar connect - " & mCommon.TranslateText("image viewer")
        KeyPreview = True
        picImage = New PictureBox With {.Name = "picImage", .Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .Image = oImage}
        Controls.Add(picImage)
        Dim oArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        If oImage IsNot Nothing Then
            ClientSize = New Size(Math.Min(oImage.Width, oArea.Width - 40), Math.Min(oImage.Height, oArea.Height - 60))
        End If
    End Sub

    Private Sub frmImageViewer_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub picImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picImage.Click
        Close()
    End Sub
End Class
