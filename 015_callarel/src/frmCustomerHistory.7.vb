' Builds and shows printable reports of one customer's transaction history: a summary, one detail
' report per area (sales, contracts, invoices, activities, campaigns) and a combined detail
' report. Each print routine creates a report object and a viewer form, refreshes its data through
' the matching Load routine, binds the data and fills shared parameters through
' SetCommonParameterValues, then adds its own counts or totals and shows the viewer modally. The
' counters (totalNoOfSales and the like), the data tables and the summary object are form-level
' state that the Load routines and the printing code share. Errors are reported in a message box
' rather than passed to the caller.
Option Strict Off
Option Explicit On

Imports System.Web.UI.WebControls
Imports callarel.wsCustomerAPI
Imports callarel.wsReportAPI
Imports System.Convert
Imports Calritro.View.Common
Imports Calritro.View.Common.wsCustomerAPI
Imports Calritro.View.Common.wsReportAPI
Imports Salestar.PDFGenarator

Partial Public Class frmCustomerHistory
    Inherits callarel.frmBase

    ''' <summary>
    ''' Returns the trading name, full address and registered name through the ByRef arguments, read
    ''' from the first row of the first table in the session's company data; any further rows are
    ''' ignored.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim drCompany As DataRow
            Dim dsCompany As DataSet = cSession.CompanyData
            If dsCompany.Tables(0).Rows.Count > 0 Then
                drCompany = dsCompany.Tables(0).Rows(0)

                ' A DBNull column becomes an empty string; with Option Strict Off, IIf's Object
                ' result is converted to String on assignment.
                CompanyName = IIf(IsDBNull(drCompany("TradingName")), "", drCompany("TradingName"))
                CompanyAddress = IIf(IsDBNull(drCompany("FullAddress")), "", drCompany("FullAddress"))
                Registration = IIf(IsDBNull(drCompany("RegisteredName")), "", drCompany("RegisteredName"))

            Else
                ' With no company row, all three outputs are set to empty strings, so callers
                ' always receive strings in this case.
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
            ' If an exception occurs, outputs already assigned keep their new values and the rest
            ' keep whatever the caller passed in.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub PrintSummary()
        Try
            ' The summary report gets no data source, so everything it prints comes from
            ' parameters.
            Dim objReport = New Salestar.Reports.rptCustomerTransactionHistorySummary
            Dim objCrysViewer = New frmReportViewer

            ' SetCommonParameterValues returns the report, and the result is assigned back so the
            ' later SetParameterValue calls act on the object it returns.
            objReport = Me.SetCommonParameterValues(objReport)

            objReport.SetParameterValue("NoOfSales", totalNoOfSales.ToString)

            objReport.SetParameterValue("NoOfContracts", totalNoOfConnections.ToString)

            objReport.SetParameterValue("NoOfActivities", totalNoOfActivities.ToString)

            objReport.SetParameterValue("NoOfCampaigns", totalNoOfCampaigns.ToString)

            ' The section values are taken from the text of the form's link labels, so the report
            ' shows what those labels show at print time.
            objReport.SetParameterValue("Sales", lnllblSales.Text)
            objReport.SetParameterValue("Contracts", lnklblConnections.Text)
            objReport.SetParameterValue("Account", lnklblInvoices.Text)
            objReport.SetParameterValue("Activities", lnklblActivities.Text)
            objReport.SetParameterValue("Campaigns", lnklblCampaigns.Text)

            objCrysViewer.crvReport.ReportSource = objReport

            objCrysViewer.ShowDialog()
            objCrysViewer.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub PrintDetailSales()
        Try
            Dim objReport = New Salestar.Reports.rptCustomerTransactionHistoryDetailBySales
            Dim objCrysViewer = New frmReportViewer

            ' Reloads the sale details before the null check, so the check sees whatever that call
            ' left in dtSale.
            Call LoadSaleDetails()

            ' When dtSale is Nothing, no report is shown, but the viewer is still disposed below.
            If Not dtSale Is Nothing Then
                objReport.SetDataSource(dtSale)
                objReport = Me.SetCommonParameterValues(objReport)

                objReport.SetParameterValue("NoOfSales", totalNoOfSales.ToString)
                objReport.SetParameterValue("SaleOrderTotal", totalofSales.ToString)

                objCrysViewer.crvReport.ReportSource = objReport

                objCrysViewer.ShowDialog()
            End If
            objCrysViewer.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub PrintDetailConnections()
        Try
            Dim objReport = New Salestar.Reports.rptCustomerTransactionHistoryDetailByContracts
            Dim objCrysViewer = New frmReportViewer

            ' Refreshes dtConnections first; the contract report is shown only if the table is not
            ' Nothing afterwards.
            Call LoadConnectionDetails()


            If Not dtConnections Is Nothing Then
                objReport.SetDataSource(dtConnections)
                objReport = Me.SetCommonParameterValues(objReport)

                objReport.SetParameterValue("NoOfContracts", totalNoOfConnections.ToString)

                objCrysViewer.crvReport.ReportSource = objReport

                objCrysViewer.ShowDialog()

            End If
            objCrysViewer.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintDetailInvoice()
        ' These are declared outside the Try so that the Finally block can reach them.
        Dim objReport As Salestar.Reports.rptCustomerTransactionHistoryDetailByAccount = Nothing
        Dim objCrysViewer As frmReportViewer = Nothing
        Try
            objReport = New Salestar.Reports.rptCustomerTransactionHistoryDetailByAccount
            objCrysViewer = New frmReportViewer

            Call LoadInvoiceDetails()


            If Not dtInvoiceDetails Is Nothing Then
                objReport.SetDataSource(dtInvoiceDetails)
                objReport = Me.SetCommonParameterValues(objReport)

                ' The invoice totals come from the loaded summary object rather than from the
                ' form's counters.
                objReport.SetParameterValue("InvoiceTotal", obCustomerHistorySummaryLoaded.TotalInvoicesAmount.ToString)
                objReport.SetParameterValue("PaidTotal", obCustomerHistorySummaryLoaded.TotalInvoicesPaid.ToString)
                objReport.SetParameterValue("OutstandingTotal", obCustomerHistorySummaryLoaded.TotalInvoicesOutstanding.ToString)

                objCrysViewer.crvReport.ReportSource = objReport

                objCrysViewer.ShowDialog()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If objCrysViewer IsNot Nothing Then objCrysViewer.Dispose()
            If objReport IsNot Nothing Then objReport.Dispose()
        End Try
    End Sub


    Private Sub PrintDetailActivites()
        Try
            Dim objReport = New Salestar.Reports.rptCustomerTransactionHistoryDetailByActivities
            Dim objReportViewer = New frmReportViewer

            Call LoadActivityDetails()

            ' Activities are read from the communication-history DataSet, which must hold at least
            ' one table. The loop below then reads the table by name.
            If Not Me.mdsCommHistory Is Nothing AndAlso Me.mdsCommHistory.Tables.Count > 0 Then

                ' A new table is built for the report. Its column names and order are the order
                ' Rows.Add fills them in.
                Dim dtActivities As New DataTable
                dtActivities.Columns.Add("Date", GetType(DateTime))
                dtActivities.Columns.Add("Contact", GetType(String))
                dtActivities.Columns.Add("ActivityType", GetType(String))
                dtActivities.Columns.Add("PhoneNo", GetType(String))
                dtActivities.Columns.Add("Note", GetType(String))
                dtActivities.Columns.Add("Result", GetType(String))
                dtActivities.Columns.Add("CreatedEmployee", GetType(String))
                dtActivities.Columns.Add("Campaign", GetType(String))

                For Each dr As DataRow In Me.mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows
                    ' Values are passed in column order, so source CreatedDate goes into the Date
                    ' column, Contact into Contact, and so on through Campaign.
                    dtActivities.Rows.Add(dr("CreatedDate"), dr("Contact"), dr("ActivityType"), dr("PhoneNo"), dr("Note"), dr("Result"), dr("CreatedEmployee"), dr("Campaign"))
                Next

                ' The report is bound to the copied table, not to the DataSet directly.
                objReport.SetDataSource(dtActivities)

                objReport = Me.SetCommonParameterValues(objReport)
                objReport.SetParameterValue("NoOfActivities", totalNoOfActivities.ToString)

                objReportViewer.crvReport.ReportSource = objReport

                objReportViewer.ShowDialog()

            End If
            objReportViewer.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintDetailCampaign()
        Try
            Dim objReport = New Salestar.Reports.rptCustomerTransactionHistoryDetailByCampaigns
            Dim objCrysViewer = New frmReportViewer

            Call LoadCampaignDetails()

            ' Campaign details are printed only when LoadCampaignDetails leaves dtCampaign set.
            If Not dtCampaign Is Nothing Then
                objReport.SetDataSource(dtCampaign)
                objReport = Me.SetCommonParameterValues(objReport)

                ' The parameter name is passed exactly as it stands, since it has to match the one
                ' defined in the report.
                objReport.SetParameterValue("NoOfCampaings", totalNoOfCampaigns.ToString)

                objCrysViewer.crvReport.ReportSource = objReport

                objCrysViewer.ShowDialog()

            End If
            objCrysViewer.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintDetailAll()
        Try
            Dim objReport = New Salestar.Reports.rptCustomerTransactionHistoryDetail
            Dim objCrysViewer = New frmReportViewer

            ' The combined report uses the grid's current DataSource without a fresh load, so it
            ' prints whatever the detail grid is bound to at the moment.
            If Not dgvDetail.DataSource Is Nothing Then
                objReport.SetDataSource(dgvDetail.DataSource)
                objReport = Me.SetCommonParameterValues(objReport)

                ' All four counters are passed together, the same set PrintSummary uses.
                objReport.SetParameterValue("NoOfSales", totalNoOfSales.ToString)
                objReport.SetParameterValue("NoOfContracts", totalNoOfConnections.ToString)
                objReport.SetParameterValue("NoOfActivities", totalNoOfActivities.ToString)
                objReport.SetParameterValue("NoOfCampaigns", totalNoOfCampaigns.ToString)

                objCrysViewer.crvReport.ReportSource = objReport

                objCrysViewer.ShowDialog()

            End If
            objCrysViewer.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class
