Option Compare Text

' The proof buttons the designer places and no piece handles (shared/unjoined-events.md).
Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

    ''' <summary>
    ''' A proof from a file instead of the scanner: the picture is previewed and saved with the
    ''' proof as btnProofAcquire's scan is.
    ''' </summary>
    Private Sub btnProofBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProofBrowse.Click
        Try
            Using dlg As New OpenFileDialog
                dlg.Filter = "Images (*.jpg;*.jpeg;*.png;*.bmp)|*.jpg;*.jpeg;*.png;*.bmp"
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                imgProof = System.Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(dlg.FileName)))
            End Using
            picProofPreview.Image = System.Drawing.Image.FromStream(New IO.MemoryStream(BelraTix.Images.ResizeImage(imgProof.Clone, sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True)))
            sExtension = If(imgProof.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Png), "PNG", "JPG")
            pdfData = Nothing
            iProofID = 0
            btnProofSaveAdd.Enabled = True
            btnProofViewFullSize.Enabled = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>Ticks the proof chosen in the proof list for this connection.</summary>
    Private Sub btnProofSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProofSelect.Click
        If dgvProof.CurrentRow Is Nothing OrElse Not dgvProof.Columns.Contains("Select") Then Exit Sub
        dgvProof.CurrentRow.Cells("Select").Value = True
        dgvProof.EndEdit()
    End Sub

End Class
