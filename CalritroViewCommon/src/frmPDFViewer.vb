Option Compare Text

''' <summary>
''' Shows the PDF file at FilePath (an invoice, credit note or reprint before it is sent) in a
''' browser control. Where no browser control can be had (Mono), it offers the file to the
''' system's own viewer instead.
''' </summary>
Public Class frmPDFViewer
    Inherits frmBase

    Private msFilePath As String = ""

    Public Sub New()
        MyBase.New()
        Me.ClientSize = New Size(900, 700)
        Me.ShowInTaskbar = False
        Me.Text = TranslateText("PDF Viewer", "")
    End Sub

    ''' <summary>The PDF file to show.</summary>
    Public Property FilePath() As String
        Get
            Return msFilePath
        End Get
        Set(ByVal value As String)
            msFilePath = If(value, "")
        End Set
    End Property

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        If Not IO.File.Exists(msFilePath) Then
            MessageBox.Show(TranslateText("The file could not be found.", "") & vbCrLf & msFilePath, cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If
        Me.Text = IO.Path.GetFileName(msFilePath)
        Try
            Dim oBrowser As New WebBrowser With {.Dock = DockStyle.Fill}
            Me.Controls.Add(oBrowser)
            oBrowser.Navigate(New Uri(IO.Path.GetFullPath(msFilePath)))
        Catch ex As Exception
            Me.Controls.Clear()
            Dim lnkOpen As New LinkLabel With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Text = msFilePath}
            AddHandler lnkOpen.LinkClicked, Sub() Process.Start(msFilePath)
            Me.Controls.Add(lnkOpen)
        End Try
    End Sub
End Class
