Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The commission statement of a self bill: one row a commission line (the data source), headed by the company and site details (parameters CompanyName, CompanyAddress, CompanyRegistration, CompanyRegNumber, SiteName, SiteAddress, VatRegNO, PriodEnd, InvoiceDate, CreateName, Copy, CustomCurrencySymbol).
    ''' </summary>
    Public Class rptCommissionStatmentDetails
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCommissionStatmentDetails.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Commission Statement")))
        End Sub
    End Class
End Namespace
