Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Salestar.Reports

    ''' <summary>
    ''' The commission claim report: the claimable commission rows (the data source) under a
    ''' header the caller fills (company, printed by, supplier, dates, component type, commission
    ''' paid) and a footer (company address, version, VAT number); parameters CurrencySymbol and
    ''' IncludeDisconnectedComponents.
    ''' </summary>
    Public Class crptCommissionClaim
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptCommissionClaim.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Commission Claim"),
                New TextObject("txtoCompanyName"), New TextObject("txtoPrintedBy"), New TextObject("txtoSupplier"), New TextObject("txtoDateRange"),
                New TextObject("txtoComponentType"), New TextObject("txtoCommissionPaid")))
            ReportDefinition.Sections.Add(New Section("PageFooterSection1", AreaSectionKind.PageFooter, New TextObject("txtoAddCompany"), New TextObject("txtoVersion"), New TextObject("txtoVATNo")))
        End Sub
    End Class

    ''' <summary>
    ''' The commission dispute summary of a period (the data source), with parameters
    ''' CurrencySymbol, ServiceProvider, Companydtl and the others the dispute report sets by name.
    ''' </summary>
    Public Class rptCommissionDisputeSummary
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCommissionDisputeSummary.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Commission Dispute Summary")))
        End Sub
    End Class

    ''' <summary>
    ''' The GP analysis of a target break-down: the header the caller fills (company, printed by,
    ''' period, region, site, employee group, employee, service provider, product department,
    ''' category and product; the employee group box), the sales subreport and the sales
    ''' connections subreport in the detail, and the company footer.
    ''' </summary>
    Public Class crptGPAnalysis
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptGPAnalysis.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "GP Analysis"),
                New TextObject("txtoCompanyName"), New TextObject("txtoPrintedBy"), New TextObject("txtoDatePeriod"), New TextObject("txtoRegion"),
                New TextObject("txtoSite"), New TextObject("txtoEmpGroup"), New TextObject("txtoEmp"), New TextObject("txtoServicePro"),
                New TextObject("txtoProdDept"), New TextObject("txtoProdCat"), New TextObject("txtoProd"), New BoxObject("boEmpGroup")))
            ReportDefinition.Sections.Add(New Section("DetailSection1", AreaSectionKind.Detail,
                New SubreportObject("Subreport1", "crptGPAnalysisSales.rpt"), New SubreportObject("Subreport2", "crptGPAnalysisSalesConnections.rpt")))
            ReportDefinition.Sections.Add(New Section("PageFooterSection1", AreaSectionKind.PageFooter, New TextObject("txtoAddCompany"), New TextObject("txtoVersion"), New TextObject("txtoVATNo")))
        End Sub
    End Class

    ''' <summary>
    ''' The GP totals of a target break-down: the header the caller fills (company, printed by,
    ''' period, region, site, whether GP workings and targets are included, employee group and
    ''' employee; their boxes), the sites and the employees subreports in the detail, and the
    ''' company footer.
    ''' </summary>
    Public Class crptGPTotal
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptGPTotal.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "GP Totals"),
                New TextObject("txtoCompanyName"), New TextObject("txtoPrintedBy"), New TextObject("txtoDatePeriod"), New TextObject("txtoRegion"),
                New TextObject("txtoSite"), New TextObject("txtoIncGP"), New TextObject("txtoIncTarget"), New TextObject("txtoEmpGroup"),
                New TextObject("txtoEmp"), New BoxObject("boEmpGroup"), New BoxObject("boEmp")))
            ReportDefinition.Sections.Add(New Section("DetailSection1", AreaSectionKind.Detail,
                New SubreportObject("Subreport1", "crptGPTotalSites.rpt"), New SubreportObject("Subreport2", "crptGPTotalEmployees.rpt")))
            ReportDefinition.Sections.Add(New Section("PageFooterSection1", AreaSectionKind.PageFooter, New TextObject("txtoAddCompany"), New TextObject("txtoVersion"), New TextObject("txtoVATNo")))
        End Sub
    End Class

    ''' <summary>
    ''' The employees' GP totals as plain rows for export (the data source; parameter ReportType).
    ''' </summary>
    Public Class crptGPTotalEmployeeDataExport
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptGPTotalEmployeeDataExport.rpt"
        End Sub
    End Class

End Namespace
