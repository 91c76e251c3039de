' Supplies the sale reprint form with company header details and with data for invoice and
' insurance application printouts, all fetched through the oWS web service for the session's
' dealer. Two routines read the first company row into ByRef outputs, and one of them caches the
' dataset in cSession.CompanyData for later calls. PrintInsuranceApplication loads the insurance
' data, reads registration and VAT values from that cached company data, binds three report
' parameters and sends an A4 report straight to the session's report printer.
#Region " IMPORTS "
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports Calritro.View.Common
#End Region

Partial Public Class frmSaleReprint
    Inherits frmBase


#Region " ROUTINES "
    ''' <summary>
    ''' Queries the service on every call without touching the session cache, and fills the three
    ''' outputs from the first company row only; DBNull columns become empty strings. Any exception
    ''' is swallowed, so the outputs keep whatever values the caller passed in.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)

        Try
            Dim odtrDataSet As DataRow
            Dim odtsDataSet As DataSet

            odtsDataSet = oWS.CompanyList(cSession.DealerCode)

            If odtsDataSet.Tables(0).Rows.Count > 0 Then
                odtrDataSet = odtsDataSet.Tables(0).Rows(0)

                CompanyName = IIf(IsDBNull(odtrDataSet.Item("TradingName")), "", odtrDataSet.Item("TradingName"))
                CompanyAddress = IIf(IsDBNull(odtrDataSet.Item("FullAddress")), "", odtrDataSet.Item("FullAddress"))
                Registration = IIf(IsDBNull(odtrDataSet.Item("RegisteredName")), "", odtrDataSet.Item("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""

            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub GetComapnyDetailsForPreview(ByRef CompanyName As String, _
              ByRef CompanyAddress As String, _
              ByRef Registration As String, _
              Optional ByRef WithBreakdown As Boolean = True, _
                                Optional ByRef sCachBackClaimProcedure As String = "")

        Try
            Dim odtrDataSet As DataRow
            Dim odtsDataSet As DataSet

            ' The company dataset is fetched once and kept in cSession.CompanyData; later calls
            ' reuse it while that field is set, so server changes are not picked up.
            If cSession.CompanyData Is Nothing Then
                odtsDataSet = oWS.CompanyList(cSession.DealerCode)
                cSession.CompanyData = odtsDataSet
            Else
                odtsDataSet = cSession.CompanyData
            End If

            If odtsDataSet.Tables(0).Rows.Count > 0 Then
                odtrDataSet = odtsDataSet.Tables(0).Rows(0)

                CompanyName = IIf(IsDBNull(odtrDataSet.Item("TradingName")), "", odtrDataSet.Item("TradingName"))
                ' Reads the FullAddressLines column, whereas GetComapnyDetails reads FullAddress.
                CompanyAddress = IIf(IsDBNull(odtrDataSet.Item("FullAddressLines")), "", odtrDataSet.Item("FullAddressLines"))
                Registration = IIf(IsDBNull(odtrDataSet.Item("RegisteredName")), "", odtrDataSet.Item("RegisteredName"))
                ' A null flag counts as True, so the cash back breakdown is shown unless the row
                ' holds False.
                WithBreakdown = IIf(IsDBNull(odtrDataSet.Item("bWithCashBackBreakdown")), True, odtrDataSet.Item("bWithCashBackBreakdown"))
                sCachBackClaimProcedure = IIf(IsDBNull(odtrDataSet.Item("CashBackClaimProcedure")), "", odtrDataSet.Item("CashBackClaimProcedure"))

            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
                WithBreakdown = True

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Service failures are rethrown to the caller rather than swallowed as in the company detail
    ''' routines.
    ''' </summary>
    Private Function GetInvoicePrint(ByVal iInvoiceID As Integer) As DataSet
        Try
            Return oWS.InvoicePrinting(iInvoiceID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Like GetInvoicePrint, errors propagate to the caller.
    ''' </summary>
    Private Function GetInsurancePrintData(SaleOrderID As Integer) As DataSet

        Try
            Return oWS.InsuranceApplicationPrintSelect(SaleOrderID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Private Sub PrintInsuranceApplication(SaleOrderID As Integer)

        Dim oReportViewer As New frmReportViewer
        Dim oReport As New rptInsuranceApplication
        Try


            Dim odtsDataSet As DataSet = GetInsurancePrintData(SaleOrderID)
            Dim oParameterValue(3) As ParameterDiscreteValue

            ' With no rows nothing is printed; Exit Sub still runs the Finally block, so the
            ' report and viewer are closed and disposed.
            If odtsDataSet Is Nothing OrElse odtsDataSet.Tables(0).Rows.Count = 0 Then

                Exit Sub

            End If


            'Get the Company Details
            Dim CompanyAddress, CompanyName, CompanyRegNumber, Registration, VATRegNo As String

            GetComapnyDetails(CompanyName, CompanyAddress, Registration)

            ' GetComapnyDetails does not fill cSession.CompanyData, so the cache must already hold
            ' the company dataset, as GetComapnyDetailsForPreview leaves it.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim odtrDataSet As DataRow
                odtrDataSet = cSession.CompanyData.Tables(0).Rows(0)

                CompanyRegNumber = IIf(IsDBNull(odtrDataSet.Item("CompanyRegNumber")), "", odtrDataSet.Item("CompanyRegNumber"))
                ' When sites are treated as companies, the VAT number comes from the logged-in
                ' site instead of the company row.
                If mCommon.ConsiderSiteAsCompany Then
                    VATRegNo = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    VATRegNo = IIf(IsDBNull(odtrDataSet.Item("VatRegNumber")), "", odtrDataSet.Item("VatRegNumber"))
                End If

            Else
                CompanyRegNumber = ""
                VATRegNo = ""

            End If


            oParameterValue(0) = New ParameterDiscreteValue
            oParameterValue(1) = New ParameterDiscreteValue
            oParameterValue(2) = New ParameterDiscreteValue


            oParameterValue(0).Value = SaleOrderID
            oParameterValue(1).Value = cSession.LogedInSiteName
            oParameterValue(2).Value = cSession.CurrencySymbol

            ' The data source is set before the parameter values are added, and the three
            ' parameter names must match those defined in rptInsuranceApplication.
            oReport.SetDataSource(odtsDataSet.Tables(0))


            oReport.ParameterFields("@SaleOrderID").CurrentValues.Add(oParameterValue(0))
            oReport.ParameterFields("SiteName").CurrentValues.Add(oParameterValue(1))
            oReport.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(oParameterValue(2))

            oReport.PrintOptions.PrinterName = cSession.ReportPrinter
            oReport.PrintOptions.PaperSize = PaperSize.PaperA4

            ' Prints one collated copy with no preview; a start and end page of 0 means all pages.
            oReport.PrintToPrinter(1, True, 0, 0)
        Catch ex As Exception

            Throw ex
        Finally
            oReport.Close()
            oReport.Dispose()
            oReportViewer.Dispose()
        End Try

    End Sub

#End Region


End Class
