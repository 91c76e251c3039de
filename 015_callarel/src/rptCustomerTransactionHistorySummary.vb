Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Salestar.Reports
    ''' <summary>
    ''' A customer's transaction history summary: no data source, only the counts and totals set as parameters (NoOfSales, NoOfContracts, NoOfActivities, NoOfCampaigns, Sales, Contracts, Account, Activities, Campaigns).
    ''' </summary>
    Public Class rptCustomerTransactionHistorySummary
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCustomerTransactionHistorySummary.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Customer Transaction History Summary")))
        End Sub
    End Class
End Namespace
