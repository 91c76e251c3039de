' Previews a colour theme on a sample button. The caller fills the public fields before showing
' the form, and Load applies them: caption, white text, a background parsed from DefaultColor, and
' an optional icon decoded from bytes.
Imports System.IO
Imports Calritro.View.Common

Public Class frmProductDepartmentColourTheme
    Public VoucherReference As String = ""
    Public DefaultColor As String = ""
    Public TextToDisplay As String = ""
    Public SelectedColour As String = ""
    Public Icons As Byte()
    Private Sub btnColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSample.Click

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub frmProductDepartmentColourTheme_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnSample.Text = TextToDisplay
        btnSample.ForeColor = Color.White
        ' The FromHtml result below replaces this one, so the HTML-style parse (e.g. "#336699")
        ' sets the colour.
        btnSample.BackColor = Color.FromName(DefaultColor)
        btnSample.BackColor = ColorTranslator.FromHtml(DefaultColor)
        btnSample.Height = 75
        ' Until something changes it, a caller reading SelectedColour gets the default back.
        SelectedColour = DefaultColor
        If Icons IsNot Nothing Then
            ' The stream stays open because GDI+ images read from their source stream for as long
            ' as they live.
            Dim ms As MemoryStream = New MemoryStream(Icons)
            btnSample.Image = Image.FromStream(ms)
            btnSample.ImageAlign = ContentAlignment.MiddleLeft
        End If
    End Sub
End Class
