Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The remittance advice sent to a dealer for the payments allocated to its invoices: the
    ''' payment rows (the data source), the company logo subreport and the Currency parameter.
    ''' </summary>
    Public Class rptRemmitenceAdvice
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptRemmitenceAdvice.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Remittance Advice")))
            Subreports.Add(New ReportDocument With {.Name = "crptInvoiceCompanyLogoSub.rpt"})
            ParameterFields("Currency").ParameterFieldName = "Currency"
        End Sub
    End Class
End Namespace
