' Adds to the dealer form a routine that turns one invoice or credit note into output: an
' on-screen preview, a printed copy, or an emailed PDF. The invoice's print dataset is fetched
' first. When the invoice's channel has a customizable invoice template, preview and print are
' handed to the shared customizable-report routine and the method ends there. Otherwise, system
' settings, company data and the channel's discount flag choose a Crystal Reports template, its
' subreports and its parameter values. Amounts are converted to the invoice's currency when
' needed, and the report is then emailed, printed or shown according to OptionRpt.
Option Compare Text
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports callarel.ct2
Imports Spire.Pdf
Imports Calritro.View

Partial Public Class frmDealer
    Inherits callarel.frmBase

    ''' <summary>
    ''' OptionRpt selects the output: 1 previews, 2 prints and 3 emails. For email, Type 1 sends an
    ''' invoice and any other value sends a credit note, and the mail routine's result is returned
    ''' through the ByRef bEmailed. dsInv must hold at least one row in its first table with an
    ''' invoiceid. For email it also needs a tblInvoice table with a CustomerID.
    ''' </summary>
    Private Sub PrintInvoiceDirect(ByVal dsInv As DataSet, ByVal OptionRpt As Integer, Optional ByRef bEmailed As Boolean = False, Optional ByVal Type As Integer = 1, Optional ByVal Referance As String = "", Optional IsCustomizable As Boolean = False)
        Dim iTemplateID As Integer
        Dim sCompanyReg As String
        Dim sRegNo As String
        Dim dsReport As DataSet
        Try
            Dim frmC As frmReportViewer
            Dim strInv As String

            Dim sCurrencySym As String
            Dim bDisplayPaymentTermsOnInvoice As Boolean
            Dim bLogoNotRequired As Boolean

            Dim iCSID As Integer
            Dim iInvoiceTypeID As Integer = 1

            Dim L_rptInvoice As Object
            Dim iRptCount As Integer
            Dim rowNeg() As DataRow
            Dim sPrinterNamex As String

            Dim IntCustomizableReportTempleteID As Integer, IntCustomizableReportTypeID As Integer

            ' Every later step reads invoice data from dsReport rather than dsInv. The one
            ' exception is the customer ID used for email.
            dsReport = GetInvoicePrint(dsInv.Tables(0).Rows(0)("invoiceid"))

            ' Only preview and print can take the customizable-template route. Email (OptionRpt 3)
            ' always goes through the Crystal report below.
            If OptionRpt = 2 Or OptionRpt = 1 Then
                If Not dsReport Is Nothing AndAlso dsReport.Tables.Count > 0 Then
                    If dsReport.Tables(0).Rows.Count > 0 Then
                        If Not Common.cSession.dsSiteChannels Is Nothing Then
                            ' The filter uses the channel of the first invoice row and report type
                            ' 1. When several rows match, the first one wins.
                            Dim CustomizableReports() As DataRow = Common.cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & dsReport.Tables("tblInvoice").Rows(0)("ChannelID2") & " and CustomizableReportTypeID = " & 1)
                            If CustomizableReports.Length > 0 Then
                                ' A DBNull template ID becomes 0. A template ID of 0 means the
                                ' channel has no customizable template, so control falls through
                                ' to the Crystal report path.
                                IntCustomizableReportTempleteID = Integer.Parse(CStr(IIf(IsDBNull(CustomizableReports(0)("CustomizableReportTemplateID")), 0, CustomizableReports(0)("CustomizableReportTemplateID"))))
                                IntCustomizableReportTypeID = Integer.Parse(CStr(IIf(IsDBNull(CustomizableReports(0)("CustomizableReportTypeID")), 0, CustomizableReports(0)("CustomizableReportTypeID"))))
                                If IntCustomizableReportTempleteID <> 0 Then

                                    Dim dsCust As New DataSet
                                    Dim dthead As DataTable = dsReport.Tables(0)
                                    Dim dtdtl As DataTable = dsReport.Tables(0)
                                    dsCust.Merge(dthead)
                                    ' The head table is renamed to tblMain in the copied dataset
                                    ' so the customizable routine finds it under that name. The
                                    ' original dsReport table keeps its own name.
                                    dsCust.Tables("tblInvoice").TableName = "tblMain"
                                    dsCust.Merge(dtdtl)
                                    Dim sCurrencySymbol = dthead.Rows(0)("CurrenySymBol")
                                    Dim strPreview As String = ""
                                    If OptionRpt = 1 Then
                                        ' In preview mode the routine writes a file and returns
                                        ' its path in strPreview. That file is shown in a modal
                                        ' PDF viewer and deleted only after the viewer is closed.
                                        Common.Common.PrintCustomizableReport(dsCust, IntCustomizableReportTempleteID, IntCustomizableReportTypeID, CInt((dsReport.Tables("tblInvoice").Rows(0)("ChannelID2"))), 0, True, strPreview, sCurrencySymbol, False)
                                        Dim frmPDFViewer As New Calritro.View.Common.frmPDFViewer()
                                        frmPDFViewer.FilePath = strPreview
                                        frmPDFViewer.StartPosition = FormStartPosition.CenterParent
                                        frmPDFViewer.ShowDialog()
                                        frmPDFViewer.Dispose()
                                        System.IO.File.Delete(strPreview)

                                    Else
                                        ' In print mode the preview-related optional arguments are
                                        ' left at their defaults, so no file path comes back.
                                        Common.Common.PrintCustomizableReport(dsCust, IntCustomizableReportTempleteID, IntCustomizableReportTypeID, CInt((dsReport.Tables("tblInvoice").Rows(0)("ChannelID2"))), 0, , , sCurrencySymbol)
                                    End If

                                    ' Leaving here skips the whole Crystal report path below, so
                                    ' settings, templates and currency conversion are never
                                    ' applied to customizable output.
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            End If


            ' The viewer is created before any branch so that every exit below can dispose it,
            ' including print and email, where it is never shown.
            frmC = New frmReportViewer

            strInv = ""
            sCurrencySym = ""

            bLogoNotRequired = False
            ' Each setting is looked up by ID in the session's settings table. When the row is
            ' missing, the variable keeps its default (False here). Option Strict Off lets the
            ' stored value convert implicitly to Boolean.
            If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
                bLogoNotRequired = Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0)("Value")
            End If

            If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
                bDisplayPaymentTermsOnInvoice = Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0)("Value")
            End If
            Dim sCompany As String, sLine1 As String, sLine2 As String

            GetComapnyDetails(sCompany, sLine1, sLine2)


            ' Setting 6 gives the number of printed copies. A missing setting or a value of 0 both
            ' give 1 copy, so a stored 0 prints once and a stored 3 prints three collated copies.
            If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                iRptCount = Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value")
            Else
                iRptCount = 1
            End If

            If iRptCount = 0 Then
                iRptCount = 1
            End If


            Dim dr As DataRow
            ' Both registration numbers stay empty strings when there is no company row. A DBNull
            ' column also becomes an empty string.
            If Common.cSession.CompanyData.Tables(0).Rows.Count > 0 Then

                dr = Common.cSession.CompanyData.Tables(0).Rows(0)

                sCompanyReg = CStr(IIf(IsDBNull(dr("CompanyRegNumber")), "", dr("CompanyRegNumber")))

                ' When sites are treated as companies, the VAT number comes from the logged-in
                ' site instead of the company row.
                If mCommon.ConsiderSiteAsCompany Then
                    sRegNo = mCommon.GetSiteVatRegistrationNumber(Common.cSession.LogedInSiteID)
                Else
                    sRegNo = CStr(IIf(IsDBNull(dr("VatRegNumber")), "", dr("VatRegNumber")))
                End If

            Else
                sCompanyReg = ""
                sRegNo = ""
            End If

            iCSID = 0
            ' With no invoice rows, iCSID stays 0 and the invoice type stays 1, so the
            ' invoice-type settings below are used.
            If Not dsReport Is Nothing AndAlso dsReport.Tables(0).Rows.Count > 0 Then
                iCSID = dsReport.Tables(0).Rows(0)("ChannelID2")
                iInvoiceTypeID = dsReport.Tables(0).Rows(0)("InvoiceTypeID")
            End If

            ' Type 1 reads its template from setting 48 and its printer from setting 82. Type 2
            ' uses settings 81 and 83. A missing template setting falls back to template 1.
            If iInvoiceTypeID = 1 Then
                If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                    iTemplateID = Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value")
                Else
                    iTemplateID = 1
                End If

                ' The session's report printer is used when the printer setting is missing, holds
                ' DBNull, or the session is set to use the default printer. Otherwise the stored
                ' printer name is used.
                If Not (Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82").Length > 0) OrElse (IsDBNull(Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value"))) OrElse Common.cSession.UseDefaultPrinter Then
                    sPrinterNamex = Common.cSession.ReportPrinter
                Else
                    sPrinterNamex = Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")
                End If
            ElseIf iInvoiceTypeID = 2 Then
                If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0 Then
                    iTemplateID = Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0)("Value")
                Else
                    iTemplateID = 1
                End If

                If Not (Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83").Length > 0) OrElse (IsDBNull(Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value"))) OrElse Common.cSession.UseDefaultPrinter Then

                    sPrinterNamex = Common.cSession.ReportPrinter
                Else

                    sPrinterNamex = Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value")
                End If
            End If

            Dim oPage() As ParameterDiscreteValue

            ' Template 5 takes one extra parameter, so its array gets eleven slots (upper bound
            ' 10). Other templates get ten slots (indexes 0 to 9).
            If iTemplateID = 5 Then
                ReDim oPage(10)
            Else
                ReDim oPage(9)
            End If

            oPage(0) = New ParameterDiscreteValue
            oPage(1) = New ParameterDiscreteValue
            oPage(2) = New ParameterDiscreteValue
            oPage(3) = New ParameterDiscreteValue
            oPage(4) = New ParameterDiscreteValue
            oPage(5) = New ParameterDiscreteValue
            oPage(6) = New ParameterDiscreteValue
            oPage(7) = New ParameterDiscreteValue
            oPage(8) = New ParameterDiscreteValue
            oPage(9) = New ParameterDiscreteValue
            If iTemplateID = 5 Then
                oPage(10) = New ParameterDiscreteValue
            End If
            ' Each slot is later added to a named report parameter below, so the indexes here must
            ' match the ones used in the ParameterFields calls.
            oPage(0).Value = sCompany 'crystal report property    ;
            oPage(1).Value = sLine1
            oPage(2).Value = sLine2
            oPage(3).Value = Common.cSession.LogedInSiteName
            ' The application name parameter is a fixed string, not a setting.
            oPage(4).Value = "salestar connect"
            oPage(5).Value = Common.cSession.CurrencySymbol
            oPage(6).Value = sRegNo
            oPage(7).Value = sCompanyReg
            oPage(8).Value = mCommon.sVATText
            oPage(9).Value = bDisplayPaymentTermsOnInvoice
            If iTemplateID = 5 Then
                oPage(10).Value = bLogoNotRequired
            End If

            Dim iCurID As Integer
            If Not dsReport Is Nothing AndAlso dsReport.Tables.Count > 0 Then

                If dsReport.Tables(0).Rows.Count > 0 Then
                    ' The invoice's currency ID and symbol come from its first row. The conversion
                    ' below runs only when that currency differs from the session currency.
                    iCurID = dsReport.Tables(0).Rows(0)("CurrencyID")
                    sCurrencySym = dsReport.Tables(0).Rows(0)("CurrenySymBol")
                    If Not iCurID.Equals(Common.cSession.CurrencyID) Then
                        ' Each amount column is multiplied by its row's ExchangeRate in place. For
                        ' example, a ProductPrice of 10 with an ExchangeRate of 1.2 becomes 12.
                        ' Because dsReport itself is changed, the email merge below also carries
                        ' the converted amounts.
                        For Each r As DataRow In dsReport.Tables(0).Rows
                            r("ProductPrice") = r("ProductPrice") * r("ExchangeRate")
                            r("LineDiscount") = r("LineDiscount") * r("ExchangeRate")
                            r("LineTax") = r("LineTax") * r("ExchangeRate")
                            r("LineAmount") = r("LineAmount") * r("ExchangeRate")
                            r("PaidAmount") = r("PaidAmount") * r("ExchangeRate")
                            r("LineRestockingFee") = r("LineRestockingFee") * r("ExchangeRate")
                            r("CreditLimit") = r("CreditLimit") * r("ExchangeRate")
                        Next
                    End If
                End If
            End If


            ' The currency-symbol parameter follows the same test as the conversion, so converted
            ' amounts are printed with the invoice's own symbol.
            If Not iCurID.Equals(Common.cSession.CurrencyID) Then
                oPage(5).Value = sCurrencySym
            Else
                oPage(5).Value = Common.cSession.CurrencySymbol
            End If

            Dim bDisc As Boolean
            ' The discount flag comes from the invoice's channel row in the first site-channels
            ' table. A DBNull flag or an unknown channel both give False.
            If Not Common.cSession.dsSiteChannels.Tables(0) Is Nothing AndAlso Common.cSession.dsSiteChannels.Tables(0).Select("channelID=" & iCSID).Length > 0 Then
                bDisc = IIf(IsDBNull(Common.cSession.dsSiteChannels.Tables(0).Select("channelID=" & iCSID)(0)("bDisplayInvoiceDiscount")), False, Common.cSession.dsSiteChannels.Tables(0).Select("channelID=" & iCSID)(0)("bDisplayInvoiceDiscount"))
            Else
                bDisc = False
            End If

            ' L_rptInvoice is declared as Object, so Section2, OpenSubreport and the other members
            ' below are resolved by late binding, which Option Strict Off allows. Templates 1, 2
            ' and 5 each have a discount variant chosen by bDisc.
            Select Case iTemplateID
                Case 1
                    If Not bDisc Then
                        L_rptInvoice = New Calritro.Reports.rptInvoice
                    Else
                        L_rptInvoice = New Calritro.Reports.rptInvoiceWithDiscount
                    End If
                    ' The restocking box and text start suppressed and are shown only when the
                    ' invoice has a returned line.
                    Dim boxRestocking As BoxObject = CType(L_rptInvoice.Section2.ReportObjects.Item("boxRestocking"), BoxObject)
                    Dim txtRestocking As TextObject = CType(L_rptInvoice.Section2.ReportObjects.Item("txtRestocking"), TextObject)
                    boxRestocking.ObjectFormat.EnableSuppress = True
                    txtRestocking.ObjectFormat.EnableSuppress = True

                    ' Any row with a negative quantity counts as returned. For example, a line
                    ' with Quantity -2 makes the restocking objects visible.
                    rowNeg = dsReport.Tables(0).Select("Quantity < 0")
                    If rowNeg.Length > 0 Then
                        boxRestocking.ObjectFormat.EnableSuppress = False
                        txtRestocking.ObjectFormat.EnableSuppress = False
                    End If
                Case 2
                    If Not bDisc Then
                        L_rptInvoice = New Calritro.Reports.rptInvoiceAlternateFormat1
                    Else
                        L_rptInvoice = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat1
                    End If
                    Dim lnRestok1 As LineObject = CType(L_rptInvoice.Section2.ReportObjects.Item("lnRestok1"), LineObject)
                    Dim lnRestok2 As LineObject = CType(L_rptInvoice.Section2.ReportObjects.Item("lnRestok2"), LineObject)
                    lnRestok1.ObjectFormat.EnableSuppress = True
                    lnRestok2.ObjectFormat.EnableSuppress = True
                    rowNeg = dsReport.Tables(0).Select("Quantity < 0")
                    If rowNeg.Length > 0 Then
                        lnRestok1.ObjectFormat.EnableSuppress = False
                        lnRestok2.ObjectFormat.EnableSuppress = False
                    End If
                Case 3
                    L_rptInvoice = New Calritro.Reports.rptInvoicePrePrinted_01
                ' Template 4 picks the pre-printed invoice layout for invoice type 1 and the
                ' pre-printed credit note layout for every other type.
                Case 4
                    If iInvoiceTypeID = 1 Then
                        L_rptInvoice = New Calritro.Reports.rptInvoicePrePrinted_02
                    Else
                        L_rptInvoice = New Calritro.Reports.crptCreditNotePrePrinted_01
                    End If
                Case 5
                    If Not bDisc Then
                        L_rptInvoice = New Calritro.Reports.rptInvoiceAlternateFormat2
                    Else
                        L_rptInvoice = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat2
                    End If
                    ' Template 5 uses the same restocking-line rule as template 2: both lines are
                    ' hidden unless some row has a negative quantity.
                    Dim lnRestok1 As LineObject = CType(L_rptInvoice.Section2.ReportObjects.Item("lnRestok1"), LineObject)
                    Dim lnRestok2 As LineObject = CType(L_rptInvoice.Section2.ReportObjects.Item("lnRestok2"), LineObject)
                    lnRestok1.ObjectFormat.EnableSuppress = True
                    lnRestok2.ObjectFormat.EnableSuppress = True
                    rowNeg = dsReport.Tables(0).Select("Quantity < 0")
                    If rowNeg.Length > 0 Then
                        lnRestok1.ObjectFormat.EnableSuppress = False
                        lnRestok2.ObjectFormat.EnableSuppress = False
                    End If
                Case 6
                    L_rptInvoice = New Calritro.Reports.rptInvoiceAlternateFormat4
            End Select

            ' Each template's subreport needs its own data source before the main report is
            ' filled. Company-logo subreports read company data, template 3's VAT list reads the
            ' invoice rows, and template 6's header and footer logos read the logged-in site
            ' table.
            Select Case iTemplateID
                Case 1
                    L_rptInvoice.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(Common.cSession.CompanyData.Tables(0))
                Case 2, 4, 5
                    L_rptInvoice.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(Common.cSession.CompanyData.Tables(0))

                Case 3
                    L_rptInvoice.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(dsReport.Tables(0))
                Case 6
                    L_rptInvoice.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(Common.cSession.LoggedInSite.Tables("tblSite"))
                    L_rptInvoice.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(Common.cSession.LoggedInSite.Tables("tblSite"))
            End Select

            ' Each named parameter receives exactly one current value from the array filled above.
            ' The logo parameter is added only for template 5, because only that template's slot
            ' exists.
            L_rptInvoice.SetDataSource(dsReport.Tables(0))
            L_rptInvoice.ParameterFields("CompanyName").CurrentValues.Add(oPage(0)) 'set company name
            L_rptInvoice.ParameterFields("CompanyRegistration").CurrentValues.Add(oPage(2))
            L_rptInvoice.ParameterFields("SiteName").CurrentValues.Add(oPage(3)) ' set site name
            L_rptInvoice.ParameterFields("ApplicationName").CurrentValues.Add(oPage(4))
            L_rptInvoice.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(oPage(5))
            L_rptInvoice.ParameterFields("VatRegNumber").CurrentValues.Add(oPage(6))
            L_rptInvoice.ParameterFields("CompanyRegNumber").CurrentValues.Add(oPage(7))
            L_rptInvoice.ParameterFields("VatText").CurrentValues.Add(oPage(8))
            L_rptInvoice.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(oPage(9))
            If iTemplateID = 5 Then
                L_rptInvoice.ParameterFields("bLogoNotRequired").CurrentValues.Add(oPage(10))
            End If
            If OptionRpt = 3 Then
                ' When the customer ID is DBNull, no email is sent and the method goes on to the
                ' printing and preview checks, which do nothing for option 3.
                If Not IsDBNull(dsInv.Tables("tblInvoice").Rows(0)("CustomerID")) Then

                    ' Session credentials are attached to the shared web-service client before the
                    ' customer lookup is called.
                    Dim oAuth As New Common.ws.cSalestarAuthentication
                    oAuth.UserName = Common.cSession.UserName
                    oAuth.Password = Common.cSession.Password
                    Common.Common.oWS.cSalestarAuthenticationValue = oAuth

                    Dim dsCus As DataSet = Common.Common.oWS.CustomerListAll(dsInv.Tables("tblInvoice").Rows(0)("CustomerID"), Common.cSession.DealerCode)

                    If Type = 1 Then
                        strInv = ssubject
                        ' The PDF is written under a fixed name in the application's startup
                        ' folder and passed to the mail routine as an attachment.
                        Dim sFile As String = Application.StartupPath.ToString() + "\" & "INV.pdf"
                        L_rptInvoice.ExportToDisk(ExportFormatType.PortableDocFormat, sFile)

                        If Not IsDBNull(dsInv.Tables("tblInvoice").Rows(0)("CustomerID")) Then
                            ' A copy of the already converted invoice data is merged into the
                            ' customer dataset, so the mail routine receives both customer and
                            ' invoice tables.
                            dsCus.Merge(dsReport.Copy)
                            Dim iCus As New Common.cMail
                            ' The mail routine's result is returned to the caller through
                            ' bEmailed. The report and viewer are released here because Exit Sub
                            ' skips the shared clean-up at the end.
                            bEmailed = iCus.Send(Common.cMail.enumMailType.NewInvoiceBySMTP, dsCus, False, sFile, sEmail, Nothing, strInv, sEmailCC, sMsg, , , , IsCustomizable)
                            frmC.Dispose()
                            L_rptInvoice.Close()
                            L_rptInvoice.Dispose()
                            Exit Sub
                        End If
                    Else
                        strInv = ssubject
                        ' This is the credit note variant of the email. It uses its own file name
                        ' and the credit-note mail type, and is otherwise the same as the invoice
                        ' branch.
                        Dim sFile As String = Application.StartupPath.ToString() + "\" & "CRN.pdf"
                        L_rptInvoice.ExportToDisk(ExportFormatType.PortableDocFormat, sFile)
                        If Not IsDBNull(dsInv.Tables("tblInvoice").Rows(0)("CustomerID")) Then
                            dsCus.Merge(dsReport.Copy)

                            Dim iCus As New Common.cMail
                            bEmailed = iCus.Send(Common.cMail.enumMailType.NewCreditNoteBySMTP, dsCus, False, sFile, sEmail, Nothing, strInv, sEmailCC, sMsg, , , , IsCustomizable)
                            frmC.Dispose()
                            L_rptInvoice.Close()
                            L_rptInvoice.Dispose()
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Printing goes to the printer chosen above on A4 paper, with iRptCount collated
            ' copies.
            If OptionRpt = 2 Then
                SetImageSize(L_rptInvoice)
                L_rptInvoice.PrintOptions.PrinterName = sPrinterNamex
                L_rptInvoice.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
                L_rptInvoice.PrintToPrinter(iRptCount, True, 0, 0)

            End If

            ' Preview shows the report in the modal report viewer. The code continues only after
            ' the viewer is closed.
            If OptionRpt = 1 Then
                frmC.crvReport.ReportSource = L_rptInvoice
                frmC.ShowDialog()
            End If
            ' This clean-up is shared by preview, print, and email calls that sent nothing. It
            ' disposes the unused viewer and closes the report.
            frmC.Dispose()
            L_rptInvoice.Close()
            L_rptInvoice.Dispose()
        Catch ex As Exception
            ' The user is told that printing failed, and the exception is rethrown so the caller
            ' still sees the failure.
            MsgBox("Invoice printing failed.", MsgBoxStyle.Critical, "salestar connect")
            Throw ex
        End Try
    End Sub

End Class
