' Previews or prints the documents tied to a reprinted sale: a cash-back voucher, an insurance
' application and a receipt in a modal report viewer, and an e-topup voucher sent straight to the
' receipt printer. Each routine fetches a DataSet from an oWS service call or a helper, adds
' company and site details from cSession, fills the Crystal Reports parameter fields by name or
' position, and then shows or prints the report. PreviewReceipt and its two helper functions read
' the invoice identified by mintInvoiceID, and the e-topup voucher prints the time in mintSODate.
' The previews close and dispose their report and viewer in a Finally block. Because of Option
' Compare Text, string comparisons in this file ignore case.
Option Compare Text

Imports System.Text.RegularExpressions
Imports Calritro.View.Common
Imports Calritro.Reports

Partial Public Class frmSaleReprint
    Inherits frmBase

    ''' <summary>
    ''' Runs after each of the three checkboxes is clicked, but only reacts when the connection
    ''' proof box has just become ticked. It refuses to leave that box ticked unless a report
    ''' printer is configured, and offers the system settings dialog as a way to set one.
    ''' </summary>
    Private Sub chkConnectionproof_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkConnectionproof.Click, chkPrintWelcomeLetter.Click, chkEmailWelcomeLetter.Click
        If chkConnectionproof.Checked = True Then
            ' VB evaluates this left to right as (Trim <> "") = False, so the prompt appears when
            ' the report printer is Nothing or only whitespace.
            If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim <> "" = False Then
                ' A Yes answer opens frmSystem modally so the user can pick printers. A No answer
                ' unticks the box at once.
                If MsgBox(GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    Dim frmsys As New frmSystem
                    frmsys.CalritroOwner = Me
                    frmsys.StartPosition = Windows.Forms.FormStartPosition.CenterParent
                    frmsys.ShowDialog()
                    frmsys.Dispose()
                    ' Checks the session again after the dialog closes. If the user still left the
                    ' report printer empty, the tick is removed, so a ticked box means a printer
                    ' name exists.
                    If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim = "" Then
                        chkConnectionproof.Checked = False
                    End If
                Else
                    chkConnectionproof.Checked = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a cash-back voucher for one sale order and shows it in the report viewer. The report
    ''' class depends on system setting 10, and company details come from
    ''' GetComapnyDetailsForPreview.
    ''' </summary>
    Private Sub PreviewCashBackVoucher(ByVal SaleOrderID As Integer, Optional ByVal bFromSale As Boolean = False)
        Dim g_rptCashBackVoucher As CrystalDecisions.CrystalReports.Engine.ReportClass = Nothing
        Dim g_frmReportViewer As frmReportViewer = Nothing
        Try
            g_frmReportViewer = New frmReportViewer

            ' If the service returns Nothing or an empty first table, the method exits without
            ' showing anything. The Finally block still disposes the viewer created above.
            Dim g_dsCashBackVoucher As DataSet = oWS.CashBackVoucherRpt(SaleOrderID, cSession.DealerCode)
            If g_dsCashBackVoucher Is Nothing Then
                Exit Sub

            End If
            If g_dsCashBackVoucher.Tables(0).Rows.Count < 1 Then
                Exit Sub
            End If
            Dim NoOfCopies As Integer
            Dim bWithBreakdown As Boolean
            Dim sCompanyName As String, sCompanyAddress As String, sCompanyRegisteredName As String, sPostCode As String
            Dim bCompanyOption As Boolean
            GetComapnyDetailsForPreview(sCompanyName, sCompanyAddress, sCompanyRegisteredName, bCompanyOption, sPostCode)
            If bFromSale Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7").Length > 0 Then
                    NoOfCopies = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7")(0)("Value"))
                Else
                    NoOfCopies = 1
                End If
            Else
                NoOfCopies = 1
            End If
            If NoOfCopies = 0 Then
                NoOfCopies = 1
            End If

            ' Setting 10 is read through an implicit conversion of its Value to Boolean. If the
            ' row is missing, bWithBreakdown stays False and the plain voucher is used.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=10").Length > 0 Then
                bWithBreakdown = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=10")(0)("Value")
            End If

            If bWithBreakdown = True Then
                g_rptCashBackVoucher = New rptCashBackVoucherBreakdown
            Else
                g_rptCashBackVoucher = New rptCashBackVoucher
            End If

            ' The six values are bound to the named parameter fields further down in the same
            ' index order, so the two blocks must stay in step.
            Dim reportParameters(5) As CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(5) = New CrystalDecisions.Shared.ParameterDiscreteValue

            reportParameters(0).Value = sCompanyName
            reportParameters(1).Value = sCompanyAddress
            reportParameters(2).Value = cSession.CurrencySymbol
            reportParameters(3).Value = sCompanyRegisteredName
            reportParameters(4).Value = bCompanyOption
            reportParameters(5).Value = sPostCode


            ' The printer and A4 paper are set on the report, so printing from the viewer goes to
            ' the configured report printer.
            g_rptCashBackVoucher.PrintOptions.PrinterName = cSession.ReportPrinter
            g_rptCashBackVoucher.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4

            ' The breakdown layout has a subreport that reads the same table as the main report.
            ' It must get its own data source, or the subreport would have no rows.
            If bWithBreakdown = True Then
                g_rptCashBackVoucher.OpenSubreport("rptCashBackBreakdownSubReport.rpt").SetDataSource(g_dsCashBackVoucher.Tables(0))
            End If

            g_rptCashBackVoucher.SetDataSource(g_dsCashBackVoucher.Tables(0))
            g_rptCashBackVoucher.ParameterFields("CompanyName").CurrentValues.Add(reportParameters(0))
            g_rptCashBackVoucher.ParameterFields("CompanyAddress").CurrentValues.Add(reportParameters(1))
            g_rptCashBackVoucher.ParameterFields("CurrencySymbol").CurrentValues.Add(reportParameters(2))
            g_rptCashBackVoucher.ParameterFields("RegisteredName").CurrentValues.Add(reportParameters(3))
            g_rptCashBackVoucher.ParameterFields("bWithBreakdown").CurrentValues.Add(reportParameters(4))
            g_rptCashBackVoucher.ParameterFields("CashBackClaimProcedure ").CurrentValues.Add(reportParameters(5))
            g_frmReportViewer.crvReport.ReportSource = g_rptCashBackVoucher

            ' ShowDialog blocks until the user closes the viewer, so the report stays open while
            ' it is displayed.
            g_frmReportViewer.ShowDialog()
            g_frmReportViewer.Dispose()

        Catch ex As Exception
            ' Any failure from the service, the data or Crystal is shown as its raw message
            ' instead of being passed to the caller.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Runs on every path, including the early exits, so the viewer is released and the
            ' report document is closed and disposed.
            If g_frmReportViewer IsNot Nothing Then g_frmReportViewer.Dispose()
            If g_rptCashBackVoucher IsNot Nothing Then
                g_rptCashBackVoucher.Close()
                g_rptCashBackVoucher.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Previews the insurance application for a sale order using data from GetInsurancePrintData,
    ''' with the order id, logged-in site name and currency symbol as parameters.
    ''' </summary>
    Private Sub PreviewInsuranceApplication(ByVal SaleOrderID As Integer)
        Dim g_frmReportViewer As frmReportViewer = Nothing
        Dim g_rptInsuranceApplication As rptInsuranceApplication = Nothing
        Try
            g_frmReportViewer = New frmReportViewer
            g_rptInsuranceApplication = New rptInsuranceApplication
            Dim g_dsInsuranceApplication As DataSet = GetInsurancePrintData(SaleOrderID)
            ' A Nothing DataSet or an empty first table ends the preview silently. OrElse
            ' short-circuits, so Tables is never read on a Nothing DataSet.
            If g_dsInsuranceApplication Is Nothing OrElse g_dsInsuranceApplication.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If
            Dim sCompanyName As String, sVatRegistrationNumber As String, sCompanyAddress As String, sCompanyRegNo As String
            GetComapnyDetails(sCompanyName, sVatRegistrationNumber, sCompanyAddress)
            Dim dr As DataRow
            ' Takes the first company row. Columns holding DBNull become empty strings, and the
            ' VAT number comes from the logged-in site when ConsiderSiteAsCompany returns True.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                dr = cSession.CompanyData.Tables(0).Rows(0)
                sCompanyRegNo = IIf(IsDBNull(dr("CompanyRegNumber")), "", dr("CompanyRegNumber"))
                If ConsiderSiteAsCompany() = True Then
                    sVatRegistrationNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    sVatRegistrationNumber = IIf(IsDBNull(dr("VatRegNumber")), "", dr("VatRegNumber"))
                End If

            Else
                sCompanyRegNo = ""
                sVatRegistrationNumber = ""
            End If

            Dim reportParameters(3) As CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            ' The order id goes to the "@SaleOrderID" field, and the site name and currency symbol
            ' go to their own named fields.
            reportParameters(0).Value = SaleOrderID
            reportParameters(1).Value = cSession.LogedInSiteName
            reportParameters(2).Value = cSession.CurrencySymbol

            g_rptInsuranceApplication.SetDataSource(g_dsInsuranceApplication.Tables(0))
            g_rptInsuranceApplication.ParameterFields("@SaleOrderID").CurrentValues.Add(reportParameters(0))
            g_rptInsuranceApplication.ParameterFields("SiteName").CurrentValues.Add(reportParameters(1))
            g_rptInsuranceApplication.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(reportParameters(2))

            g_frmReportViewer.crvReport.ReportSource = g_rptInsuranceApplication
            g_frmReportViewer.ShowDialog()
            g_frmReportViewer.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            If g_frmReportViewer IsNot Nothing Then g_frmReportViewer.Dispose()
            If g_rptInsuranceApplication IsNot Nothing Then
                g_rptInsuranceApplication.Close()
                g_rptInsuranceApplication.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Shows the receipt for the invoice in mintInvoiceID. The main report gets the invoice lines
    ''' and the "InvoicePayments" subreport gets the payments. The report object is kept in
    ''' g_rptInvoice, and that field is set to Nothing when there is no data.
    ''' </summary>
    Private Sub PreviewReceipt(Optional ByVal bFromSale As Boolean = False)

        Dim g_frmReportViewer As New frmReportViewer
        Dim g_dsInvoice As DataSet
        Dim NoOfCopies As Integer = 0
        Try

            If bFromSale Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=5").Length > 0 Then
                    NoOfCopies = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=5")(0)("Value"))
                Else
                    NoOfCopies = 1
                End If
            Else
                NoOfCopies = 1
            End If
            If NoOfCopies = 0 Then
                NoOfCopies = 1
            End If


            ' InvoiceDataSet rethrows service errors, so a failed fetch lands in the Catch below
            ' and shows the generic message.
            g_dsInvoice = InvoiceDataSet()

            If Not g_dsInvoice Is Nothing Then

                If g_dsInvoice.Tables(0).Rows.Count > 0 Then
                    Dim sCompanyName As String
                    Dim sVatRegistrationNumber As String, sReceiptGreeting As String
                    Dim total As Double

                    sCompanyName = ""
                    sVatRegistrationNumber = ""
                    sReceiptGreeting = ""
                    total = 0
                    ' Adds up PromotionDiscount over all invoice rows and counts DBNull as 0. The
                    ' column check lets invoices whose table has no such column still print, with
                    ' a total of 0. For example, 1.5 and 2.25 give 3.75, shown as "3.75".
                    For Each row As DataRow In g_dsInvoice.Tables(0).Rows
                        If row.Table.Columns.Contains("PromotionDiscount") Then
                            total += IIf(IsDBNull(row("PromotionDiscount")), 0, row("PromotionDiscount"))
                        End If

                    Next
                    Dim dr As DataRow
                    ' If there is no company row, the name, VAT number and greeting stay as the
                    ' empty strings set above instead of failing.
                    If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                        dr = cSession.CompanyData.Tables(0).Rows(0)
                        sCompanyName = IIf(IsDBNull(dr("TradingName")), "", dr("TradingName"))
                        If ConsiderSiteAsCompany() = True Then
                            sVatRegistrationNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                        Else
                            sVatRegistrationNumber = IIf(IsDBNull(dr("VatRegNumber")), "", dr("VatRegNumber"))
                        End If

                        sReceiptGreeting = IIf(IsDBNull(dr("ReceiptGreeting")), "", dr("ReceiptGreeting"))

                    End If
                    Dim reportParameters(5) As CrystalDecisions.Shared.ParameterDiscreteValue
                    reportParameters(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    reportParameters(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    reportParameters(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    reportParameters(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    reportParameters(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    reportParameters(5) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    reportParameters(0).Value = sCompanyName
                    reportParameters(1).Value = cSession.CurrencySymbol
                    reportParameters(2).Value = sVatRegistrationNumber
                    reportParameters(3).Value = sReceiptGreeting
                    reportParameters(4).Value = mCommon.sVATText
                    ' The "#0.00" format always gives two decimals and at least one whole digit,
                    ' so 0 prints as "0.00".
                    reportParameters(5).Value = total.ToString("#0.00")
                    g_rptInvoice = New rptInvoicePrinting
                    Dim ds_Invoice_Payment As DataSet = PaymentDataset()
                    ' The payments subreport gets its own data source before the main one is set.
                    ' PaymentDataset queries the same invoice id as InvoiceDataSet.
                    g_rptInvoice.OpenSubreport("InvoicePayments").SetDataSource(ds_Invoice_Payment.Tables(0))
                    g_rptInvoice.SetDataSource(g_dsInvoice.Tables(0))
                    g_rptInvoice.ParameterFields("CompanyName").CurrentValues.Add(reportParameters(0))
                    g_rptInvoice.ParameterFields("Currency").CurrentValues.Add(reportParameters(1))
                    g_rptInvoice.ParameterFields("VatNumber").CurrentValues.Add(reportParameters(2))
                    g_rptInvoice.ParameterFields("ReceiptGreeting").CurrentValues.Add(reportParameters(3))
                    g_rptInvoice.ParameterFields("VatText").CurrentValues.Add(reportParameters(4))
                    ' The subreport's currency parameter is set by name on "InvoicePayments",
                    ' because the main report's "Currency" field does not reach into the
                    ' subreport.
                    g_rptInvoice.SetParameterValue("CurrencySub", cSession.CurrencySymbol, "InvoicePayments")
                    g_rptInvoice.ParameterFields("PromotionDiscount").CurrentValues.Add(reportParameters(5))

                    g_frmReportViewer.crvReport.ReportSource = g_rptInvoice
                    g_frmReportViewer.ShowDialog()

                Else
                    ' Clears the field so no receipt from an earlier call stays attached once this
                    ' invoice turns out to have no rows.
                    g_rptInvoice = Nothing
                End If
            Else
                g_rptInvoice = Nothing
            End If
            g_frmReportViewer.Dispose()
        Catch ex As Exception

            ' Shows a fixed message instead of ex.Message, and the exception is not passed to the
            ' caller.
            MsgBox("Receipt printing failed.", MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

    ''' <summary>
    ''' Fetches the invoice lines for mintInvoiceID and the session dealer code. Any exception goes
    ''' back to the caller.
    ''' </summary>
    Private Function InvoiceDataSet() As DataSet
        Try
            Return oWS.InvoicePrinting(mintInvoiceID, cSession.DealerCode)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as InvoiceDataSet, but it returns the payments recorded against the invoice.
    ''' </summary>
    Private Function PaymentDataset() As DataSet
        Try
            Return oWS.InvoicePayments(mintInvoiceID, cSession.DealerCode)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Prints an e-topup voucher with no preview, using the receipt printer, the trading name, the
    ''' site address, the order reference and the provider's receipt text. Unlike the previews, it
    ''' passes failures on to its caller.
    ''' </summary>
    Private Sub PrintETopupVoucherDirect(receiptContent As String, SaleOrderRef As String)
        Dim rptETopupVoucher As Object = Nothing
        Try
            ' Held as Object, so the calls below are late-bound and any member name mistake only
            ' shows up at run time.
            rptETopupVoucher = New Calritro.Reports.crptETopupVoucher

            Dim ds As DataSet = cSession.LoggedInSite

            Dim varReceiptPrinter As String = CStr(cSession.ReceiptPrinter)

            Dim reportParameters(5) As CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            reportParameters(4) = New CrystalDecisions.Shared.ParameterDiscreteValue

            ' Parameters are filled by position, 0 to 4, so their order must match the field order
            ' defined in the voucher report. The first company and site rows are assumed to exist.
            reportParameters(0).Value = cSession.CompanyData.Tables("tblCompany").Rows(0)("TradingName").ToString
            rptETopupVoucher.ParameterFields(0).CurrentValues.Add(reportParameters(0))
            ' Site address and postcode from the first site row are joined with ", " to form one
            ' address line.
            reportParameters(1).Value = (ds.Tables("tblSite").Rows(0)("SiteAddress")) + ", " + (ds.Tables("tblSite").Rows(0)("PostCode"))
            rptETopupVoucher.ParameterFields(1).CurrentValues.Add(reportParameters(1))
            reportParameters(2).Value = SaleOrderRef
            rptETopupVoucher.ParameterFields(2).CurrentValues.Add(reportParameters(2))

            Dim m As System.Text.RegularExpressions.Match
            ' Looks for four segments separated by the literal "%n", where the second is
            ' dash-wrapped and the fourth starts with a dash. For "A%n-B-%nC%n-D" the groups give
            ' "A</br>-B-</br>C</br>-D". Any "%n" left inside a group is then replaced by a space.
            ' Text that does not match is passed on unchanged.
            m = Regex.Match(receiptContent, "(.*)\%n(-.*-)\%n(.*)\%n(-.*)")
            If m.Success Then
                ' clrf -> br
                receiptContent = m.Groups(1).Value & "</br>" & m.Groups(2).Value & "</br>" & m.Groups(3).Value & "</br>" & m.Groups(4).Value
                reportParameters(3).Value = Regex.Replace(receiptContent, "\%n", " ")
            Else
                reportParameters(3).Value = receiptContent
            End If
            rptETopupVoucher.ParameterFields(3).CurrentValues.Add(reportParameters(3))

            ' The sale date is printed as a two-digit day, abbreviated month, four-digit year and
            ' 12-hour time with an AM/PM marker.
            reportParameters(4).Value = mintSODate.ToString("dd/MMM/yyyy h:mm tt")
            rptETopupVoucher.ParameterFields(4).CurrentValues.Add(reportParameters(4))

            rptETopupVoucher.PrintOptions.PrinterName = varReceiptPrinter

            ' Prints one collated copy. Start and end pages of 0 make Crystal print all pages.
            rptETopupVoucher.PrintToPrinter(1, True, 0, 0)

        Catch ex As Exception
            ' Tells the user, then rethrows so the caller can react to the failed print. The
            ' Finally block still runs first.
            MsgBox("E-topup voucher printing failed.", MsgBoxStyle.Critical, "calritro connect")
            Throw ex
        Finally
            ' Closes and disposes the report whether printing succeeded or failed.
            If rptETopupVoucher IsNot Nothing Then
                rptETopupVoucher.Close()
                rptETopupVoucher.Dispose()
            End If


        End Try

    End Sub

End Class
