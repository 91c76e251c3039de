Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The despatch note of a sale (frmSaleReprint): the despatch row, subreport
    ''' rptDespatchNoteDetail.rpt with the despatched trackable numbers; Section2's Text4 heads it.
    ''' </summary>
    Public Class rptDespatchNote
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptDespatchNote.rpt"
            ReportDefinition.Sections.Add(New Section("Section2", AreaSectionKind.PageHeader, New TextObject("Text4", "Despatch Note")))
        End Sub

        Public ReadOnly Property Section2() As Section
            Get
                Return ReportDefinition.Sections("Section2")
            End Get
        End Property
    End Class

    ''' <summary>The connections of a despatch (frmSaleReprint): one row a connection; Section2's Text4 heads it.</summary>
    Public Class rptDespatchConnectionList
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptDespatchConnectionList.rpt"
            ReportDefinition.Sections.Add(New Section("Section2", AreaSectionKind.PageHeader, New TextObject("Text4", "Connection List")))
        End Sub

        Public ReadOnly Property Section2() As Section
            Get
                Return ReportDefinition.Sections("Section2")
            End Get
        End Property
    End Class

    ''' <summary>The terms and conditions printed with a sale (frmSaleReprint); Section2's Text4 heads it.</summary>
    Public Class crptTermsAndConditions
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptTermsAndConditions.rpt"
            ReportDefinition.Sections.Add(New Section("Section2", AreaSectionKind.PageHeader, New TextObject("Text4", "Terms and Conditions")))
        End Sub

        Public ReadOnly Property Section2() As Section
            Get
                Return ReportDefinition.Sections("Section2")
            End Get
        End Property
    End Class

    ''' <summary>The insurance application of a sale: its rows, parameters @SaleOrderID, SiteName, CustomCurrencySymbol.</summary>
    Public Class rptInsuranceApplication
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptInsuranceApplication.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Insurance Application")))
        End Sub
    End Class

    ''' <summary>The e-top-up voucher (PIN and instructions) printed for a sold top-up.</summary>
    Public Class crptETopupVoucher
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptETopupVoucher.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "E-Topup Voucher")))
        End Sub
    End Class
End Namespace
