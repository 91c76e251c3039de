Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The BACS payment list of dealer payments: one row a payment with the dealer's bank details (the data source).
    ''' </summary>
    Public Class rptBACSpaymentList
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptBACSpaymentList.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "BACS Payment List")))
        End Sub
    End Class
End Namespace
