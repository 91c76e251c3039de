Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Salestar.Reports
    ''' <summary>
    ''' Payments of a commission statement that match no connection (the data source,
    ''' tblDisputeUnrecognized); parameters by name: ServiceProvider, Network, Period, LastStatement,
    ''' Contact, Phone, Fax, Email, Dealer, DealerAddress, CompanyRegistration, Version,
    ''' CustomCurrencySymbol.
    ''' </summary>
    Public Class rptCommissionDisputeUnrecognized
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCommissionDisputeUnrecognized.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Unrecognised Commission Payments")))
        End Sub
    End Class
End Namespace
