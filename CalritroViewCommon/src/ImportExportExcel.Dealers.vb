Option Compare Text

Imports ClosedXML.Excel

''' <summary>
''' The B2B connect tree's export (frmB2BConnecting): the data goes into the template file that
''' the caller has written out, the way ImportB2BConnectTree reads it back.
''' </summary>
Partial Public Class ImportExportExcel

    ''' <summary>
    ''' Fills the template file with each table of the data: a table goes to the sheet of its name,
    ''' the first table to the first sheet but Temp when no sheet has its name, and any other to a
    ''' new sheet. A column goes under the header of its name (a header is added for a column the
    ''' sheet lacks); the rows are written from the second row on. True when the file is written.
    ''' </summary>
    Public Function ExportB2BConnectTreeTemplate(ByVal sFileName As String, ByVal dsExport As DataSet) As Boolean
        Using oWorkbook As New XLWorkbook(sFileName)
            For Each dtExport As DataTable In dsExport.Tables
                Dim oSheet As IXLWorksheet = Nothing
                If Not oWorkbook.TryGetWorksheet(dtExport.TableName, oSheet) Then
                    If dsExport.Tables.IndexOf(dtExport) = 0 Then oSheet = DataSheets(oWorkbook).FirstOrDefault()
                    If oSheet Is Nothing Then oSheet = oWorkbook.Worksheets.Add(dtExport.TableName)
                End If
                Dim oLastCell As IXLCell = oSheet.Row(1).LastCellUsed()
                Dim iLastColumn As Integer = If(oLastCell Is Nothing, 0, oLastCell.Address.ColumnNumber)
                Dim dicColumns As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
                For iColumn As Integer = 1 To iLastColumn
                    Dim sHeader As String = oSheet.Cell(1, iColumn).GetString().Trim()
                    If sHeader <> "" AndAlso Not dicColumns.ContainsKey(sHeader) Then dicColumns.Add(sHeader, iColumn)
                Next
                For Each dcExport As DataColumn In dtExport.Columns
                    If Not dicColumns.ContainsKey(dcExport.ColumnName) Then
                        iLastColumn += 1
                        oSheet.Cell(1, iLastColumn).Value = dcExport.ColumnName
                        dicColumns.Add(dcExport.ColumnName, iLastColumn)
                    End If
                Next
                Dim iRow As Integer = 2
                For Each drExport As DataRow In dtExport.Rows
                    If drExport.RowState = DataRowState.Deleted Then Continue For
                    For Each dcExport As DataColumn In dtExport.Columns
                        Dim oValue As Object = drExport(dcExport)
                        oSheet.Cell(iRow, dicColumns(dcExport.ColumnName)).Value = If(IsDBNull(oValue), "", oValue.ToString())
                    Next
                    iRow += 1
                Next
            Next
            oWorkbook.Save()
        End Using
        Return True
    End Function
End Class
