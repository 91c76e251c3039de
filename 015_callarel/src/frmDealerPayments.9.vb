' Builds a customer account statement in Crystal Reports from system settings, company data, this
' form's balance fields and the supplied ReportData, then either e-mails it as a PDF or prints it.
' The report document, which of two layouts is used, and its parameter values are all set up
' before the send-or-print decision, so both paths deliver the same statement. Option Compare Text
' makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports calritro.cardtransaction
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Salestar.view.common.cSession
Imports Salestar.view.common.ws.WO
Imports System.Data.OleDb

Partial Public Class frmDealerPayments
    Inherits callarel.frmBase

    ''' <summary>
    ''' Sends the statement as a PDF by e-mail, or prints it on the report printer if it was not
    ''' sent. E-mail is tried only when DonotEmail is False, iCustomerID is above zero and the
    ''' customer's SendMethod is 3. If sending fails, it falls back to printing. SendSuccess and
    ''' PrintSuccess report which path finished. Any exception is shown in a message box and not
    ''' rethrown, and PrintSuccess is then False.
    ''' </summary>
    Private Sub SendOrPrintAccountStatement(ByVal ReportData As DataSet, ByVal iCustomerID As Integer, Optional ByVal DonotEmail As Boolean = False, Optional ByRef SendSuccess As Boolean = False, Optional ByRef PrintSuccess As Boolean = False)
        ' Declared as Object, so every ParameterFields, OpenSubreport and print call is
        ' late-bound; a misspelled parameter name only fails at run time and lands in the Catch.
        Dim rptdoc As Object = Nothing
        Dim oReportView As frmReportViewer = Nothing
        Try
            'SEND OR PRINT
            '1. AFTER SENDING EMAIL SUCCESSFULLY ELSE GOTO THE BELOW
            '2. SEND EMAIL ONLY WHEE DEALER IS FOUND
            '3. PRINT
            SendSuccess = False
            ' Setting 108 picks the layout. When the row is missing,
            ' miAccountStatementAlternateFormat keeps whatever value it already held, so the
            ' layout can depend on earlier state.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 108).Length > 0 Then
                miAccountStatementAlternateFormat = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 108)(0).Item("Value")
            End If
            ' A value of 1 selects rptAccountStatment; every other value, including 0, selects the
            ' alternate layout.
            If miAccountStatementAlternateFormat = 1 Then
                rptdoc = New Calritro.Reports.rptAccountStatment
            Else
                rptdoc = New Calritro.Reports.rptAccountStatmentAternateFormat1
            End If


            oReportView = New frmReportViewer
            ' Twenty-three slots, 0 to 22. Each is bound to a report parameter by name further
            ' down, so an index only matters for matching the value to its name.
            Dim oParaField(22) As CrystalDecisions.Shared.ParameterDiscreteValue

            Dim sOpenPays As String = ""
            'populate company details
            Dim sCompanyName, sCompanyAddress, sCompanyWebsite As String
            GetComapnyDetails(sCompanyName, sCompanyAddress, sCompanyWebsite)


            'setting to show datewise
            Dim bViewDateWise As Integer
            ' bViewDateWise comes from setting 6 and defaults to 1 when the row is absent.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 6).Length > 0 Then
                bViewDateWise = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 6)(0).Item("Value")
            Else
                bViewDateWise = 1
            End If
            ' Comparing with False treats 0 as False, so a stored 0 is also turned into 1.
            If bViewDateWise = False Then
                bViewDateWise = 1
            End If

            Dim strCompanyRegNumber As String
            Dim strVatNumber As String
            ' With no company row, both numbers fall back to empty strings. A DBNull column
            ' likewise becomes an empty string.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                With cSession.CompanyData.Tables(0).Rows(0)
                    strCompanyRegNumber = IIf(IsDBNull(.Item("CompanyRegNumber")), "", .Item("CompanyRegNumber"))
                    ' When sites act as companies, the VAT number comes from the logged-in site
                    ' rather than from the company row.
                    If ConsiderSiteAsCompany() Then
                        strVatNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                    Else
                        strVatNumber = IIf(IsDBNull(.Item("VatRegNumber")), "", .Item("VatRegNumber"))
                    End If
                End With
            Else
                strCompanyRegNumber = ""
                strVatNumber = ""
            End If

            oParaField(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(3) = New CrystalDecisions.Shared.ParameterDiscreteValue

            oParaField(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(5) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(6) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(7) = New CrystalDecisions.Shared.ParameterDiscreteValue


            oParaField(8) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(9) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(10) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(11) = New CrystalDecisions.Shared.ParameterDiscreteValue

            oParaField(12) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(13) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(14) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(15) = New CrystalDecisions.Shared.ParameterDiscreteValue

            oParaField(16) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(17) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(18) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(19) = New CrystalDecisions.Shared.ParameterDiscreteValue

            oParaField(20) = New CrystalDecisions.Shared.ParameterDiscreteValue


            oParaField(21) = New CrystalDecisions.Shared.ParameterDiscreteValue
            oParaField(22) = New CrystalDecisions.Shared.ParameterDiscreteValue

            ' Defaults to False, so the credit limit is shown unless setting 109 exists and
            ' converts to True.
            oParaField(22).Value = False
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 109).Length > 0 Then
                oParaField(22).Value = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 109)(0).Item("Value"))
            End If


            oParaField(0).Value = sCompanyName
            oParaField(1).Value = sCompanyAddress
            oParaField(2).Value = sCompanyWebsite & "    " & sCompanyAddress
            ' The statement period starts the day after fromDate, so a fromDate of 31 March gives
            ' a DateFrom of 1 April.
            oParaField(3).Value = fromDate.AddDays(1)
            ' ToDate and CutOffDate (slot 15) both take the same cut-off picker value.
            oParaField(4).Value = dtpCutOffDate.Value


            'added customer statement balance
            oParaField(15).Value = dtpCutOffDate.Value

            If chkPrintInCurtomerCurrency.Checked Then
                ' This and the later Rows(0) reads need ReportData.Tables(0) to hold at least one
                ' row. Otherwise the exception is caught, a message box is shown and nothing is
                ' sent or printed.
                oParaField(5).Value = ReportData.Tables(0).Rows(0).Item("CurrencySymbol")
            Else
                oParaField(5).Value = cSession.CurrencySymbol
            End If
            oParaField(6).Value = strVatNumber
            oParaField(7).Value = CreditLimit
            oParaField(8).Value = 0 ' Credit Balance
            oParaField(9).Value = AccountCode
            oParaField(10).Value = SalesLedgerBalance
            oParaField(11).Value = PurchLedgerBalance
            oParaField(12).Value = OutstandingBalance
            oParaField(13).Value = CustomerDisplayName
            oParaField(16).Value = CalculateClosingBalance
            oParaField(17).Value = mClosingBalance

            oParaField(18).Value = ReportData.Tables(0).Rows(0).Item("CustomerAddress")

            oParaField(19).Value = ComAddress


            'Added For Foreign Currency
            If Not (cSession.CurrencyID = ReportData.Tables(0).Rows(0).Item("CurrencyID")) Then
                oParaField(20).Value = True
            Else
                oParaField(20).Value = False
            End If

            oParaField(21).Value = False

            'added criteria
            sOpenPays = "All"
            oParaField(14).Value = sOpenPays


            ' The main report is fed table 0 of ReportData. The logo subreport is fed the company
            ' table and must exist under exactly this file name.
            rptdoc.SetDataSource(ReportData.Tables(0))

            rptdoc.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
            oReportView.crvReport.ReportSource = rptdoc
            rptdoc.ParameterFields("Vat&CompanyRegistrationNumber").CurrentValues.Add(oParaField(6))
            rptdoc.ParameterFields("CreditLimit").CurrentValues.Add(oParaField(7))

            rptdoc.ParameterFields("CustomerAccountBalance").CurrentValues.Add(oParaField(8))
            rptdoc.ParameterFields("SalesLeadgerBalance").CurrentValues.Add(oParaField(10))
            rptdoc.ParameterFields("PurchLedgerBalance").CurrentValues.Add(oParaField(11))
            rptdoc.ParameterFields("OutStandingPaymentReceive").CurrentValues.Add(oParaField(12))
            rptdoc.ParameterFields("Dealer").CurrentValues.Add(oParaField(13))

            rptdoc.ParameterFields("DateFrom").CurrentValues.Add(oParaField(3))
            rptdoc.ParameterFields("CutOffDate").CurrentValues.Add(oParaField(15))
            rptdoc.ParameterFields("ToDate").CurrentValues.Add(oParaField(4))
            rptdoc.ParameterFields("AccountCode").CurrentValues.Add(oParaField(9))
            rptdoc.ParameterFields("CurrencySymbol").CurrentValues.Add(oParaField(5))
            rptdoc.ParameterFields("Criteria").CurrentValues.Add(oParaField(14))

            rptdoc.ParameterFields("ClosingBalance").CurrentValues.Add(oParaField(17))
            rptdoc.ParameterFields("CalculateClosingBalance").CurrentValues.Add(oParaField(16))

            rptdoc.ParameterFields("CustomerAddress").CurrentValues.Add(oParaField(18))
            rptdoc.ParameterFields("CompanyName").CurrentValues.Add(oParaField(0))
            rptdoc.ParameterFields("CompanyAddress").CurrentValues.Add(oParaField(19))
            rptdoc.ParameterFields("IsFCcustomer").CurrentValues.Add(oParaField(20))
            rptdoc.ParameterFields("bShowOutStandingAmount").CurrentValues.Add(oParaField(21))
            rptdoc.ParameterFields("IsHideCreditLimit").CurrentValues.Add(oParaField(22))

            SetImageSize(rptdoc)

            If Not DonotEmail Then
                If iCustomerID > 0 Then
                    ' The web service takes its credentials from the shared Common.oWS header, so
                    ' it has to be set before CustomerListAll is called.
                    Dim oCAS As New ws.cSalestarAuthentication
                    oCAS.UserName = cSession.UserName
                    oCAS.Password = cSession.Password
                    Common.oWS.cSalestarAuthenticationValue = oCAS
                    Dim ds As DataSet = Common.oWS.CustomerListAll(iCustomerID, cSession.DealerCode)
                    ' IsNumeric is checked before CInt so that a blank or text SendMethod leads to
                    ' printing instead of a conversion error. An empty customer result throws at
                    ' Rows(0), and then the statement is neither sent nor printed.
                    If IsNumeric(ds.Tables(0).Rows(0).Item("SendMethod")) AndAlso CInt(ds.Tables(0).Rows(0).Item("SendMethod")) = 3 Then
                        Dim sAttachment As String
                        ' The PDF is written to the application folder and named after the trimmed
                        ' account code, so " D100 " gives D100.pdf; an empty code gives
                        ' AcctSttmt.pdf. An earlier file with that name is overwritten.
                        sAttachment = Application.StartupPath.ToString & "\" & IIf(AccountCode.Length > 0, AccountCode.Trim, "AcctSttmt") & ".pdf"
                        rptdoc.ExportToDisk(ExportFormatType.PortableDocFormat, sAttachment)
                        ' Merging a copy of the statement tables into the customer dataset lets
                        ' the mail routine read both the customer row and the statement data from
                        ' one dataset.
                        ds.Merge(ReportData.Copy)
                        Dim om As New cMail
                        Dim _SendSuccessful As Boolean = om.Send(cMail.enumMailType.AccountStatement, ds, False, sAttachment, ds.Tables(0).Rows(0).Item("SendAddress") & "", Nothing, "", Nothing, "", False, False, "", False)
                        ' When Send returns False, control falls through to printing, which gives
                        ' the e-mail path its printed fallback.
                        If _SendSuccessful Then
                            SendSuccess = True
                            ' Exit Sub inside Try still runs Finally, so the report is closed on
                            ' this path too. PrintSuccess is not assigned here.
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Printing uses the session's report printer on A4 paper. One copy is printed,
            ' collated, and start and end page 0 ask Crystal for all pages.
            rptdoc.PrintOptions.PrinterName = cSession.ReportPrinter
            rptdoc.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
            rptdoc.PrintToPrinter(1, True, 0, 0)
            PrintSuccess = True

        Catch ex As Exception
            PrintSuccess = False
            ' The message is upper-cased before the check, so any message containing "RPC " gets
            ' the printer-connection hint; every other error shows its own text.
            If ex.Message.ToString.ToUpper.Contains("RPC ") Then
                MessageBox.Show("Please make sure your printer is connected to the network properly.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Finally
            ' This runs on every path, including the early exit after a successful e-mail, and
            ' releases the report engine's document and the viewer form created above.
            If rptdoc IsNot Nothing Then
                rptdoc.Close()
                rptdoc.Dispose()
            End If
            If oReportView IsNot Nothing Then oReportView.Dispose()
        End Try
    End Sub

End Class
