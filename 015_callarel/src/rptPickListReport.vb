Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The pick list of a return sale order: one row an item to pick with its location (the data source), headed by the parameters the callers set.
    ''' </summary>
    Public Class rptPickListReport
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptPickListReport.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Pick List")))
        End Sub
    End Class
End Namespace
