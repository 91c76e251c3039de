Option Compare Text

Partial Public Class frmAudioPlayView

    ''' <summary>
    ''' Plays the chosen recording: its content (the row's byte column) is written to a temporary
    ''' file with the row's file type as extension, which the player opens. The previous temporary
    ''' file is deleted first.
    ''' </summary>
    Private Sub PalyAudio()
        If dgvAudio.CurrentRow Is Nothing OrElse mdsChanges Is Nothing Then Exit Sub
        Dim drAudio As DataRow = CType(dgvAudio.CurrentRow.DataBoundItem, DataRowView).Row
        Dim colContent As DataColumn = Nothing
        For Each col As DataColumn In drAudio.Table.Columns
            If col.DataType Is GetType(Byte()) Then colContent = col : Exit For
        Next
        If colContent Is Nothing OrElse IsDBNull(drAudio(colContent)) Then Exit Sub
        wmPlayer.Ctlcontrols.stop()
        wmPlayer.URL = ""
        If sPreviousAudioFilePath <> "" AndAlso IO.File.Exists(sPreviousAudioFilePath) Then IO.File.Delete(sPreviousAudioFilePath)
        sPreviousFileExtention = drAudio("FileType").ToString.Trim
        If sPreviousFileExtention = "" Then sPreviousFileExtention = ".wav"
        If Not sPreviousFileExtention.StartsWith(".") Then sPreviousFileExtention = "." & sPreviousFileExtention
        sPreviousAudioFilePath = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & sPreviousFileExtention)
        IO.File.WriteAllBytes(sPreviousAudioFilePath, CType(drAudio(colContent), Byte()))
        wmPlayer.URL = sPreviousAudioFilePath
    End Sub

End Class
