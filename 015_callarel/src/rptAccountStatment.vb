Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' A customer's account statement: one row a transaction with its running balance (the data source), headed by the company details and the statement's parameters.
    ''' </summary>
    Public Class rptAccountStatment
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptAccountStatment.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Account Statement")))
        End Sub
    End Class
End Namespace
