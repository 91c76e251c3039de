Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The self-billed invoice for a dealer's commission statement: one row an invoice line (table SelfBilledInvoice), headed by the company and site details (parameters CompanyName, CompanyAddress, SiteAddress, VatRegNO, VatText, VatPer, PriodEnd, InvoiceDate, Copy, IsFreeTextOnly, CustomCurrencySymbol).
    ''' </summary>
    Public Class rptSelfBilledInvoice
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptSelfBilledInvoice.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Self Billed Invoice")))
        End Sub
    End Class
End Namespace
