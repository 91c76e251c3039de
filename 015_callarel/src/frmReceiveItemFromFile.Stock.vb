Option Compare Text

''' <summary>
''' The comma-separated file (.csv, .ora) of items received: as ReadExcelFile does for a
''' worksheet, its first line names the columns, its distinct rows go into mdsMain (table
''' tblData, rows left Added) and the first ten into the mapping grid above the mapping rows.
''' </summary>
Partial Public Class frmReceiveItemFromFile

    Private Sub ReadTextFile()
        Try
            dgvMapData.Rows.Clear()
            dgvMapData.Columns.Clear()
            Dim dt As New DataTable("tblData")
            Dim seen As New HashSet(Of String)
            Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(sXlsFilepath)
                parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                parser.SetDelimiters(",")
                parser.HasFieldsEnclosedInQuotes = True
                If parser.EndOfData Then Exit Sub
                For Each sHeader As String In parser.ReadFields()
                    Dim sName As String = If(sHeader.Trim = "", "F" & (dt.Columns.Count + 1), sHeader.Trim)
                    While dt.Columns.Contains(sName)
                        sName &= "_"
                    End While
                    dt.Columns.Add(sName, GetType(String))
                Next
                While Not parser.EndOfData
                    Dim fields() As String = parser.ReadFields()
                    If fields Is Nothing OrElse String.Join("", fields).Trim = "" Then Continue While
                    ReDim Preserve fields(dt.Columns.Count - 1)
                    If seen.Add(String.Join(ChrW(1), fields)) Then dt.Rows.Add(fields)
                End While
            End Using
            For Each col As DataColumn In dt.Columns
                dgvMapData.Columns.Add(col.ColumnName, col.ColumnName)
            Next
            For i As Integer = 0 To Math.Min(10, dt.Rows.Count) - 1
                dgvMapData.Rows.Add(dt.Rows(i).ItemArray)
            Next
            AddMapToCells()
            mdsMain = New DataSet
            mdsMain.Tables.Add(dt)
            For Each col As DataGridViewColumn In dgvMapData.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next
            ' All but the mapping row and the last row are read-only, as for a worksheet.
            For i As Integer = 0 To dgvMapData.Rows.Count - 3
                dgvMapData.Rows(i).ReadOnly = True
            Next
            bFileLoaded = True
            btnImpot.Enabled = dt.Rows.Count <= 5000
        Catch ex As Exception
            MessageBox.Show("Invalid file format." + Environment.NewLine + ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

End Class
