' Shows the bytes placed in the public filedata field as ASCII text when the form loads, showing
' the text panel and hiding the web panel, so filedata must be set before the form is shown.
Imports Calritro.View.Common.mCommon

Public Class frmCustomerHistoryPreview

#Region " Variables & Constants "

    Private mifileStream() As Byte
    Private miFileType As Integer
    Private miMediaType As Integer
    Public filedata() As Byte

#End Region

#Region "Functions & Subs"


#End Region

    Private Sub frmCustomerHistoryPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            mifileStream = filedata




            ' Bytes above 127 do not map to ASCII and come out as question marks.
            txtText.Text = System.Text.Encoding.ASCII.GetString(mifileStream)

            PnlText.Visible = True
            pnlWeb.Visible = False
            txtText.Visible = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
