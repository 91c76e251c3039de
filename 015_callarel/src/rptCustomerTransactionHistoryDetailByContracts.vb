Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Salestar.Reports
    ''' <summary>
    ''' A customer's contracts (connections) (the data source), with the customer's details as parameters.
    ''' </summary>
    Public Class rptCustomerTransactionHistoryDetailByContracts
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCustomerTransactionHistoryDetailByContracts.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Customer Transaction History - Contracts")))
        End Sub
    End Class
End Namespace
