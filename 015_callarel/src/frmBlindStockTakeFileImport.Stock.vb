Imports System.Data.OleDb

Partial Public Class frmBlindStockTakeFileImport

    ''' <summary>
    ''' Reads the chosen file into dtResult and shows it: a .csv file whose first line names the
    ''' columns (ProductCode, SerialNumber, BinBulk, Quantity), or the worksheet picked in
    ''' cbWorksheet of an .xls/.xlsx workbook (through the same OLE DB providers as
    ''' GetExcelSheetNames). The record count label shows the rows read.
    ''' </summary>
    Private Sub PopulateDataGrid()
        Try
            Dim objfi As New System.IO.FileInfo(lblFileName.Text.Trim)
            If Not objfi.Exists Then Exit Sub
            dtResult = New DataTable
            If objfi.Extension.ToLower = ".csv" Then
                Dim sLines() As String = System.IO.File.ReadAllLines(objfi.FullName)
                If sLines.Length = 0 Then Exit Sub
                For Each sColumn As String In sLines(0).Split(","c)
                    dtResult.Columns.Add(sColumn.Trim.Trim(""""c), GetType(String))
                Next
                For i As Integer = 1 To sLines.Length - 1
                    If sLines(i).Trim = "" Then Continue For
                    Dim sFields() As String = sLines(i).Split(","c)
                    Dim dr As DataRow = dtResult.NewRow
                    For j As Integer = 0 To Math.Min(sFields.Length, dtResult.Columns.Count) - 1
                        dr(j) = sFields(j).Trim.Trim(""""c)
                    Next
                    dtResult.Rows.Add(dr)
                Next
            ElseIf cbWorksheet.Text.Trim <> "" Then
                Dim sProvider As String = IIf(objfi.Extension.ToLower = ".xls", "Microsoft.Jet.OLEDB.4.0", "Microsoft.ACE.OLEDB.12.0")
                Using objConn As New OleDbConnection("Provider=" & sProvider & ";Data Source=" & objfi.FullName & ";Extended Properties=Excel 8.0;")
                    Using da As New OleDbDataAdapter("SELECT * FROM [" & cbWorksheet.Text.Trim & "]", objConn)
                        da.Fill(dtResult)
                    End Using
                End Using
            End If
            FormatGridView()
            dgvResults.DataSource = dtResult
            lblRecordCount.Text = dtResult.Rows.Count.ToString
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
