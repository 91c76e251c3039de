Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Salestar.Reports
    ''' <summary>
    ''' The commission dispute report by connection: one row a disputed connection (the data source),
    ''' the statement's payments in subreport rptCommissionDisputeSub; parameters by position:
    ''' service provider, network, period, last statement, the provider's contact, phone, fax and
    ''' e-mail, then the dealer's name, contact, address, the version, registration and currency.
    ''' </summary>
    Public Class rptCommissionDispute
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCommissionDispute.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Commission Dispute")))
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
