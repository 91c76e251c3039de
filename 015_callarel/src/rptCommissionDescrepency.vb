Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Salestar.Reports
    ''' <summary>
    ''' The commission discrepancy report: one row a connection whose paid commission differs from the
    ''' expected (the data source), the detail in subreport rptCommissionDescrepencySub; parameters by
    ''' position as rptCommissionDispute.
    ''' </summary>
    Public Class rptCommissionDescrepency
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCommissionDescrepency.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Commission Discrepancy")))
            For Each sName As String In New String() {"ServiceProvider", "Network", "Period", "LastStatement", "Contact", "Phone", "Fax", "Email", "Dealer", "DealerContact", "DealerAddress", "Version", "CompanyRegistration", "CustomCurrencySymbol"}
                ParameterFields.Add(New ParameterField With {.ParameterFieldName = sName})
            Next
        End Sub

        ''' <summary>
        ''' Sets the parameter at that position (the order of the names above), as the callers do.
        ''' </summary>
        Public Overloads Sub SetParameterValue(ByVal index As Integer, ByVal value As Object)
            SetParameterValue(ParameterFields(index).ParameterFieldName, value)
        End Sub
    End Class
End Namespace
