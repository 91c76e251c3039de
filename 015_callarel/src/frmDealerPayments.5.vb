' Builds a dealer customer's account statement as a Crystal report and either shows it in a viewer
' dialog or sends it to the session's report printer. System settings pick the layout, the number
' of copies and whether the credit limit is hidden; the customer record comes from the web service
' and the statement rows come from the caller's data set. Company, customer and balance values are
' fed to the report as named parameters before it is bound to the viewer or printed. Any failure
' is reported to the user and to the caller through PrintSuccess, and both the viewer and the
' report are always released.
Option Compare Text

Imports Microsoft.VisualBasic
Imports System.Data.DataTable
Imports Calritro.Reports
Imports Calritro.View.Common
Imports CrystalDecisions.Shared

Partial Public Class frmDealerPayments
    Inherits frmBase

    Private Sub PrintReport(ByVal ReportDataX As DataSet, ByVal iCustID As Integer, ByVal bVeiw As Boolean, ByRef PrintSuccess As Boolean)

        ' Declared without a type, so it holds either report class and every report call below is
        ' late bound.
        Dim printreport = Nothing
        Dim ViewForm As frmReportViewer = Nothing

        Try

            ' Starts as True and is set to False only by the catch block, so showing the viewer
            ' counts as success.
            PrintSuccess = True

            ' Setting 108 overwrites the field only when the row exists; otherwise the field's
            ' earlier value still decides the layout.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=108").Length > 0 Then
                miAccountStatementAlternateFormat = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=108")(0)("Value")
            End If

            ' A value of 1 selects rptAccountStatment and any other value selects the alternate
            ' layout.
            If miAccountStatementAlternateFormat = 1 Then
                printreport = New rptAccountStatment
            Else
                printreport = New rptAccountStatmentAternateFormat1
            End If
            ViewForm = New frmReportViewer

            Dim paramFields(22) As ParameterDiscreteValue
            Dim Criteria As String = ""
            Dim CustomerDS As New DataSet
            Dim ReportData As DataSet
            Dim PreviousBalance As Decimal = 0
            Dim openingBalance As Decimal = 0
            Dim ClosingBalance As Decimal = 0
            Dim customers As New DataSet
            Dim oAuth As New ws.cSalestarAuthentication

            oAuth.UserName = cSession.UserName
            oAuth.Password = cSession.Password
            ' The credentials must be attached to the shared service proxy before CustomerList is
            ' called.
            Common.oWS.cSalestarAuthenticationValue = oAuth

            ' Rows(0) of this result supplies the credit limit and the organisation name below, so
            ' the call must return at least one customer row.
            customers = Common.oWS.CustomerList(iCustID, cSession.DealerCode)

            ' Only rows whose PaymentTypeID is not -9 or -8 reach the report. Row 0 of the merged
            ' table also supplies the currency and the address, so at least one row must pass this
            ' filter; otherwise the failure goes to the catch block.
            CustomerDS.Merge(ReportDataX.Tables(0).Select("PaymentTypeID not in(-9,-8)"))

            Dim lCompanyName As String, lCompanyAddress As String, lCompanyRegNo As String
            GetComapnyDetails(lCompanyName, lCompanyAddress, lCompanyRegNo)

            Dim Copies As Integer

            ' Setting 6 gives the copy count. A missing row or a value of 0 both give 1 copy, and
            ' a value of 3 prints three copies.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                Copies = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value")
            Else
                Copies = 1
            End If
            If Copies = 0 Then Copies = 1


            '*************** New Code *********************************

            Dim drCompany As DataRow
            Dim VatNumber As String
            Dim CompanyRegNumber As String

            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then

                drCompany = cSession.CompanyData.Tables(0).Rows(0)

                ' A DBNull registration number becomes an empty string, so the report never
                ' receives a null.
                CompanyRegNumber = IIf(IsDBNull(drCompany("CompanyRegNumber")), "", drCompany("CompanyRegNumber"))

                ' When the site is treated as the company, the VAT number comes from the logged-in
                ' site instead of the company row.
                If ConsiderSiteAsCompany() Then
                    VatNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    VatNumber = IIf(IsDBNull(drCompany("VatRegNumber")), "", drCompany("VatRegNumber"))
                End If

            Else

                ' With no company row, both numbers stay empty instead of being left unassigned.
                CompanyRegNumber = ""
                VatNumber = ""

            End If

            '*************** New Code *********************************
            paramFields(0) = New ParameterDiscreteValue
            paramFields(1) = New ParameterDiscreteValue
            paramFields(2) = New ParameterDiscreteValue
            paramFields(3) = New ParameterDiscreteValue
            paramFields(4) = New ParameterDiscreteValue
            paramFields(5) = New ParameterDiscreteValue
            paramFields(6) = New ParameterDiscreteValue
            paramFields(7) = New ParameterDiscreteValue
            paramFields(8) = New ParameterDiscreteValue
            paramFields(9) = New ParameterDiscreteValue
            paramFields(10) = New ParameterDiscreteValue

            paramFields(11) = New ParameterDiscreteValue
            paramFields(12) = New ParameterDiscreteValue
            paramFields(13) = New ParameterDiscreteValue
            paramFields(14) = New ParameterDiscreteValue
            paramFields(15) = New ParameterDiscreteValue
            paramFields(16) = New ParameterDiscreteValue
            paramFields(17) = New ParameterDiscreteValue
            paramFields(18) = New ParameterDiscreteValue
            paramFields(19) = New ParameterDiscreteValue
            paramFields(20) = New ParameterDiscreteValue
            paramFields(21) = New ParameterDiscreteValue
            paramFields(22) = New ParameterDiscreteValue

            ' Defaults to showing the credit limit. Setting 109, when present, is converted with
            ' CBool, so a stored 1 hides it.
            paramFields(22).Value = False
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=109").Length > 0 Then
                paramFields(22).Value = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=109")(0)("Value"))
            End If

            paramFields(0).Value = lCompanyName
            paramFields(1).Value = lCompanyAddress
            paramFields(2).Value = lCompanyRegNo & "    " & lCompanyAddress
            ' The statement start date sent to the report is the day after fromDate.
            paramFields(3).Value = fromDate.AddDays(1)
            ' The cut-off date goes into both ToDate and CutOffDate.
            paramFields(4).Value = dtpCutOffDate.Value
            paramFields(15).Value = dtpCutOffDate.Value

            ' With the box ticked, the symbol comes from the first statement row; otherwise the
            ' session's own currency symbol is used.
            If chkPrintInCurtomerCurrency.Checked = True Then
                paramFields(5).Value = CustomerDS.Tables(0).Rows(0)("CurrencySymbol")
            Else
                paramFields(5).Value = cSession.CurrencySymbol
            End If

            paramFields(6).Value = VatNumber
            paramFields(7).Value = customers.Tables(0).Rows(0)("CreditLimit")
            ' PreviousBalance, openingBalance and ClosingBalance are still 0 here, so these three
            ' parameters are always zero.
            paramFields(8).Value = PreviousBalance
            paramFields(9).Value = AccountCode
            paramFields(10).Value = openingBalance
            paramFields(11).Value = ClosingBalance
            paramFields(12).Value = PreviousBalance
            paramFields(13).Value = customers.Tables(0).Rows(0)("Organisationname")
            ' An empty criteria string is shown as All. Otherwise the last two characters are
            ' dropped, so "A, B, " becomes "A, B".
            If Criteria.Trim.Length = 0 Then
                Criteria = "All"
            Else
                Criteria = Mid(Criteria, 1, Len(Criteria) - 2)
            End If
            paramFields(14).Value = Criteria
            paramFields(16).Value = CalculateClosingBalance
            paramFields(17).Value = mClosingBalance

            paramFields(18).Value = CustomerDS.Tables(0).Rows(0)("CustomerAddress")
            paramFields(19).Value = ComAddress

            ' Flags a foreign-currency customer when the session currency ID differs from the
            ' CurrencyID on the first statement row.
            If Not cSession.CurrencyID = CustomerDS.Tables(0).Rows(0)("CurrencyID") Then
                paramFields(20).Value = True
            Else
                paramFields(20).Value = False
            End If

            paramFields(21).Value = False

            ReportData = CustomerDS

            ' The report is bound to the filtered table only, and the logo subreport gets the
            ' session's company table.
            printreport.SetDataSource(ReportData.Tables(0))

            ' Company logo subreport

            printreport.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

            ViewForm.crvReport.ReportSource = printreport
            ' Each parameter name must match a parameter defined in the report. Values are taken
            ' by their index in paramFields, so the indexes must stay aligned with the names.
            printreport.ParameterFields("CompanyName").CurrentValues.Add(paramFields(0))
            printreport.ParameterFields("DateFrom").CurrentValues.Add(paramFields(3))
            printreport.ParameterFields("ToDate").CurrentValues.Add(paramFields(4))
            printreport.ParameterFields("CurrencySymbol").CurrentValues.Add(paramFields(5))
            printreport.ParameterFields("Vat&CompanyRegistrationNumber").CurrentValues.Add(paramFields(6))
            printreport.ParameterFields("CreditLimit").CurrentValues.Add(paramFields(7))
            printreport.ParameterFields("CustomerAccountBalance").CurrentValues.Add(paramFields(8))
            printreport.ParameterFields("AccountCode").CurrentValues.Add(paramFields(9))
            printreport.ParameterFields("SalesLeadgerBalance").CurrentValues.Add(paramFields(10))
            printreport.ParameterFields("PurchLedgerBalance").CurrentValues.Add(paramFields(11))
            printreport.ParameterFields("OutStandingPaymentReceive").CurrentValues.Add(paramFields(12))
            printreport.ParameterFields("Dealer").CurrentValues.Add(paramFields(13))
            printreport.ParameterFields("Criteria").CurrentValues.Add(paramFields(14))

            printreport.ParameterFields("CutOffDate").CurrentValues.Add(paramFields(15))
            printreport.ParameterFields("CalculateClosingBalance").CurrentValues.Add(paramFields(16))
            printreport.ParameterFields("ClosingBalance").CurrentValues.Add(paramFields(17))
            printreport.ParameterFields("CustomerAddress").CurrentValues.Add(paramFields(18))
            printreport.ParameterFields("CompanyAddress").CurrentValues.Add(paramFields(19))
            printreport.ParameterFields("IsFCcustomer").CurrentValues.Add(paramFields(20))
            printreport.ParameterFields("bShowOutStandingAmount").CurrentValues.Add(paramFields(21))
            printreport.ParameterFields("IsHideCreditLimit").CurrentValues.Add(paramFields(22))
            ' Viewing blocks on the modal dialog. Printing instead sizes the images and sends A4
            ' output to the session's report printer.
            If bVeiw = True Then
                ViewForm.ShowDialog()
            Else
                SetImageSize(printreport)
                printreport.PrintOptions.PrinterName = cSession.ReportPrinter
                printreport.PrintOptions.PaperSize = PaperSize.PaperA4
                ' The set number of collated copies; start and end pages of 0 print every page.
                printreport.PrintToPrinter(Copies, True, 0, 0)
            End If

        Catch ex As Exception
            ' Any exception, including one raised by the report or the printer, ends here, and the
            ' caller sees it only through PrintSuccess.
            PrintSuccess = False
            ' Contains is case-sensitive even under Option Compare Text, so the message is
            ' upper-cased first; any message containing "RPC " gets the printer connection hint.
            If ex.Message.ToString.ToUpper.Contains("RPC ") Then
                MessageBox.Show("Please make sure your printer is connected to the network properly.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Finally
            ' Runs on success and on failure. The viewer is disposed first, then the report is
            ' closed and disposed.
            If ViewForm IsNot Nothing Then ViewForm.Dispose()
            If printreport IsNot Nothing Then
                printreport.Close()
                printreport.Dispose()
            End If
        End Try


    End Sub


End Class
