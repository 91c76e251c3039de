Option Compare Text

Imports System.Data.OleDb

Partial Public Class frmImportLeadsFile

    ''' <summary>
    ''' Reads the chosen file into dtResult, one text column a field: a worksheet of an Excel file
    ''' (cbWorksheet), or the lines of a text file split by the chosen delimiter (comma, semicolon
    ''' or the typed one; fields in double quotes may hold it). Blank lines are left out. The
    ''' preview and its mapping row are then built by AddMapFieldCells.
    ''' </summary>
    Private Sub PopulateDataGrid()
        If lblFileName.Text.Trim = "" Then Exit Sub
        Dim sFile As String = lblFileName.Text.Trim
        Dim dt As New DataTable("tblImportData")
        If IO.Path.GetExtension(sFile).ToLower = ".xls" Then
            If cbWorksheet.Text.Trim = "" Then Exit Sub
            Using oleCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sFile & ";Extended Properties=""Excel 8.0;HDR=No;IMEX=1"";")
                Using da As New OleDbDataAdapter("select * from [" & cbWorksheet.Text.Trim & "]", oleCon)
                    da.Fill(dt)
                End Using
            End Using
        Else
            Dim sDelimiter As String = ","
            If rbSemicolon.Checked Then sDelimiter = ";"
            If rbOther.Checked Then
                If txtOtherDelimiter.Text = "" Then Exit Sub
                sDelimiter = txtOtherDelimiter.Text
            End If
            Using oParser As New Microsoft.VisualBasic.FileIO.TextFieldParser(sFile)
                oParser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                oParser.SetDelimiters(sDelimiter)
                oParser.HasFieldsEnclosedInQuotes = True
                While Not oParser.EndOfData
                    Dim sFields() As String = oParser.ReadFields()
                    If sFields Is Nothing OrElse String.Join("", sFields).Trim = "" Then Continue While
                    While dt.Columns.Count < sFields.Length
                        dt.Columns.Add("Column" & dt.Columns.Count, GetType(String))
                    End While
                    Dim dr As DataRow = dt.NewRow
                    For i As Integer = 0 To sFields.Length - 1
                        dr(i) = sFields(i).Trim
                    Next
                    dt.Rows.Add(dr)
                End While
            End Using
        End If
        dtResult = dt
        dgvResults.DataSource = Nothing
        dgvResults.Columns.Clear()
        AddMapFieldCells(dtResult)
    End Sub

End Class
