Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The list of self bills selected to be settled: one row a self bill with its amount (the data source).
    ''' </summary>
    Public Class rptSelfBillToBePaidList
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptSelfBillToBePaidList.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Self Bills To Be Paid")))
        End Sub
    End Class
End Namespace
