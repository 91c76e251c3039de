Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Salestar.Reports
    ''' <summary>
    ''' A customer's activities (calls, notes, tasks) (the data source), with the customer's details as parameters.
    ''' </summary>
    Public Class rptCustomerTransactionHistoryDetailByActivities
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCustomerTransactionHistoryDetailByActivities.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Customer Transaction History - Activities")))
        End Sub
    End Class
End Namespace
