Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' A customer's account statement in the alternate layout (system setting 108 other than 1); data and parameters as rptAccountStatment.
    ''' </summary>
    Public Class rptAccountStatmentAternateFormat1
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptAccountStatmentAternateFormat1.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Account Statement")))
        End Sub
    End Class
End Namespace
