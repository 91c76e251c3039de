Option Compare Text

Imports ClosedXML.Excel

''' <summary>
''' The Excel files of the import and export templates: a template keeps its headers in the first
''' row of each sheet and its lookup lists in the Temp sheet; the rows under the headers hold data.
''' </summary>
Partial Public Class ImportExportExcel

    Private Const TempSheetName As String = "Temp"

    Public Function GetByteArrayFromFile(ByVal sFileName As String) As Byte()
        Return IO.File.ReadAllBytes(sFileName)
    End Function

    ''' <summary>
    ''' Writes a stored template to the file; True when it is written.
    ''' </summary>
    Public Function GetExcelFromByteArray(ByVal sFileName As String, ByVal bytTemplate As Byte()) As Boolean
        IO.File.WriteAllBytes(sFileName, bytTemplate)
        Return True
    End Function

    ''' <summary>
    ''' True when no sheet but Temp has anything under its header row.
    ''' </summary>
    Public Function ValidateFileForEmptyData(ByVal sFileName As String) As Boolean
        Using oWorkbook As New XLWorkbook(sFileName)
            Return DataSheets(oWorkbook).All(Function(oSheet) Not oSheet.RowsUsed().Any(Function(oRow) oRow.RowNumber() > 1))
        End Using
    End Function

    Public Function ValidateProductTemplateForEmptyData(ByVal sFileName As String) As Boolean
        Return ValidateFileForEmptyData(sFileName)
    End Function

    ''' <summary>
    ''' Clears what is under the header row of every sheet but Temp, in the file itself.
    ''' </summary>
    Public Sub ClearData(ByVal sFileName As String)
        Using oWorkbook As New XLWorkbook(sFileName)
            For Each oSheet As IXLWorksheet In DataSheets(oWorkbook)
                Dim oLastRow As IXLRow = oSheet.LastRowUsed()
                If oLastRow IsNot Nothing AndAlso oLastRow.RowNumber() > 1 Then oSheet.Rows(2, oLastRow.RowNumber()).Clear(XLClearOptions.Contents)
            Next
            oWorkbook.Save()
        End Using
    End Sub

    Public Sub ClearProductTemplateData(ByVal sFileName As String)
        ClearData(sFileName)
    End Sub

    ''' <summary>
    ''' Protects the Temp sheet, so the lookup lists of a downloaded template are not changed.
    ''' </summary>
    Public Sub ProtectTempSheet(ByVal sFileName As String)
        Using oWorkbook As New XLWorkbook(sFileName)
            Dim oTemp As IXLWorksheet = Nothing
            If oWorkbook.TryGetWorksheet(TempSheetName, oTemp) Then
                oTemp.Protect()
                oWorkbook.Save()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The file's data: a table for each sheet but Temp, named like the sheet, with a column for
    ''' each header and a row for each row under the headers (an empty cell is DBNull).
    ''' </summary>
    Public Function ImportB2BConnectTree(ByVal sFileName As String) As DataSet
        Dim dsImport As New DataSet()
        Using oWorkbook As New XLWorkbook(sFileName)
            For Each oSheet As IXLWorksheet In DataSheets(oWorkbook)
                Dim dtSheet As DataTable = dsImport.Tables.Add(oSheet.Name)
                Dim oLastCell As IXLCell = oSheet.Row(1).LastCellUsed()
                If oLastCell Is Nothing Then Continue For
                Dim iColumns As Integer = oLastCell.Address.ColumnNumber
                For iColumn As Integer = 1 To iColumns
                    dtSheet.Columns.Add(oSheet.Cell(1, iColumn).GetString().Trim())
                Next
                Dim oLastRow As IXLRow = oSheet.LastRowUsed()
                For iRow As Integer = 2 To oLastRow.RowNumber()
                    Dim drSheet As DataRow = dtSheet.NewRow()
                    For iColumn As Integer = 1 To iColumns
                        Dim oCell As IXLCell = oSheet.Cell(iRow, iColumn)
                        If Not oCell.IsEmpty() Then drSheet(iColumn - 1) = oCell.Value.ToString()
                    Next
                    dtSheet.Rows.Add(drSheet)
                Next
            Next
        End Using
        Return dsImport
    End Function

    ''' <summary>
    ''' Marks in red, in the file, the rows of ImportB2BConnectTree's tables that failed to import.
    ''' </summary>
    Public Sub ListB2BConnectTreeImportErrors(ByVal sFileName As String, ByVal lstFailedRows As List(Of DataRow))
        Using oWorkbook As New XLWorkbook(sFileName)
            For Each drFailed As DataRow In lstFailedRows
                Dim oSheet As IXLWorksheet = Nothing
                If oWorkbook.TryGetWorksheet(drFailed.Table.TableName, oSheet) Then
                    oSheet.Row(drFailed.Table.Rows.IndexOf(drFailed) + 2).Cells(1, drFailed.Table.Columns.Count).Style.Fill.BackgroundColor = XLColor.LightPink
                End If
            Next
            oWorkbook.Save()
        End Using
    End Sub

    Private Function DataSheets(ByVal oWorkbook As XLWorkbook) As IEnumerable(Of IXLWorksheet)
        Return oWorkbook.Worksheets.Where(Function(oSheet) oSheet.Name <> TempSheetName)
    End Function
End Class
