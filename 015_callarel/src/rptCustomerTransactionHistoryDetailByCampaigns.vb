Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Salestar.Reports
    ''' <summary>
    ''' The marketing campaigns a customer was in (the data source), with the customer's details as parameters.
    ''' </summary>
    Public Class rptCustomerTransactionHistoryDetailByCampaigns
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCustomerTransactionHistoryDetailByCampaigns.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Customer Transaction History - Campaigns")))
        End Sub
    End Class
End Namespace
