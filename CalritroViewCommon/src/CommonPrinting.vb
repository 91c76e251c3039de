Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' Printing with the customizable report templates that the company keeps on the server for each
''' report type and channel (tblCustomizableReportSiteChannel of cSession.dsSiteChannels).
''' </summary>
Partial Public Module Common

    ''' <summary>
    ''' Renders the data (its first table named tblMain) with the template, then either exports it
    ''' to a PDF file (bExportToFile: sFilePath, or a new temporary file whose path is handed back)
    ''' or prints iNoOfCopies copies, at least one, on the report printer. The report renderer
    ''' makes PDF only, so no HTML copy is made (bHTMLGenerate, sHTMLFilePath).
    ''' </summary>
    Public Sub PrintCustomizableReport(ByVal dsReport As DataSet, ByVal iTemplateID As Integer, ByVal iReportTypeID As Integer, ByVal iChannelID As Integer, _
                                       Optional ByVal iNoOfCopies As Integer = 0, Optional ByVal bExportToFile As Boolean = False, Optional ByRef sFilePath As String = "", _
                                       Optional ByVal sCurrencySymbol As String = "", Optional ByVal bHTMLGenerate As Boolean = False, Optional ByRef sHTMLFilePath As String = "", _
                                       Optional ByVal bLongReport As Boolean = False)
        Using oReport As New ReportDocument()
            oReport.Name = CustomizableReportTemplateName(iTemplateID)
            oReport.SetDataSource(dsReport)
            oReport.SetParameterValue("CurrencySymbol", If(sCurrencySymbol = "", cSession.CurrencySymbol, sCurrencySymbol))
            If bExportToFile Then
                If String.IsNullOrEmpty(sFilePath) Then sFilePath = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".pdf")
                oReport.ExportToDisk(ExportFormatType.PortableDocFormat, sFilePath)
            Else
                oReport.PrintOptions.PrinterName = If(cSession.UseDefaultPrinter, "", If(cSession.ReportPrinter, ""))
                oReport.PrintToPrinter(Math.Max(iNoOfCopies, 1), True, 0, 0)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The repair order token with the site's template of report type 6.
    ''' </summary>
    Public Sub PrintCustomizableReportForRepairOrder(ByVal dsReport As DataSet, ByVal iNoOfCopies As Integer, ByVal bExportToFile As Boolean, ByRef sFilePath As String, _
                                                     ByVal sCurrencySymbol As String, ByVal bHTMLGenerate As Boolean, ByRef sHTMLFilePath As String)
        Dim drTemplate() As DataRow = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("CustomizableReportTypeID = 6")
        Dim iTemplateID As Integer = CInt(drTemplate(0)("CustomizableReportTemplateID"))
        PrintCustomizableReport(dsReport, iTemplateID, 6, CInt(drTemplate(0)("ChannelID")), iNoOfCopies, bExportToFile, sFilePath, sCurrencySymbol, bHTMLGenerate, sHTMLFilePath)
    End Sub

    ''' <summary>
    ''' Prints the repair token (its first table the order, then items, loan items and charges)
    ''' straight on the repair token printer, without a template.
    ''' </summary>
    Public Sub DirectPrintRepairToken(ByVal dsToken As DataSet)
        Using oReport As New ReportDocument()
            oReport.Name = TranslateText("Repair token", "")
            oReport.SetDataSource(dsToken)
            oReport.SetParameterValue("CurrencySymbol", cSession.CurrencySymbol)
            oReport.PrintOptions.PrinterName = If(cSession.RepairTokenPrinter, "")
            oReport.PrintToPrinter(1, True, 0, 0)
        End Using
    End Sub

    Private Function CustomizableReportTemplateName(ByVal iTemplateID As Integer) As String
        Dim dsTemplate As DataSet = oWS.CustomizableReportTemplateByCustomizableReportTemplateIDList(iTemplateID, cSession.DealerCode)
        If dsTemplate IsNot Nothing AndAlso dsTemplate.Tables.Count > 0 AndAlso dsTemplate.Tables(0).Rows.Count > 0 AndAlso dsTemplate.Tables(0).Columns.Contains("Name") Then
            Return dsTemplate.Tables(0).Rows(0)("Name").ToString()
        End If
        Return TranslateText("Report", "")
    End Function
End Module
