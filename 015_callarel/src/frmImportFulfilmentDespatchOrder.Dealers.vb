Option Compare Text

Partial Public Class frmImportFulfilmentDespatchOrder

    ''' <summary>
    ''' Reads the chosen CSV file (sXlsFilepath) into DtSet's table XlsData, as ReadExcelFile
    ''' reads a workbook: the first line names the columns, each further line is a row. False
    ''' (after a message) when the file cannot be read or holds no rows.
    ''' </summary>
    Private Function ReadTextFile() As Boolean
        Try
            DtSet = New DataSet
            Dim dtData As DataTable = DtSet.Tables.Add("XlsData")
            Using oParser As New Microsoft.VisualBasic.FileIO.TextFieldParser(sXlsFilepath)
                oParser.SetDelimiters(",")
                oParser.HasFieldsEnclosedInQuotes = True
                If oParser.EndOfData Then
                    MsgBox("The file is empty.", MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
                For Each sHeader As String In oParser.ReadFields()
                    dtData.Columns.Add(sHeader.Trim)
                Next
                While Not oParser.EndOfData
                    Dim sFields As String() = oParser.ReadFields()
                    Dim drData As DataRow = dtData.NewRow()
                    For i As Integer = 0 To Math.Min(sFields.Length, dtData.Columns.Count) - 1
                        drData(i) = sFields(i).Trim
                    Next
                    dtData.Rows.Add(drData)
                End While
            End Using
            If dtData.Rows.Count = 0 Then
                MsgBox("The file holds no orders.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "calritro connect")
            Return False
        End Try
    End Function
End Class
