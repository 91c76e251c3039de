' Prints one invoice for the manager form by one of two routes. If the invoice's channel has a
' customizable report template of type 1, the invoice rows are copied into a new data set and
' passed to PrintCustomizableReport, and control jumps to the shared End_Print exit. Otherwise the
' routine reads cached system settings, site-channel data and company data from cSession to pick
' paper size, printer, copy count and report parameters, then builds the matching Crystal report.
' When the customer's PreferredInvoiceSendMethodID is 3, the report is exported to PDF and mailed
' instead of printed. Any exception is caught, the progress display is stopped and the result is
' returned.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Calritro.View.Common
Imports callarel.mCommon

Partial Public Class frmManager
    Inherits ReportPageBase

#Region "Printing"
    ''' <summary>
    ''' Returns True when the invoice went to the customizable report, was mailed successfully or
    ''' was printed. Returns False when mailing fails or any step throws. drInv must carry the
    ''' columns invoiceid, ChanneID2, InvoiceTypeID and CustomerID.
    ''' </summary>
    Private Function PrintInvoiceDirect(drInv As DataRow) As Boolean
        Dim blnOk As Boolean = False
        Try
            ' Later code reads Tables(0) of this set as the invoice table. Its rows carry header
            ' fields such as CurrencyID, SiteAddress and ChannelID2 alongside line fields such as
            ' Quantity and ProductPrice.
            Dim dsData As DataSet = GetInvoicePrint(drInv("invoiceid"))
            ' The customizable route is tried only when tblInvoice exists with rows and
            ' site-channel data is cached. If any check fails, control falls through to the
            ' standard Crystal path below.
            If Not dsData Is Nothing AndAlso dsData.Tables.Contains("tblInvoice") AndAlso dsData.Tables("tblInvoice").Rows.Count > 0 Then
                If Not cSession.dsSiteChannels Is Nothing Then
                    Dim dtCustomizableReport As DataSet
                    Dim drCustomizableReportTemplate As DataRow()
                    ' The filter text is built by concatenation from the first invoice row's
                    ' ChannelID2, so a null channel gives an unparsable expression, which throws
                    ' into the Catch. Only the first matching template row is used afterwards.
                    drCustomizableReportTemplate = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & dsData.Tables("tblInvoice").Rows.Item(0)("ChannelID2") & " and CustomizableReportTypeID = " & 1)
                    If drCustomizableReportTemplate.Length > 0 Then
                        ' A null template or type ID is read as 0. A template ID of 0 then skips
                        ' the customizable route below.
                        Dim CustomizableReportTemplateID As Integer = Integer.Parse(IIf(IsDBNull(drCustomizableReportTemplate(0)("CustomizableReportTemplateID")), 0, drCustomizableReportTemplate(0)("CustomizableReportTemplateID")))
                        Dim CustomizableReportTypeID As Integer = Integer.Parse(IIf(IsDBNull(drCustomizableReportTemplate(0)("CustomizableReportTypeID")), 0, drCustomizableReportTemplate(0)("CustomizableReportTypeID")))
                        If CustomizableReportTemplateID <> 0 Then
                            dtCustomizableReport = New DataSet
                            ' Both variables point at the same first table of dsData. After the
                            ' first merge is renamed tblMain, no tblInvoice table is left, so the
                            ' second merge adds a fresh copy under that name. The rename expects
                            ' that first table to be called tblInvoice.
                            Dim dtMain As DataTable = dsData.Tables(0)
                            Dim dtDetail As DataTable = dsData.Tables(0)
                            dtCustomizableReport.Merge(dtMain)
                            dtCustomizableReport.Tables("tblInvoice").TableName = "tblMain"
                            dtCustomizableReport.Merge(dtDetail)
                            workInit.ShowProgress("Printing invoice...")
                            ' The channel is passed so the customizable printer can resolve the
                            ' template per channel. The progress display started just above is
                            ' stopped at End_Print.
                            PrintCustomizableReport(dtCustomizableReport, CustomizableReportTemplateID, CustomizableReportTypeID, dsData.Tables("tblInvoice").Rows.Item(0)("ChannelID2"))
                            ' Jumps past the whole standard path. The outcome of
                            ' PrintCustomizableReport is not inspected, so the function still
                            ' reports success.
                            GoTo End_Print
                        End If
                    End If
                End If
            End If

            Dim intNumberOfInvoiceCopies As Integer
            Dim bDisplayDiscount As Boolean
            Dim intPapersize As Integer
            Dim strPrinterName As String
            Dim intCurrencyId As Integer
            Dim strCurrenySymBol As String = ""
            Dim bDisplayStampDutyText As Boolean
            Dim bDisplayLogInSiteLogo As Boolean
            Dim bDisplayPaymentTermsOnInvoice As Boolean

            ' The defaults apply only when drInv is Nothing. Here the channel is read from drInv's
            ' own ChanneID2 column, not from the invoice data set used above.
            Dim channelid As Integer = 0
            Dim invoicetype As Integer = 1
            If Not drInv Is Nothing Then
                channelid = drInv("ChanneID2")
                invoicetype = drInv("InvoiceTypeID")
            End If
            ' Each setting is looked up by ID in the cached tblSystemSetting table, and its Value
            ' is converted implicitly to the variable's type. Payment terms (116) and stamp duty
            ' text (120) stay False when the setting row is absent.
            bDisplayPaymentTermsOnInvoice = False
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
                bDisplayPaymentTermsOnInvoice = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0)("Value")
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
                bDisplayStampDutyText = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0)("Value")
            End If

            ' Invoice type 1 reads paper size from setting 48 and printer from 82, while type 2
            ' uses 81 and 83. Paper size defaults to 1. A configured printer is used only when its
            ' setting exists, is not null and the session is not in default-printer mode;
            ' otherwise cSession.ReportPrinter is taken.
            If invoicetype = 1 Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                    intPapersize = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value")
                Else
                    intPapersize = 1
                End If

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")) AndAlso Not cSession.UseDefaultPrinter Then
                    strPrinterName = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")
                Else
                    strPrinterName = cSession.ReportPrinter
                End If
            ElseIf invoicetype = 2 Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0 Then
                    intPapersize = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0)("Value")
                Else
                    intPapersize = 1
                End If

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value")) AndAlso Not cSession.UseDefaultPrinter Then
                    strPrinterName = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value")
                Else
                    strPrinterName = cSession.ReportPrinter
                End If
            End If

            ' The discount layout is used only when the channel's row in the first site-channel
            ' table has bDisplayInvoiceDiscount set. A missing row or a null flag gives the plain
            ' layout.
            If Not cSession.dsSiteChannels Is Nothing AndAlso Not cSession.dsSiteChannels.Tables(0) Is Nothing AndAlso cSession.dsSiteChannels.Tables(0).Select("channelID=" & channelid).Length > 0 Then
                bDisplayDiscount = IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & channelid)(0)("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & channelid)(0)("bDisplayInvoiceDiscount"))
            Else
                bDisplayDiscount = False
            End If

            'Check printer exists
            If Not PrinterExists(strPrinterName) Then
                ' With the chosen printer not installed, default-printer mode resets the session's
                ' report and pick-list printers to the system default and calls ReloadPrinter.
                If cSession.UseDefaultPrinter Then
                    If cSession.UseDefaultPrinter Then
                        cSession.ReportPrinter = DefaultPrinterName()
                        cSession.PickListPrinter = DefaultPrinterName()
                    End If
                    Call ReloadPrinter(cSession.LogedInWorkstationID, cSession.DealerCode, strPrinterName)
                Else
                    Dim ds As DataSet
                    ' Outside default-printer mode, the printer setting is fetched fresh from the
                    ' web service: 82 for type 1 and 83 for any other type. It replaces
                    ' strPrinterName and is merged into the cached settings.
                    ds = oWS.SystemSettingList(IIf(invoicetype = 1, 82, 83), cSession.DealerCode)
                    If Not ds Is Nothing AndAlso ds.Tables.Count > 0 Then
                        If ds.Tables(0).Rows.Count > 0 Then
                            strPrinterName = ds.Tables(0).Rows(0)("Value")
                            cSession.SystemSettings.Tables("tblSystemSetting").Merge(ds.Tables(0))
                        End If
                    End If
                End If
            End If

            Dim lstParameterDiscreteValue() As ParameterDiscreteValue
            ' ReDim takes the upper bound. Paper size 5 therefore gets eleven slots (0 to 10) for
            ' its extra parameter, and every other size gets ten (0 to 9).
            If intPapersize = 5 Then
                ReDim lstParameterDiscreteValue(10)
            Else
                ReDim lstParameterDiscreteValue(9)
            End If

            Dim strCompanyName As String
            Dim strAddress As String
            Dim strEmailAddress As String
            ' Fills the company name and address used for slots 0 to 2.
            Call GetComapnyDetails(strCompanyName, strAddress, strEmailAddress)

            ' The copy count comes from setting 6. A missing setting and a stored 0 both become 1,
            ' so at least one copy prints.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                intNumberOfInvoiceCopies = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value")
            Else
                intNumberOfInvoiceCopies = 1
            End If
            If intNumberOfInvoiceCopies = 0 Then
                intNumberOfInvoiceCopies = 1
            End If

            Dim strCompanyRegNumber As String
            Dim strVatNumber As String

            ' Registration and VAT numbers come from the first company row, blank when null. When
            ' ConsiderSiteAsCompany holds, the VAT number is the logged-in site's instead.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim drSelectedcompany As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                strCompanyRegNumber = IIf(IsDBNull(drSelectedcompany("CompanyRegNumber")), "", drSelectedcompany("CompanyRegNumber"))
                If ConsiderSiteAsCompany() Then
                    strVatNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    strVatNumber = IIf(IsDBNull(drSelectedcompany("VatRegNumber")), "", drSelectedcompany("VatRegNumber"))
                End If

            Else
                strCompanyRegNumber = ""
                strVatNumber = ""
            End If
            Dim bUseSiteLogo As Boolean = False
            ' The logo is kept only for paper sizes 1, 2 and 5, when the first company row has a
            ' SiteLogo and its bUseSiteLogo flag is set. In every other case, each row of the
            ' session's own CompanyData loses its logo and flag. The logo subreports below bind to
            ' that same table, and the cleared values remain for any later reader of it.
            If (intPapersize = 1 Or intPapersize = 2 Or intPapersize = 5) AndAlso cSession.CompanyData.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("SiteLogo")) AndAlso cSession.CompanyData.Tables(0).Rows(0)("bUseSiteLogo") Then
                bUseSiteLogo = True
            Else
                For Each dr As DataRow In cSession.CompanyData.Tables(0).Rows
                    dr("bUseSiteLogo") = False
                    dr("SiteLogo") = DBNull.Value
                Next
            End If

            ' Each slot must exist before its Value is set. Slot 10 is created only for paper size
            ' 5, matching the array size chosen above.
            lstParameterDiscreteValue(0) = New ParameterDiscreteValue
            lstParameterDiscreteValue(1) = New ParameterDiscreteValue
            lstParameterDiscreteValue(2) = New ParameterDiscreteValue
            lstParameterDiscreteValue(3) = New ParameterDiscreteValue
            lstParameterDiscreteValue(4) = New ParameterDiscreteValue
            lstParameterDiscreteValue(5) = New ParameterDiscreteValue
            lstParameterDiscreteValue(6) = New ParameterDiscreteValue
            lstParameterDiscreteValue(7) = New ParameterDiscreteValue
            lstParameterDiscreteValue(8) = New ParameterDiscreteValue
            lstParameterDiscreteValue(9) = New ParameterDiscreteValue

            If intPapersize = 5 Then
                lstParameterDiscreteValue(10) = New ParameterDiscreteValue
            End If

            ' Slot layout: 0 company name, 1 company address, 2 address shown on the invoice, 3
            ' site name, 4 application name, 5 currency symbol, 6 VAT number, 7 registration
            ' number, 8 VAT text, 9 stamp duty flag, 10 payment terms flag.
            lstParameterDiscreteValue(0).Value = strCompanyName
            lstParameterDiscreteValue(1).Value = strAddress

            If Not dsData Is Nothing AndAlso dsData.Tables.Count > 0 Then
                If dsData.Tables(0).Rows.Count > 0 Then
                    intCurrencyId = dsData.Tables(0).Rows(0)("CurrencyID")
                    strCurrenySymBol = dsData.Tables(0).Rows(0)("CurrenySymBol")
                    ' When the invoice currency differs from the session currency, every money
                    ' column on every row is multiplied by that row's ExchangeRate. For example, a
                    ' ProductPrice of 10 at rate 1.5 becomes 15. This edits dsData in place, so
                    ' the report and the mail data both get the converted amounts.
                    If Not intCurrencyId.Equals(cSession.CurrencyID) Then
                        For Each drRow As DataRow In dsData.Tables(0).Rows
                            drRow("ProductPrice") = drRow("ProductPrice") * drRow("ExchangeRate")
                            drRow("LineDiscount") = drRow("LineDiscount") * drRow("ExchangeRate")
                            drRow("LineTax") = drRow("LineTax") * drRow("ExchangeRate")
                            drRow("LineAmount") = drRow("LineAmount") * drRow("ExchangeRate")
                            drRow("PaidAmount") = drRow("PaidAmount") * drRow("ExchangeRate")
                            drRow("LineRestockingFee") = drRow("LineRestockingFee") * drRow("ExchangeRate")
                            drRow("CreditLimit") = drRow("CreditLimit") * drRow("ExchangeRate")
                        Next
                    End If
                End If
            End If

            ' Both reads index directly. SiteAddress needs at least one invoice row, and setting
            ' 63 must exist; otherwise the exception lands in the Catch and False is returned.
            Dim strSiteAddress As String = IIf(IsDBNull(dsData.Tables(0).Rows(0)("SiteAddress")), "", dsData.Tables(0).Rows(0)("SiteAddress"))
            Dim bDisplayBranchAddressOnPrintedInvoices As Boolean = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=63")(0)("Value")

            ' Paper sizes 2 and 5 show the site address when setting 63 is on. All other cases
            ' show the company address.
            If intPapersize = 2 And bDisplayBranchAddressOnPrintedInvoices Then
                lstParameterDiscreteValue(2).Value = strSiteAddress
            ElseIf intPapersize = 5 And bDisplayBranchAddressOnPrintedInvoices Then
                lstParameterDiscreteValue(2).Value = strSiteAddress
            Else
                lstParameterDiscreteValue(2).Value = strAddress
            End If

            lstParameterDiscreteValue(3).Value = cSession.LogedInSiteName
            lstParameterDiscreteValue(4).Value = "salestar connect"

            ' Follows the conversion above: converted invoices show their own currency symbol, and
            ' all others show the session's.
            If Not intCurrencyId.Equals(cSession.CurrencyID) Then
                lstParameterDiscreteValue(5).Value = strCurrenySymBol
            Else
                lstParameterDiscreteValue(5).Value = cSession.CurrencySymbol
            End If

            lstParameterDiscreteValue(6).Value = strVatNumber
            lstParameterDiscreteValue(7).Value = strCompanyRegNumber
            lstParameterDiscreteValue(8).Value = sVATText
            lstParameterDiscreteValue(9).Value = bDisplayStampDutyText

            If intPapersize = 5 Then
                lstParameterDiscreteValue(10).Value = bDisplayPaymentTermsOnInvoice
            End If

            Dim oReport As Object

            ' The report class is chosen by paper size, with a discount variant for sizes 1, 2 and
            ' 5. Size 4 uses the credit-note layout for any invoice type other than 1. A size
            ' outside 1 to 6 leaves oReport as Nothing, so the late-bound calls below throw into
            ' the Catch.
            Select Case intPapersize
                Case 1
                    If Not bDisplayDiscount Then
                        oReport = New Calritro.Reports.rptInvoice
                    Else
                        oReport = New Calritro.Reports.rptInvoiceWithDiscount
                    End If

                    ' These objects are found by name in Section2, so each report design must
                    ' contain them. The restocking box and caption start hidden and are shown only
                    ' when at least one row has a negative Quantity.
                    Dim boxRestocking As BoxObject = oReport.Section2.ReportObjects.Item("boxRestocking")
                    Dim txtRestocking As TextObject = oReport.Section2.ReportObjects.Item("txtRestocking")

                    boxRestocking.ObjectFormat.EnableSuppress = True
                    txtRestocking.ObjectFormat.EnableSuppress = True

                    Dim drNegatives As DataRow() = dsData.Tables(0).Select("Quantity < 0")
                    If drNegatives.Length > 0 Then
                        boxRestocking.ObjectFormat.EnableSuppress = False
                        txtRestocking.ObjectFormat.EnableSuppress = False
                    End If

                Case 2
                    If Not bDisplayDiscount Then
                        oReport = New Calritro.Reports.rptInvoiceAlternateFormat1
                    Else
                        oReport = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat1
                    End If

                    Dim line1 As LineObject = oReport.Section2.ReportObjects.Item("lnRestok1")
                    Dim line2 As LineObject = oReport.Section2.ReportObjects.Item("lnRestok2")

                    line1.ObjectFormat.EnableSuppress = True
                    line2.ObjectFormat.EnableSuppress = True

                    ' The same rule applies to the two restocking lines of this layout: they are
                    ' visible only when some row has Quantity below zero.
                    Dim drNegatives As DataRow() = dsData.Tables(0).Select("Quantity < 0")
                    If drNegatives.Length > 0 Then
                        line1.ObjectFormat.EnableSuppress = False
                        line2.ObjectFormat.EnableSuppress = False
                    End If

                Case 3
                    oReport = New Calritro.Reports.rptInvoicePrePrinted_01
                Case 4
                    If invoicetype = 1 Then
                        oReport = New Calritro.Reports.rptInvoicePrePrinted_02
                    Else
                        oReport = New Calritro.Reports.crptCreditNotePrePrinted_01
                    End If
                Case 5
                    If Not bDisplayDiscount Then
                        oReport = New Calritro.Reports.rptInvoiceAlternateFormat2
                    Else
                        oReport = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat2
                    End If

                    Dim line1 As LineObject = oReport.Section2.ReportObjects.Item("lnRestok1")
                    Dim line2 As LineObject = oReport.Section2.ReportObjects.Item("lnRestok2")

                    line1.ObjectFormat.EnableSuppress = True
                    line2.ObjectFormat.EnableSuppress = True

                    ' Same negative-quantity check as for paper size 2, applied to this layout's
                    ' restocking lines.
                    Dim drNegatives As DataRow() = dsData.Tables(0).Select("Quantity < 0")
                    If drNegatives.Length > 0 Then
                        line1.ObjectFormat.EnableSuppress = False
                        line2.ObjectFormat.EnableSuppress = False
                    End If

                Case 6
                    oReport = New Calritro.Reports.rptInvoiceAlternateFormat4
            End Select

            ' Size 1 binds the default company logo subreport, and sizes 2, 4 and 5 bind the
            ' company logo subreport; both read CompanyData after the logo clearing above. Size 6
            ' binds header and footer site logos from the logged-in site, and size 3 binds no
            ' subreport.
            If intPapersize = 1 Then
                oReport.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))
            ElseIf intPapersize = 2 Or intPapersize = 4 Or intPapersize = 5 Then
                oReport.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
            ElseIf intPapersize = 6 Then
                oReport.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                oReport.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
            End If

            ' The main report reads only the first table of dsData, after any currency conversion.
            oReport.SetDataSource(dsData.Tables(0))

            ' Parameters are bound by name from the slots. Slot 2 feeds CompanyRegistration, slot
            ' 9 feeds bDisplayPaymentTermsOnInvoice, and slot 10 (size 5 only) feeds
            ' bLogoNotRequired. Slot 1 is not bound to any parameter.
            oReport.ParameterFields("CompanyName").CurrentValues.Add(lstParameterDiscreteValue(0))
            oReport.ParameterFields("CompanyRegistration").CurrentValues.Add(lstParameterDiscreteValue(2))
            oReport.ParameterFields("SiteName").CurrentValues.Add(lstParameterDiscreteValue(3))
            oReport.ParameterFields("ApplicationName").CurrentValues.Add(lstParameterDiscreteValue(4))
            oReport.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(lstParameterDiscreteValue(5))
            oReport.ParameterFields("VatRegNumber").CurrentValues.Add(lstParameterDiscreteValue(6))
            oReport.ParameterFields("CompanyRegNumber").CurrentValues.Add(lstParameterDiscreteValue(7))
            oReport.ParameterFields("VatText").CurrentValues.Add(lstParameterDiscreteValue(8))
            oReport.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(lstParameterDiscreteValue(9))
            If intPapersize = 5 Then
                oReport.ParameterFields("bLogoNotRequired").CurrentValues.Add(lstParameterDiscreteValue(10))
            End If
            SetImageSize(oReport)

            ' An invoice with a customer triggers a fresh customer lookup. The web service is
            ' first given the session's user name and password as its authentication value.
            If Not IsDBNull(drInv("CustomerID")) Then
                Dim dsEmailData As DataSet
                Dim oAuthentication As New Calritro.View.Common.ws.cSalestarAuthentication
                oAuthentication.UserName = cSession.UserName
                oAuthentication.Password = cSession.Password
                oWS.cSalestarAuthenticationValue = oAuthentication
                dsEmailData = oWS.CustomerListAll(drInv("CustomerID"), cSession.DealerCode)
                ' The first customer row is read without a row check. Only a numeric
                ' PreferredInvoiceSendMethodID equal to 3 takes the mail route; any other value
                ' falls through to printing.
                If IsNumeric(dsEmailData.Tables(0).Rows(0)("PreferredInvoiceSendMethodID")) AndAlso CInt(dsEmailData.Tables(0).Rows(0)("PreferredInvoiceSendMethodID")) = 3 Then
                    Dim strAttachments As String
                    ' The PDF goes to INV.pdf in the application's startup folder, and that path
                    ' is handed to cMail as the attachment.
                    strAttachments = System.Windows.Forms.Application.StartupPath.ToString & "\INV.pdf"
                    oReport.ExportToDisk(ExportFormatType.PortableDocFormat, strAttachments)
                    If Not IsDBNull(drInv("CustomerID")) Then
                        ' A copy of the invoice data is merged into the customer data, so the mail
                        ' receives both without dsData being altered by the merge.
                        dsEmailData.Merge(dsData.Copy)
                        Dim oMail As New cMail
                        ' On this route the result depends only on oMail.Send. The function
                        ' returns before the print step, so no paper copy is produced.
                        If oMail.Send(cMail.enumMailType.EmailToCustomerOnPostingInvoice, dsEmailData, False, strAttachments) Then
                            blnOk = True
                        End If
                        workInit.StopProg()
                        oReport.Close()
                        oReport.Dispose()
                        Return blnOk
                    End If
                End If
            End If

            ' The progress display is shown only on the print route; End_Print stops it.
            workInit.ShowProgress("Printing invoice...")

            oReport.PrintOptions.PrinterName = strPrinterName
            ' Paper is forced to A4 for every layout. PrintToPrinter prints the configured number
            ' of copies collated, and start and end page 0 print all pages.
            oReport.PrintOptions.PaperSize = PaperSize.PaperA4
            oReport.PrintToPrinter(intNumberOfInvoiceCopies, True, 0, 0)
            oReport.Close()
            oReport.Dispose()

' Shared by the customizable route and the print route: both stop the progress display and return
' True.
End_Print:

            workInit.StopProg()
            blnOk = True
        Catch ex As Exception
            ' Any exception ends here, including settings or rows read by index that are missing.
            ' Progress is stopped and the exception is not reported; blnOk is False unless the
            ' mail had already been sent.
            workInit.StopProg()
        End Try
        Return blnOk
    End Function

#End Region

End Class
