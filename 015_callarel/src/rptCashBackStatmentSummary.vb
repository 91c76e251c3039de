Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The summary of a customer's cash back (kit fund) statement: one row a period's totals (the data source).
    ''' </summary>
    Public Class rptCashBackStatmentSummary
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCashBackStatmentSummary.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Cash Back Statement Summary")))
        End Sub
    End Class
End Namespace
