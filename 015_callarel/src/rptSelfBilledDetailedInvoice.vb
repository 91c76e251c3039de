Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The self-billed invoice with a line for each commission element; data and parameters as rptSelfBilledInvoice.
    ''' </summary>
    Public Class rptSelfBilledDetailedInvoice
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptSelfBilledDetailedInvoice.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Self Billed Invoice")))
        End Sub
    End Class
End Namespace
