Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' Members of Common that the stock screens use.
''' </summary>
Partial Public Module Common

    ''' <summary>
    ''' Box labels of a received delivery (frmLabelPrinting): the label rows (table LabelPrint) in
    ''' the box label format iLabelFormat (system setting 125), iNoOfLabels copies on the box label
    ''' printer, or, with bExportToFile, one PDF file whose path is handed back in sFilePath.
    ''' </summary>
    Public Sub PrintBoxLabel(ByVal dsBoxLabel As DataSet, ByVal iLabelFormat As Integer, ByVal iNoOfLabels As Integer, Optional ByVal bExportToFile As Boolean = False, Optional ByRef sFilePath As String = "")
        Using oReport As New ReportDocument()
            oReport.Name = TranslateText("Box label", "") & " " & iLabelFormat
            oReport.SetDataSource(dsBoxLabel)
            If bExportToFile Then
                If String.IsNullOrEmpty(sFilePath) Then sFilePath = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".pdf")
                oReport.ExportToDisk(ExportFormatType.PortableDocFormat, sFilePath)
            Else
                oReport.PrintOptions.PrinterName = If(cSession.UseDefaultPrinter, "", If(cSession.BoxLabelPrinter, ""))
                oReport.PrintToPrinter(Math.Max(iNoOfLabels, 1), True, 0, 0)
            End If
        End Using
    End Sub

End Module
