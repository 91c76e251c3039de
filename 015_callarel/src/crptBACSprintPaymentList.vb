Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The printed BACS payment list of dealer payments: one row a payment (the data source).
    ''' </summary>
    Public Class crptBACSprintPaymentList
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptBACSprintPaymentList.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "BACS Payment List")))
        End Sub
    End Class
End Namespace
