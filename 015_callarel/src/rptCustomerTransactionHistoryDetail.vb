Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Salestar.Reports
    ''' <summary>
    ''' A customer's whole transaction history: sales, contracts, account, activities and campaigns (the data source's tables), with the customer's details as parameters.
    ''' </summary>
    Public Class rptCustomerTransactionHistoryDetail
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCustomerTransactionHistoryDetail.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Customer Transaction History")))
        End Sub
    End Class
End Namespace
