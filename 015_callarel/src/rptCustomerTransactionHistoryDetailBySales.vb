Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Salestar.Reports
    ''' <summary>
    ''' A customer's sales (the data source), with the customer's details as parameters.
    ''' </summary>
    Public Class rptCustomerTransactionHistoryDetailBySales
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCustomerTransactionHistoryDetailBySales.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Customer Transaction History - Sales")))
        End Sub
    End Class
End Namespace
