Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The receipt of a dealer return: one row a received item (the data source); the header text objects of Section2 carry the receipt's details.
    ''' </summary>
    Public Class rptDealerReturnReceive
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptDealerReturnReceive.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Dealer Return Receive")))
            ReportDefinition.Sections.Add(New Section("Section2", AreaSectionKind.PageHeader, New TextObject("txtoGRANumber"), New TextObject("txtoRONumber"), New TextObject("txtoDealer"), New TextObject("txtoIssuedDate"), New TextObject("txtoReceivedOn"), New TextObject("txtoReceivedAt"), New TextObject("txtoDeliveryMethod"), New TextObject("txtoCourier")))
        End Sub

        Public ReadOnly Property Section2() As Section
            Get
                Return ReportDefinition.Sections("Section2")
            End Get
        End Property
    End Class
End Namespace
