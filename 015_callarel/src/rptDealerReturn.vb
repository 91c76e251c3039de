Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The dealer return (goods return authorisation) note: one row a returned item (table tblDealerReturnDetail); the header text objects of Section2 carry the return's details.
    ''' </summary>
    Public Class rptDealerReturn
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptDealerReturn.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Dealer Return")))
            ReportDefinition.Sections.Add(New Section("Section2", AreaSectionKind.PageHeader, New TextObject("txtoReference"), New TextObject("txtoDealer"), New TextObject("txtoRequestSubmittedOn"), New TextObject("txtoRequestSubmittedBy"), New TextObject("txtoAuthorisationIssuedOn"), New TextObject("txtoDeliveryMethod"), New TextObject("txtNote"), New TextObject("txtoCourier")))
        End Sub

        Public ReadOnly Property Section2() As Section
            Get
                Return ReportDefinition.Sections("Section2")
            End Get
        End Property
    End Class
End Namespace
