' PrintReport turns the self-bill data set into Crystal Reports output, either by showing it in a
' viewer, exporting it to PDF or sending it to the report printer. It first gathers sixteen
' parameter values from system setting rows, the session's company data, form controls and form
' fields. It then picks the invoice layout from iInvoiceFormat and binds data and parameters to
' the layout or to the detail report, depending on RptOption. It leaves results in form fields for
' other code to read: mPrinterNotConnect after a print failure, and the two PDF path fields after
' an export. Option Compare Text makes the = and <> string comparisons in this file ignore case.
Option Compare Text
Imports Calritro.Reports
Imports Calritro.View.Common
Imports CrystalDecisions.Shared
Partial Public Class frmSelfBill
    Inherits frmBase

   
#Region "Methods"

    ''' <summary>
    ''' ReportData must hold the detail rows in its first table and a table named
    ''' "SelfBilledInvoice" for the invoice layouts. RptOption selects the branch. Both report
    ''' objects and both viewers are created before the inner Try so that its Finally can always
    ''' close and dispose them.
    ''' </summary>
    Private Sub PrintReport(ByVal ReportData As DataSet, ByVal RptOption As ReportOption)
        Try

            Dim objReportData As DataSet = Nothing
            Dim rptReportDetail As New rptCommissionStatmentDetails
            Dim rptReportCalritro As Object
            Dim objfrmReportViewer As New frmReportViewer
            ' This second viewer is used only by the print branch, which sets its ReportSource but
            ' never shows it.
            Dim objfrmReportViewerPrintCalriTroget As New frmReportViewer
            Try

            ''start all header setion
            Dim FooterString As String
            Dim CompanyAddresStreet As String
            Dim CompanyAddresLine2 As String
            ''set header details
            Dim CompanyName As String
            Dim CompanyAddress3 As String
            Dim CompanyAddress4 As String

            ' A VB array bound is the upper index, so this holds sixteen slots, 0 to 15, one per
            ' report parameter.
            Dim ParameterList(15) As CrystalDecisions.Shared.ParameterDiscreteValue
            Dim PrinterCopy As Integer

            Dim CompanyReg As String
            Dim CompanyVatNo As String
            Dim oRow As DataRow

            Dim AppVatText As String
            Dim eleWidth As String

            Dim SiteAddress As String = ""

            ' The Length check runs first, and AndAlso short-circuits, so the (0) index is reached
            ' only when setting row 130 exists. If the row is missing or its Value converts to
            ' False, SiteAddress keeps its initial value and goes out as parameter 15.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=130").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=130")(0)("Value")) Then
                GetSiteDetails(SiteAddress)
            End If

            ''Set the company name and Address in report
            GetComapnyDetails(CompanyName, CompanyAddress3, CompanyAddress4)
            ' Both company calls run before the parameter slots are filled at 104 to 121, which
            ' read the variables they supply.
            GetComapnyDetailsForFooter(FooterString, CompanyAddresStreet, CompanyAddresLine2)

            'setting up the printcopies for report
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                ' The Value is converted to Integer implicitly. A missing row gives one copy.
                PrinterCopy = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value")
            Else
                PrinterCopy = 1
            End If
            'setting default print Copy 
            If PrinterCopy = 0 Then
                ' Only zero is replaced here. For example, a stored 3 prints three copies of each
                ' report in the print branch, while 0 prints one.
                PrinterCopy = 1
            End If
            ''set company vat and co reg number
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                ' Only the first row of the first company table is used.
                oRow = cSession.CompanyData.Tables(0).Rows(0)

                ' IIf evaluates both arguments. A DBNull registration number becomes an empty
                ' string rather than reaching the report parameter.
                CompanyReg = IIf(IsDBNull(oRow("CompanyRegNumber")), "", oRow("CompanyRegNumber"))
                ' When ConsiderSiteAsCompany returns True, the site VAT number in mSiteVATNumber
                ' replaces the company's VatRegNumber.
                If ConsiderSiteAsCompany() Then
                    CompanyVatNo = mSiteVATNumber
                Else
                    CompanyVatNo = IIf(IsDBNull(oRow("VatRegNumber")), "", oRow("VatRegNumber"))
                End If

            Else
                CompanyReg = ""
                CompanyVatNo = ""
            End If

            ''set vat text 
            AppVatText = ""
            ' eleWidth holds the VAT label text, not a width, and ends up in parameter 14 for the
            ' "VatText" field. For example, if sVATText were "VAT" and setting 16 held 20, the
            ' label would become "VAT 20%".
            eleWidth = sVATText
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=16").Length > 0 Then
                ' The same Select runs again for each read. A DBNull Value is turned into an empty
                ' string, so the percent suffix is not added.
                AppVatText = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=16")(0)("Value")), "", (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=16")(0)("Value"))).ToString
                If AppVatText <> "" Then
                    eleWidth = eleWidth & " " & AppVatText & "%"
                End If
            End If
            ' Each slot must be created before its Value is set below. Otherwise the assignments
            ' would fail on a Nothing element.
            ParameterList(0) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(1) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(2) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(3) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(4) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(5) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(6) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(7) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(8) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(9) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(10) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(11) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(12) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(13) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(14) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            ParameterList(15) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            

            ParameterList(0).Value = CompanyName
            ParameterList(1).Value = CompanyAddresStreet
            ParameterList(2).Value = (CompanyAddresLine2 & "    " + CompanyAddresStreet)
            ' Both dates are formatted as text in day/abbreviated month/year form before they
            ' reach the report.
            ParameterList(3).Value = Format(PriodDate, "dd/MMM/yyyy")
            ParameterList(4).Value = Format(dtpBillingDate.Value, "dd/MMM/yyyy")
            ParameterList(5).Value = cSession.CurrencySymbol
            ParameterList(6).Value = CompanyVatNo
            ParameterList(7).Value = VatPer

            ' BothPrint and the two PDF exports are labelled "Original Copy". Details, Summary and
            ' any other option get "Not Final Copy".
            If RptOption = ReportOption.BothPrint Or RptOption = ReportOption.ExportInvoiceToPDF Or RptOption = ReportOption.ExportInvoiceDetailsToPDF Then
                ParameterList(8).Value = "Original Copy"
            Else
                ParameterList(8).Value = "Not Final Copy"
            End If

            ' The checkbox state is passed as a Boolean to the layouts' "IsFreeTextOnly" field.
            ' Further down it also decides whether the detail report is printed.
            ParameterList(9).Value = chkFreetextOnly.Checked
            ParameterList(10).Value = CompanyReg
            ParameterList(11).Value = (CompanyAddress4 & "    " + CompanyAddress3)
            ParameterList(12).Value = cSession.LogedInSiteName
            ParameterList(13).Value = cSession.UserName
            ParameterList(14).Value = eleWidth
            ParameterList(15).Value = SiteAddress

            objReportData = ReportData

            ' Only formats 0, 1 and 2 create an invoice layout. The late-bound calls below and the
            ' Close and Dispose at the end expect rptReportCalritro to hold one.
            If iInvoiceFormat = 0 Then
                rptReportCalritro = New rptSelfBilledInvoice()
            ElseIf iInvoiceFormat = 1 Then
                rptReportCalritro = New rptSelfBilledInvoiceAlternateFormat1()
            ElseIf iInvoiceFormat = 2 Then
                rptReportCalritro = New rptSelfBilledDetailedInvoice()
            End If

            ' The detail report binds the first table, plus the company table for its logo
            ' subreport. It receives a different subset of parameters than the invoice layouts:
            ' registration, site name and user instead of VatPer, IsFreeTextOnly and VatText.
            If RptOption = ReportOption.Details Then

                ' The logo subreport's data source is set separately because SetDataSource on the
                ' main report binds only the main report.
                rptReportDetail.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                rptReportDetail.SetDataSource(objReportData.Tables(0))
                objfrmReportViewer.crvReport.ReportSource = rptReportDetail
                rptReportDetail.ParameterFields("CompanyName").CurrentValues.Add(ParameterList(0))
                rptReportDetail.ParameterFields("CompanyAddress").CurrentValues.Add(ParameterList(1))
                rptReportDetail.ParameterFields("VatRegNO").CurrentValues.Add(ParameterList(6))
                rptReportDetail.ParameterFields("InvoiceDate").CurrentValues.Add(ParameterList(4))
                rptReportDetail.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(ParameterList(5))
                rptReportDetail.ParameterFields("PriodEnd").CurrentValues.Add(ParameterList(3))
                rptReportDetail.ParameterFields("Copy").CurrentValues.Add(ParameterList(8))
                rptReportDetail.ParameterFields("CompanyRegNumber").CurrentValues.Add(ParameterList(10))
                rptReportDetail.ParameterFields("CompanyRegistration").CurrentValues.Add(ParameterList(11))
                rptReportDetail.ParameterFields("SiteName").CurrentValues.Add(ParameterList(12))
                rptReportDetail.ParameterFields("CreateName").CurrentValues.Add(ParameterList(13))
                rptReportDetail.ParameterFields("SiteAddress").CurrentValues.Add(ParameterList(15))
                ' ShowDialog blocks until the user closes the viewer. Only then does the Finally
                ' below dispose the viewer and report.
                objfrmReportViewer.ShowDialog()

            ElseIf RptOption = ReportOption.Summary Then
                ' rptReportCalritro is typed Object, so SetDataSource and ParameterFields are
                ' resolved late-bound at run time against whichever layout was created.
                rptReportCalritro.SetDataSource(objReportData.Tables("SelfBilledInvoice"))
                objfrmReportViewer.crvReport.ReportSource = rptReportCalritro
                rptReportCalritro.ParameterFields("CompanyName").CurrentValues.Add(ParameterList(0))
                rptReportCalritro.ParameterFields("CompanyAddress").CurrentValues.Add(ParameterList(1))
                rptReportCalritro.ParameterFields("VatRegNO").CurrentValues.Add(ParameterList(6))
                rptReportCalritro.ParameterFields("InvoiceDate").CurrentValues.Add(ParameterList(4))
                rptReportCalritro.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(ParameterList(5))
                rptReportCalritro.ParameterFields("PriodEnd").CurrentValues.Add(ParameterList(3))
                rptReportCalritro.ParameterFields("VatPer").CurrentValues.Add(ParameterList(7))
                rptReportCalritro.ParameterFields("Copy").CurrentValues.Add(ParameterList(8))
                rptReportCalritro.ParameterFields("IsFreeTextOnly").CurrentValues.Add(ParameterList(9))
                rptReportCalritro.ParameterFields("VatText").CurrentValues.Add(ParameterList(14))
                rptReportCalritro.ParameterFields("SiteAddress").CurrentValues.Add(ParameterList(15))
                objfrmReportViewer.ShowDialog()
            ElseIf RptOption = ReportOption.ExportInvoiceToPDF Then

                ' This export shows no dialog. The viewer gets a ReportSource but is never
                ' displayed.
                rptReportCalritro.SetDataSource(objReportData.Tables("SelfBilledInvoice"))
                objfrmReportViewer.crvReport.ReportSource = rptReportCalritro
                rptReportCalritro.ParameterFields("CompanyName").CurrentValues.Add(ParameterList(0))
                rptReportCalritro.ParameterFields("CompanyAddress").CurrentValues.Add(ParameterList(1))
                rptReportCalritro.ParameterFields("VatRegNO").CurrentValues.Add(ParameterList(6))
                rptReportCalritro.ParameterFields("InvoiceDate").CurrentValues.Add(ParameterList(4))
                rptReportCalritro.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(ParameterList(5))
                rptReportCalritro.ParameterFields("PriodEnd").CurrentValues.Add(ParameterList(3))
                rptReportCalritro.ParameterFields("VatPer").CurrentValues.Add(ParameterList(7))
                rptReportCalritro.ParameterFields("Copy").CurrentValues.Add(ParameterList(8))
                rptReportCalritro.ParameterFields("IsFreeTextOnly").CurrentValues.Add(ParameterList(9))
                rptReportCalritro.ParameterFields("VatText").CurrentValues.Add(ParameterList(14))
                rptReportCalritro.ParameterFields("SiteAddress").CurrentValues.Add(ParameterList(15))

                ' The file name is fixed and sits in the application's startup folder, so each
                ' invoice export writes to the same path.
                Dim fileName As String = Application.StartupPath.ToString + "\SelfBillInvoice.pdf"

                rptReportCalritro.ExportToDisk(ExportFormatType.PortableDocFormat, fileName)
                ' The path is stored only after ExportToDisk returns. If the export throws, the
                ' field keeps its previous value and control goes to the outer Catch.
                mSelfBillInvoiceFileName = fileName


            ElseIf RptOption = ReportOption.ExportInvoiceDetailsToPDF Then
                ' The detail export binds data and parameters exactly as the Details branch does,
                ' but writes a PDF instead of showing a viewer.
                rptReportDetail.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                rptReportDetail.SetDataSource(objReportData.Tables(0))
                objfrmReportViewer.crvReport.ReportSource = rptReportDetail
                rptReportDetail.ParameterFields("CompanyName").CurrentValues.Add(ParameterList(0))
                rptReportDetail.ParameterFields("CompanyAddress").CurrentValues.Add(ParameterList(1))
                rptReportDetail.ParameterFields("VatRegNO").CurrentValues.Add(ParameterList(6))
                rptReportDetail.ParameterFields("InvoiceDate").CurrentValues.Add(ParameterList(4))
                rptReportDetail.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(ParameterList(5))
                rptReportDetail.ParameterFields("PriodEnd").CurrentValues.Add(ParameterList(3))
                rptReportDetail.ParameterFields("Copy").CurrentValues.Add(ParameterList(8))
                rptReportDetail.ParameterFields("CompanyRegNumber").CurrentValues.Add(ParameterList(10))
                rptReportDetail.ParameterFields("CompanyRegistration").CurrentValues.Add(ParameterList(11))
                rptReportDetail.ParameterFields("SiteName").CurrentValues.Add(ParameterList(12))
                rptReportDetail.ParameterFields("CreateName").CurrentValues.Add(ParameterList(13))
                rptReportDetail.ParameterFields("SiteAddress").CurrentValues.Add(ParameterList(15))

                Dim fileName As String = Application.StartupPath.ToString + "\SelfBillInvoiceDetail.pdf"

                rptReportDetail.ExportToDisk(ExportFormatType.PortableDocFormat, fileName)
                ' Same rule as the invoice export: the detail path field changes only after a
                ' successful export.
                mSelfBillInvoiceDetailFileName = fileName
            Else
                ' Every option not matched above, BothPrint included, prints without a viewer. The
                ' detail report is skipped when only free text is wanted, but the invoice layout
                ' below is always printed.
                If chkFreetextOnly.Checked = False Then
                    rptReportDetail.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

                    rptReportDetail.SetDataSource(objReportData.Tables(0))
                    objfrmReportViewer.crvReport.ReportSource = rptReportDetail
                    rptReportDetail.ParameterFields("CompanyName").CurrentValues.Add(ParameterList(0))
                    rptReportDetail.ParameterFields("CompanyAddress").CurrentValues.Add(ParameterList(1))
                    rptReportDetail.ParameterFields("VatRegNO").CurrentValues.Add(ParameterList(6))
                    rptReportDetail.ParameterFields("InvoiceDate").CurrentValues.Add(ParameterList(4))
                    rptReportDetail.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(ParameterList(5))
                    rptReportDetail.ParameterFields("PriodEnd").CurrentValues.Add(ParameterList(3))
                    rptReportDetail.ParameterFields("Copy").CurrentValues.Add(ParameterList(8))
                    rptReportDetail.ParameterFields("CompanyRegNumber").CurrentValues.Add(ParameterList(10))
                    rptReportDetail.ParameterFields("CompanyRegistration").CurrentValues.Add(ParameterList(11))
                    rptReportDetail.ParameterFields("SiteName").CurrentValues.Add(ParameterList(12))
                    rptReportDetail.ParameterFields("CreateName").CurrentValues.Add(ParameterList(13))
                    rptReportDetail.ParameterFields("SiteAddress").CurrentValues.Add(ParameterList(15))


                    Try


                        ' The printer name comes from the session, and A4 is forced regardless of
                        ' the report's design settings.
                        rptReportDetail.PrintOptions.PrinterName = cSession.ReportPrinter
                        rptReportDetail.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4

                        ' The arguments are the copy count, collated output, and start and end
                        ' pages of 0, which Crystal treats as all pages.
                        rptReportDetail.PrintToPrinter(PrinterCopy, True, 0, 0)
                    Catch ex As Exception
                        mPrinterNotConnect = True
                        MsgBox("Printing process generated an error." & vbNewLine & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, "calritro connect")
                    End Try
                End If

                ' The invoice layout is bound the same way as in the Summary branch before
                ' printing.
                rptReportCalritro.SetDataSource(objReportData.Tables("SelfBilledInvoice"))
                objfrmReportViewerPrintCalriTroget.crvReport.ReportSource = rptReportCalritro
                rptReportCalritro.ParameterFields("CompanyName").CurrentValues.Add(ParameterList(0))
                rptReportCalritro.ParameterFields("CompanyAddress").CurrentValues.Add(ParameterList(1))
                rptReportCalritro.ParameterFields("VatRegNO").CurrentValues.Add(ParameterList(6))
                rptReportCalritro.ParameterFields("InvoiceDate").CurrentValues.Add(ParameterList(4))
                rptReportCalritro.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(ParameterList(5))
                rptReportCalritro.ParameterFields("PriodEnd").CurrentValues.Add(ParameterList(3))
                rptReportCalritro.ParameterFields("VatPer").CurrentValues.Add(ParameterList(7))
                rptReportCalritro.ParameterFields("Copy").CurrentValues.Add(ParameterList(8))
                rptReportCalritro.ParameterFields("IsFreeTextOnly").CurrentValues.Add(ParameterList(9))
                rptReportCalritro.ParameterFields("VatText").CurrentValues.Add(ParameterList(14))
                rptReportCalritro.ParameterFields("SiteAddress").CurrentValues.Add(ParameterList(15))


                ' SetImageSize is applied after the parameters are bound and before the print
                ' options are set.
                SetImageSize(rptReportCalritro)

                
                Try

                  
                    rptReportCalritro.PrintOptions.PrinterName = cSession.ReportPrinter
                    rptReportCalritro.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
                    rptReportCalritro.PrintToPrinter(PrinterCopy, True, 0, 0)
                Catch ex As Exception
                    ' Setting this flag tells other form code that printing failed, even though no
                    ' exception leaves this method.
                    mPrinterNotConnect = True
                    MsgBox("Printing process generated an error." & vbNewLine & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, "calritro connect")
                End Try
            End If

            Finally
            ' This cleanup runs whether or not a step above throws. Any error then reaches the
            ' outer Catch.
            objfrmReportViewer.Dispose()
            objfrmReportViewerPrintCalriTroget.Dispose()
            rptReportDetail.Close()
            ' The Nothing checks let cleanup finish when iInvoiceFormat created no layout, so the
            ' detail report and viewers are still released.
            If rptReportCalritro IsNot Nothing Then rptReportCalritro.Close()
            rptReportDetail.Dispose()
            If rptReportCalritro IsNot Nothing Then rptReportCalritro.Dispose()
            ' Forcing a collection right after Dispose releases the report objects now instead of
            ' at the next automatic collection.
            GC.Collect()
            End Try


        Catch ex As Exception
            ' ToUpper makes the "RPC " match case-insensitive, because String.Contains is not
            ' affected by Option Compare Text. Such errors are treated as printer connection
            ' failures and set mPrinterNotConnect. Any other error shows its raw message.
            If ex.Message.ToUpper.Contains("RPC ") Then
                mPrinterNotConnect = True
                MsgBox("Printing process generated an error." & vbNewLine & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, "calritro connect")
            Else
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

#End Region

End Class
