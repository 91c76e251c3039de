Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Salestar.Reports
    ''' <summary>
    ''' The sale analysis of a purchase order's products (sales against stock), as
    ''' frmPurchaseOrderDetailsSales shows it.
    ''' </summary>
    Public Class rptSaleAnalysis
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptSaleAnalysis.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Sale Analysis")))
        End Sub
    End Class
End Namespace
