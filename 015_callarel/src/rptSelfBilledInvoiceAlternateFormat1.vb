Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The self-billed invoice in the alternate layout (system setting 108 other than 1); data and parameters as rptSelfBilledInvoice.
    ''' </summary>
    Public Class rptSelfBilledInvoiceAlternateFormat1
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptSelfBilledInvoiceAlternateFormat1.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Self Billed Invoice")))
        End Sub
    End Class
End Namespace
