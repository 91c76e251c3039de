Partial Public Class frmImportDespatchDetails

    ''' <summary>
    ''' Reads the chosen text file into mdsOpenData: one despatch a line, its reference and its
    ''' courier tracking number separated by a comma or a tab (a header line naming the columns is
    ''' skipped), then shows the rows in the grid. Each row is new, so Import sends them all.
    ''' </summary>
    Private Sub openFile(ByVal sFileName As String)
        Try
            Dim tbl As DataTable
            If mdsOpenData.Tables.Count = 0 Then
                tbl = mdsOpenData.Tables.Add("tblDespatch")
                tbl.Columns.Add("DespatchRef", GetType(String))
                tbl.Columns.Add("TrackingNo", GetType(String))
            Else
                tbl = mdsOpenData.Tables(0)
                tbl.Rows.Clear()
            End If
            For Each sLine As String In IO.File.ReadAllLines(sFileName)
                Dim sFields() As String = sLine.Split(New Char() {","c, ControlChars.Tab})
                If sFields(0).Trim = "" OrElse sFields.Length < 2 Then Continue For
                If sFields(0).Trim.Replace(" ", "") = "DespatchRef" OrElse sFields(0).Trim = "Despatch Reference" Then Continue For
                tbl.Rows.Add(sFields(0).Trim, sFields(1).Trim)
            Next
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
