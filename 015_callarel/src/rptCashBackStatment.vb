Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' A customer's cash back (kit fund) statement: one row a cash back transaction (the data source), headed by the company details.
    ''' </summary>
    Public Class rptCashBackStatment
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCashBackStatment.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Cash Back Statement")))
        End Sub
    End Class
End Namespace
