' Builds the self-bill commission documents for the logged-in dealer with Crystal Reports and
' either shows them, exports them to PDF or prints them. PrintSelfBill fetches the statement data
' from the web service, using one of two calls chosen by system setting 121. It then gathers
' company, VAT, site and user text from the session and helper methods and packs it into sixteen
' discrete parameter values. The RptOption value decides which report gets that data and those
' parameters. Option Compare Text makes string comparisons here, such as the empty-string test on
' the VAT setting, case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmDealer
    Inherits frmBase

    ''' <summary>
    ''' Produces one self bill by its id. Details and Summary open a modal viewer. The two Export
    ''' options write a PDF and record its path in a form field. Any other option prints the detail
    ''' report, unless the form is in free-text mode, and always prints the summary.
    ''' </summary>
    Private Sub PrintSelfBill(ByVal SelfBillId As Integer, ByVal RptOption As ReportOption)

        ' Both report variables are declared outside the Try so the Finally block can close and
        ' dispose whatever was created. RptDocReport is an Object so the same late-bound calls
        ' work on either summary layout.
        Dim rptSelfBill As rptCommissionStatmentDetails = Nothing
        Dim RptDocReport As Object = Nothing

        Try

            rptSelfBill = New rptCommissionStatmentDetails
            Dim frmRptView As New frmReportViewer
            ' The second viewer is used only by the print branch, as the report source for the
            ' summary before it is printed.
            Dim frmRptViewWithPrintOut As New frmReportViewer
            ' A bound of 15 gives sixteen slots, indices 0 to 15, one per parameter value below.
            Dim objCRParam(15) As ParameterDiscreteValue
            Dim PageSize As Integer
            Dim oStaffCommission As DataSet

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=121").Length > 0 Then
                PageSize = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=121")(0).Item("Value")
            Else
                PageSize = 0
            End If

            ' Both calls get 0 and the date 1 January 1900 formatted as dd/MMM/yyyy, for example
            ' "01/Jan/1900" under an English culture.
            If PageSize = 0 Then
                'a4
                oStaffCommission = Common.oWS.SelfBillCommissionStatmentDetailsRePrint(cSession.DealerCode, SelfBillId, 0, Format(New Date(1900, 1, 1), "dd/MMM/yyyy"))
            Else
                'a3
                oStaffCommission = Common.oWS.SelfBillCommissionStatmentDetailsRePrintAF1(cSession.DealerCode, SelfBillId, 0, Format(New Date(1900, 1, 1), "dd/MMM/yyyy"))
            End If


            '**Get the site details from system settings(for the Company label of the invoice & the subject line of the E-mail)
            Dim sSiteId As String = ""
            ' AndAlso stops evaluation when the row is missing, so the (0) index is never read on
            ' an empty result. The Value item is converted to Boolean implicitly. sSiteId stays
            ' empty unless setting 130 is present and true, and it is later sent as the
            ' SiteAddress parameter.
            If (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=130").Length > 0 AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=130")(0).Item("Value")) Then
                GetSiteDetails(sSiteId)
            End If
            '**


            Dim strReportHeader As String, strReportFooter As String, strReportCompRegNo As String
            GetComapnyDetails(strReportCompRegNo, strReportHeader, strReportFooter)
            Dim strCompanyName As String, strCompanyAddress As String, strEmail As String
            GetComapnyDetailsForHeader(strCompanyName, strCompanyAddress, strEmail)
            Dim CopyCnt As Integer
            ' Setting 6 is the number of printed copies. A missing row or a stored 0 both become
            ' 1, so PrintToPrinter is asked for at least one copy in those cases.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                CopyCnt = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0).Item("Value")
                If CopyCnt = 0 Then CopyCnt = 1
            Else
                CopyCnt = 1
            End If


            Dim strCompRegNo As String, strVatRegistrationNo As String
            ' When the company table has no rows, both registration strings fall back to empty
            ' rather than failing on Rows(0). DBNull columns are also turned into empty strings.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim oRow As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                strCompRegNo = IIf(IsDBNull(oRow("CompanyRegNumber")), "", oRow("CompanyRegNumber"))
                ' When a site is treated as the company, the VAT number comes from the logged-in
                ' site instead of the company row.
                If mCommon.ConsiderSiteAsCompany Then
                    strVatRegistrationNo = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    strVatRegistrationNo = IIf(IsDBNull(oRow("VatRegNumber")), "", oRow("VatRegNumber"))
                End If
            Else
                strCompRegNo = ""
                strVatRegistrationNo = ""
            End If


            ''get the Vat Percentage
            Dim sSystemSettingValue As String = ""
            ' The caption starts as sVATText. For example, if that text were "VAT" and setting 16
            ' held "20", the caption becomes "VAT 20%". An empty or DBNull setting leaves the
            ' caption unchanged.
            Dim strCaption As String = mCommon.sVATText
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=16").Length > 0 Then
                sSystemSettingValue = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=16")(0).Item("Value")), "", cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=16")(0).Item("Value")).ToString
                If sSystemSettingValue <> "" Then strCaption = strCaption & " " & sSystemSettingValue & "%"
            End If


            ' Every slot must be created before its Value is set below. Otherwise the array
            ' element is Nothing and the assignment throws.
            objCRParam(0) = New ParameterDiscreteValue
            objCRParam(1) = New ParameterDiscreteValue
            objCRParam(2) = New ParameterDiscreteValue
            objCRParam(3) = New ParameterDiscreteValue
            objCRParam(4) = New ParameterDiscreteValue
            objCRParam(5) = New ParameterDiscreteValue
            objCRParam(6) = New ParameterDiscreteValue
            objCRParam(7) = New ParameterDiscreteValue
            objCRParam(8) = New ParameterDiscreteValue
            objCRParam(9) = New ParameterDiscreteValue
            objCRParam(10) = New ParameterDiscreteValue
            objCRParam(11) = New ParameterDiscreteValue
            objCRParam(12) = New ParameterDiscreteValue
            objCRParam(13) = New ParameterDiscreteValue
            objCRParam(14) = New ParameterDiscreteValue
            objCRParam(15) = New ParameterDiscreteValue

            ' Slot 0 carries strReportCompRegNo even though it is later bound to the CompanyName
            ' parameter.
            objCRParam(0).Value = strReportCompRegNo
            objCRParam(1).Value = strCompanyAddress
            objCRParam(2).Value = strEmail & "    " & strCompanyAddress
            ' Slots 3 and 4 hold the literal "1" for the PriodEnd and InvoiceDate parameters.
            objCRParam(3).Value = "1"
            objCRParam(4).Value = "1"
            objCRParam(5).Value = cSession.CurrencySymbol
            objCRParam(6).Value = strVatRegistrationNo
            objCRParam(7).Value = 0
            ' This value feeds the Copy parameter in every branch, so each output carries this
            ' label.
            objCRParam(8).Value = "Duplicate Copy"
            objCRParam(9).Value = mIsFreeText
            objCRParam(10).Value = strCompRegNo
            objCRParam(11).Value = strReportFooter & "    " & strReportHeader
            objCRParam(12).Value = cSession.LogedInSiteName
            objCRParam(13).Value = cSession.UserName
            objCRParam(14).Value = strCaption
            objCRParam(15).Value = sSiteId

            Dim dsSource As DataSet
            dsSource = oStaffCommission


            ' The summary report class follows the same PageSize test as the data call, so each
            ' layout receives the dataset fetched for it.
            If PageSize = 0 Then
                RptDocReport = New rptSelfBilledInvoice
            Else
                RptDocReport = New rptSelfBilledInvoiceAlternateFormat1
            End If

            ' Details: the detail report's logo subreport is fed the company table, and the main
            ' report is fed the first table of the dataset, before it is shown modally.
            If RptOption = ReportOption.Details Then

                rptSelfBill.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                rptSelfBill.SetDataSource(dsSource.Tables(0))
                frmRptView.crvReport.ReportSource = rptSelfBill
                rptSelfBill.ParameterFields("CompanyName").CurrentValues.Add(objCRParam(0))
                rptSelfBill.ParameterFields("CompanyAddress").CurrentValues.Add(objCRParam(1))
                rptSelfBill.ParameterFields("VatRegNO").CurrentValues.Add(objCRParam(6))
                rptSelfBill.ParameterFields("InvoiceDate").CurrentValues.Add(objCRParam(4))
                rptSelfBill.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(objCRParam(5))
                rptSelfBill.ParameterFields("PriodEnd").CurrentValues.Add(objCRParam(3))
                rptSelfBill.ParameterFields("Copy").CurrentValues.Add(objCRParam(8))
                rptSelfBill.ParameterFields("CompanyRegNumber").CurrentValues.Add(objCRParam(10))
                rptSelfBill.ParameterFields("CompanyRegistration").CurrentValues.Add(objCRParam(11))
                rptSelfBill.ParameterFields("SiteName").CurrentValues.Add(objCRParam(12))
                rptSelfBill.ParameterFields("CreateName").CurrentValues.Add(objCRParam(13))
                rptSelfBill.ParameterFields("SiteAddress").CurrentValues.Add(objCRParam(15))
                frmRptView.ShowDialog()

            ElseIf RptOption = ReportOption.Summary Then
                ' Summary binds the table named SelfBilledInvoice rather than table 0, so the
                ' dataset must contain a table with that name. It also adds the VatPer,
                ' IsFreeTextOnly and VatText parameters, which the detail report does not receive.
                RptDocReport.SetDataSource(dsSource.Tables("SelfBilledInvoice"))
                frmRptView.crvReport.ReportSource = RptDocReport

                RptDocReport.ParameterFields("CompanyName").CurrentValues.Add(objCRParam(0))
                RptDocReport.ParameterFields("CompanyAddress").CurrentValues.Add(objCRParam(1))
                RptDocReport.ParameterFields("VatRegNO").CurrentValues.Add(objCRParam(6))
                RptDocReport.ParameterFields("InvoiceDate").CurrentValues.Add(objCRParam(4))
                RptDocReport.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(objCRParam(5))
                RptDocReport.ParameterFields("PriodEnd").CurrentValues.Add(objCRParam(3))
                RptDocReport.ParameterFields("VatPer").CurrentValues.Add(objCRParam(7))
                RptDocReport.ParameterFields("Copy").CurrentValues.Add(objCRParam(8))
                RptDocReport.ParameterFields("IsFreeTextOnly").CurrentValues.Add(objCRParam(9))
                RptDocReport.ParameterFields("VatText").CurrentValues.Add(objCRParam(14))
                RptDocReport.ParameterFields("SiteAddress").CurrentValues.Add(objCRParam(15))
                frmRptView.ShowDialog()

            ElseIf RptOption = ReportOption.ExportInvoiceToPDF Then


                RptDocReport.SetDataSource(dsSource.Tables("SelfBilledInvoice"))
                frmRptView.crvReport.ReportSource = RptDocReport

                RptDocReport.ParameterFields("CompanyName").CurrentValues.Add(objCRParam(0))
                RptDocReport.ParameterFields("CompanyAddress").CurrentValues.Add(objCRParam(1))
                RptDocReport.ParameterFields("VatRegNO").CurrentValues.Add(objCRParam(6))
                RptDocReport.ParameterFields("InvoiceDate").CurrentValues.Add(objCRParam(4))
                RptDocReport.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(objCRParam(5))
                RptDocReport.ParameterFields("PriodEnd").CurrentValues.Add(objCRParam(3))
                RptDocReport.ParameterFields("VatPer").CurrentValues.Add(objCRParam(7))
                RptDocReport.ParameterFields("Copy").CurrentValues.Add(objCRParam(8))
                RptDocReport.ParameterFields("IsFreeTextOnly").CurrentValues.Add(objCRParam(9))
                RptDocReport.ParameterFields("VatText").CurrentValues.Add(objCRParam(14))
                RptDocReport.ParameterFields("SiteAddress").CurrentValues.Add(objCRParam(15))

                ' Image sizing is applied before the export so the PDF reflects it.
                Call mCommon.SetImageSize(RptDocReport)

                ' The file name is fixed under the application startup folder, so each export
                ' replaces the previous file. The stored path lets other code on the form pick up
                ' the file.
                Dim CreditNotePath As String = Application.StartupPath.ToString & "\SelfBillInvoice.pdf"
                RptDocReport.ExportToDisk(ExportFormatType.PortableDocFormat, CreditNotePath)
                mSelfBillInvoiceFileName = CreditNotePath
            ElseIf RptOption = ReportOption.ExportInvoiceDetailsToPDF Then

                ' Same binding as the Details branch, but the report is written to a separate
                ' fixed-name PDF instead of being shown.
                rptSelfBill.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                rptSelfBill.SetDataSource(dsSource.Tables(0))
                frmRptView.crvReport.ReportSource = rptSelfBill
                rptSelfBill.ParameterFields("CompanyName").CurrentValues.Add(objCRParam(0))
                rptSelfBill.ParameterFields("CompanyAddress").CurrentValues.Add(objCRParam(1))
                rptSelfBill.ParameterFields("VatRegNO").CurrentValues.Add(objCRParam(6))
                rptSelfBill.ParameterFields("InvoiceDate").CurrentValues.Add(objCRParam(4))
                rptSelfBill.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(objCRParam(5))
                rptSelfBill.ParameterFields("PriodEnd").CurrentValues.Add(objCRParam(3))
                rptSelfBill.ParameterFields("Copy").CurrentValues.Add(objCRParam(8))
                rptSelfBill.ParameterFields("CompanyRegNumber").CurrentValues.Add(objCRParam(10))
                rptSelfBill.ParameterFields("CompanyRegistration").CurrentValues.Add(objCRParam(11))
                rptSelfBill.ParameterFields("SiteName").CurrentValues.Add(objCRParam(12))
                rptSelfBill.ParameterFields("CreateName").CurrentValues.Add(objCRParam(13))
                rptSelfBill.ParameterFields("SiteAddress").CurrentValues.Add(objCRParam(15))
                Call mCommon.SetImageSize(rptSelfBill)
                Dim CreditNoteDetailPath As String = Application.StartupPath.ToString & "\SelfBillInvoiceDetail.pdf"
                rptSelfBill.ExportToDisk(ExportFormatType.PortableDocFormat, CreditNoteDetailPath)
                mSelfBillInvoiceDetailFileName = CreditNoteDetailPath
            Else
                ' Any RptOption not matched above prints. In free-text mode the detail report is
                ' skipped and only the summary below is printed.
                If Not mIsFreeText Then

                    rptSelfBill.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                    rptSelfBill.SetDataSource(dsSource.Tables(0))
                    frmRptView.crvReport.ReportSource = rptSelfBill
                    rptSelfBill.ParameterFields("CompanyName").CurrentValues.Add(objCRParam(0))
                    rptSelfBill.ParameterFields("CompanyAddress").CurrentValues.Add(objCRParam(1))
                    rptSelfBill.ParameterFields("VatRegNO").CurrentValues.Add(objCRParam(6))
                    rptSelfBill.ParameterFields("InvoiceDate").CurrentValues.Add(objCRParam(4))
                    rptSelfBill.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(objCRParam(5))
                    rptSelfBill.ParameterFields("PriodEnd").CurrentValues.Add(objCRParam(3))
                    rptSelfBill.ParameterFields("Copy").CurrentValues.Add(objCRParam(8))
                    rptSelfBill.ParameterFields("CompanyRegNumber").CurrentValues.Add(objCRParam(10))
                    rptSelfBill.ParameterFields("CompanyRegistration").CurrentValues.Add(objCRParam(11))
                    rptSelfBill.ParameterFields("SiteName").CurrentValues.Add(objCRParam(12))
                    rptSelfBill.ParameterFields("CreateName").CurrentValues.Add(objCRParam(13))
                    rptSelfBill.ParameterFields("SiteAddress").CurrentValues.Add(objCRParam(15))
                    Call mCommon.SetImageSize(rptSelfBill)
                    ' The printer comes from the session, and the paper is forced to A4 even when
                    ' PageSize selected the alternate layout.
                    rptSelfBill.PrintOptions.PrinterName = cSession.ReportPrinter
                    rptSelfBill.PrintOptions.PaperSize = PaperSize.PaperA4
                    ' Arguments are copy count, collate, and start and end page. Page 0 for both
                    ' tells Crystal to print all pages.
                    rptSelfBill.PrintToPrinter(CopyCnt, True, 0, 0)
                End If
                ' The summary is bound and printed in both modes, with the same copy count and
                ' printer as the detail report.
                RptDocReport.SetDataSource(dsSource.Tables("SelfBilledInvoice"))
                frmRptViewWithPrintOut.crvReport.ReportSource = RptDocReport

                RptDocReport.ParameterFields("CompanyName").CurrentValues.Add(objCRParam(0))
                RptDocReport.ParameterFields("CompanyAddress").CurrentValues.Add(objCRParam(1))
                RptDocReport.ParameterFields("VatRegNO").CurrentValues.Add(objCRParam(6))
                RptDocReport.ParameterFields("InvoiceDate").CurrentValues.Add(objCRParam(4))
                RptDocReport.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(objCRParam(5))
                RptDocReport.ParameterFields("PriodEnd").CurrentValues.Add(objCRParam(3))
                RptDocReport.ParameterFields("VatPer").CurrentValues.Add(objCRParam(7))
                RptDocReport.ParameterFields("Copy").CurrentValues.Add(objCRParam(8))
                RptDocReport.ParameterFields("IsFreeTextOnly").CurrentValues.Add(objCRParam(9))
                RptDocReport.ParameterFields("VatText").CurrentValues.Add(objCRParam(14))
                RptDocReport.ParameterFields("SiteAddress").CurrentValues.Add(objCRParam(15))
                Call mCommon.SetImageSize(RptDocReport)
                RptDocReport.PrintOptions.PrinterName = cSession.ReportPrinter
                RptDocReport.PrintOptions.PaperSize = PaperSize.PaperA4
                RptDocReport.PrintToPrinter(CopyCnt, True, 0, 0)

            End If

            ' Both viewers are disposed once the chosen branch finishes, including the branches
            ' that never show them.
            frmRptView.Dispose()
            frmRptViewWithPrintOut.Dispose()

        Catch ex As Exception
            ' The user is told the print failed, then the exception is rethrown so the caller
            ' still sees the failure.
            mCommon.MsgBox("Self bill printing failed.", MsgBoxStyle.Information, "salestar connect")
            Throw ex
        Finally
            ' The detail report is created first inside the Try, so it is normally non-null here.
            ' It is closed before disposal to release the Crystal engine's document.
            If rptSelfBill IsNot Nothing Then
                rptSelfBill.Close()
                rptSelfBill.Dispose()
            End If
            If RptDocReport IsNot Nothing Then
                RptDocReport.Close()
                RptDocReport.Dispose()
            End If
        End Try
    End Sub

End Class
