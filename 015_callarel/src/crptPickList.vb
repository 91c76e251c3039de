Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The pick list of one sale order (the manager window's warehouse lists): the order's lines
    ''' (the data source), headed by the order reference, customer, delivery address, company and
    ''' the user who printed it.
    ''' </summary>
    Public Class crptPickList
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptPickList.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtoCompanyName"), New TextObject("txtoRefNo"), New TextObject("txtoCustomerName"), New TextObject("txtOdeliveryAddr"), New TextObject("txtoPrintedBy")))
        End Sub
    End Class

    ''' <summary>
    ''' The pick lists of the ticked sale orders, one order a page (parameter PrintSinglePage),
    ''' each order's lines in the subreport crptPickListSingle; headed by the company and the user
    ''' who printed them.
    ''' </summary>
    Public Class crptPickListSelected
        Inherits ReportClass

        Public Sub New()
            Me.New("crptPickListSingle")
        End Sub

        Protected Sub New(ByVal sLinesSubreport As String)
            MyBase.New()
            ResourceName = Me.GetType().Name & ".rpt"
            ReportDefinition.Sections.Add(New Section("PageHeaderSection1", AreaSectionKind.PageHeader, New TextObject("txtoCompanyName"), New TextObject("txtoPrintedBy")))
            ReportDefinition.Sections.Add(New Section("DetailSection1", AreaSectionKind.Detail, New SubreportObject(sLinesSubreport, sLinesSubreport)))
            Subreports.Add(New ReportDocument With {.Name = sLinesSubreport})
            ParameterFields("PrintSinglePage").ParameterFieldName = "PrintSinglePage"
        End Sub
    End Class

    ''' <summary>crptPickListSelected with each line's trackable (serial) numbers.</summary>
    Public Class crptPickListSelectedWithTrackable
        Inherits crptPickListSelected
    End Class

    ''' <summary>
    ''' crptPickListSelected grouped by stock location, the subreport crptPickListSingleLocation
    ''' taking the location kind (its parameter pr_location: "Bin/Bulk" or "Location").
    ''' </summary>
    Public Class crptPickListSelectedLocation
        Inherits crptPickListSelected

        Public Sub New()
            MyBase.New("crptPickListSingleLocation")
            OpenSubreport("crptPickListSingleLocation").ParameterFields("pr_location").ParameterFieldName = "pr_location"
        End Sub
    End Class

    ''' <summary>crptPickListSelectedLocation with each line's trackable (serial) numbers.</summary>
    Public Class crptPickListSelectedLocationWithTrackable
        Inherits crptPickListSelectedLocation
    End Class
End Namespace
