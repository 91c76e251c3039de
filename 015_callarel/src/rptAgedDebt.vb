Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The aged debt report: one row a customer with its balance by age (the data source), headed
    ''' by the company's name, address and registration (parameters CompanyName, CompanyAddress,
    ''' CompanyRegistration, Version, Currency).
    ''' </summary>
    Public Class rptAgedDebt
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptAgedDebt.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Aged Debt")))
        End Sub
    End Class
End Namespace
