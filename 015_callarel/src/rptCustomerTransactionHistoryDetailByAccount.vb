Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Salestar.Reports
    ''' <summary>
    ''' A customer's account transactions (the data source), with the customer's details as parameters.
    ''' </summary>
    Public Class rptCustomerTransactionHistoryDetailByAccount
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCustomerTransactionHistoryDetailByAccount.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Customer Transaction History - Account")))
        End Sub
    End Class
End Namespace
