' Prints a fulfilment invoice or credit note straight to a printer without a preview. The routine
' first loads the invoice's print data. If the invoice's channel has a customizable report
' template set up, it hands a copy of that data to the shared customizable-report printer and
' stops. Otherwise it reads system settings to pick one of six Crystal Reports layouts, the target
' printer and the copy count. It then converts amounts when the invoice currency differs from the
' session currency, fills the report parameters and prints. Any failure shows a message box and is
' rethrown, and a created report is always closed and disposed.
Imports salestar.Common.Constants
Imports System.Data.SqlClient
Imports Salestar.Common
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmFulfilmentInvoice
    Inherits frmBase

    ''' <summary>
    ''' dsInv must hold at least one row in its first table. Its invoiceid selects the print data,
    ''' and its ChannelID2 selects the channel template and the discount layout.
    ''' </summary>
    Private Sub PrintInvoiceDirect(ByVal dsInv As DataSet)

        ' Declared as Object and outside the Try so that Finally can close whichever report class
        ' was created. Late binding lets each case below reach members such as Section2 and
        ' OpenSubreport on the different generated report types.
        Dim FinalReport As Object = Nothing

        Try

            ' Defaults to invoice and is overwritten by InvoiceTypeID from the print data, so an
            ' invoice with no print rows is handled as type 1.
            Dim iInvType As Integer = 1 ' 1=invoice 2=Credit note
            ' The invoice's channel, read from ChannelID2. It stays 0 when dsInv has no rows, and
            ' every channel lookup below uses it.
            Dim ivori As Integer = 0
            Dim iPrintTemplate As Integer
            Dim irpo As Integer
            Dim LogofDefault As Boolean = False
            Dim bDisplayInvoiceDiscount As Boolean
            Dim sCurrencySymbol As String = ""
            Dim bIsUsesDefautCountry As Boolean
            Dim iCurrID As Integer

            ' Setting 116 is read only when present and stays False when it is absent. It reaches
            ' the report only for template 5.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
                LogofDefault = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0)("Value"), Boolean)
            End If

            ' Setting 120 feeds the bDisplayPaymentTermsOnInvoice report parameter, and a missing
            ' setting leaves it False.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
                bIsUsesDefautCountry = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0)("Value"), Boolean)
            End If

            Dim dsInvoicePrint As DataSet
            Dim sPrinterName As String
            If Not dsInv Is Nothing AndAlso dsInv.Tables(0).Rows.Count > 0 Then
                ivori = CType(dsInv.Tables(0).Rows(0)("ChannelID2"), Integer)
            End If

            ' Loads the full print dataset for this invoice. Its first table drives both the
            ' customizable report and the Crystal report.
            dsInvoicePrint = GetInvoicePrint(dsInv.Tables(0).Rows(0)("invoiceid"))

            If Not dsInvoicePrint Is Nothing AndAlso dsInvoicePrint.Tables.Count > 0 AndAlso dsInvoicePrint.Tables(0).Rows.Count > 0 Then
                iInvType = CType(dsInvoicePrint.Tables(0).Rows(0)("InvoiceTypeID"), Integer)
            End If

            ' A tblCustomizableReportSiteChannel row for this channel with report type 1 and a
            ' non-zero template takes precedence over every built-in layout below.
            If Not dsInvoicePrint Is Nothing AndAlso dsInvoicePrint.Tables.Contains("tblInvoice") AndAlso dsInvoicePrint.Tables("tblInvoice").Rows.Count > 0 Then
                If Not cSession.dsSiteChannels Is Nothing Then
                    Dim row() As DataRow = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & CStr(ivori) & " and CustomizableReportTypeID = " & CStr(1))

                    If row.Length > 0 Then

                        ' DBNull template or type IDs become 0, and a template of 0 falls through
                        ' to the built-in layouts.
                        Dim iTemplateID As Integer = Integer.Parse(CStr(IIf(IsDBNull(row(0)("CustomizableReportTemplateID")), 0, row(0)("CustomizableReportTemplateID"))))
                        Dim iDocTypeID As Integer = Integer.Parse(CStr(IIf(IsDBNull(row(0)("CustomizableReportTypeID")), 0, row(0)("CustomizableReportTypeID"))))

                        If iTemplateID <> 0 Then

                            Dim dsReport As New DataSet

                            Dim dtMain As DataTable = dsInvoicePrint.Tables(0)
                            Dim dtSplit As DataTable = dsInvoicePrint.Tables(0)

                            ' The first merge adds the table under its own name, which is renamed
                            ' to tblMain. The second merge then adds the same data again as
                            ' tblInvoice, so dsReport holds it under both names. The rename needs
                            ' the first table to be named tblInvoice.
                            dsReport.Merge(dtMain)

                            dsReport.Tables("tblInvoice").TableName = "tblMain"

                            dsReport.Merge(dtSplit)
                            Common.PrintCustomizableReport(dsReport, iTemplateID, iDocTypeID, CInt(dsInvoicePrint.Tables("tblInvoice").Rows(0)("ChannelID2")), 0, False, "", "", False, "", False)
                            ' Returning here skips the Crystal path entirely. Finally still runs,
                            ' and FinalReport is still Nothing.
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Invoices use setting 48 for the template and 82 for the printer, while credit notes
            ' use 81 and 83. Any other InvoiceTypeID leaves iPrintTemplate at 0, which matches no
            ' layout case below.
            If iInvType = 1 Then
                If Not cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                    iPrintTemplate = 1
                Else
                    iPrintTemplate = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value"))
                End If

                ' The configured printer is used only when the setting exists, is not DBNull and
                ' the session is not set to use the default printer. Otherwise the session's
                ' report printer is used.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")) AndAlso Not cSession.UseDefaultPrinter Then

                    sPrinterName = CStr(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value"))
                Else
                    sPrinterName = cSession.ReportPrinter
                End If

            ElseIf iInvType = 2 Then
                ' A missing credit-note template setting falls back to template 1, the same as for
                ' invoices.
                If Not cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0 Then
                    iPrintTemplate = 1
                Else
                    iPrintTemplate = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0)("Value"))
                End If

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value")) AndAlso Not cSession.UseDefaultPrinter Then
                    sPrinterName = CStr(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value"))
                Else
                    sPrinterName = cSession.ReportPrinter
                End If
            End If

            ' bDisplayInvoiceDiscount picks the discount variant of templates 1, 2 and 5. A
            ' missing channel row or a DBNull value gives the plain layout.
            If Not cSession.dsSiteChannels Is Nothing AndAlso Not cSession.dsSiteChannels.Tables(0) Is Nothing AndAlso cSession.dsSiteChannels.Tables(0).Select("channelID=" & ivori).Length > 0 Then
                bDisplayInvoiceDiscount = CBool(IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & ivori)(0)("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & ivori)(0)("bDisplayInvoiceDiscount")))
            Else
                bDisplayInvoiceDiscount = False
            End If

            Dim arrParamfields() As ParameterDiscreteValue
            ' Template 5 needs an eleventh slot for the bLogoNotRequired parameter. ReDim takes
            ' the upper index, so 10 gives 11 elements and 9 gives 10.
            If iPrintTemplate = 5 Then
                ReDim arrParamfields(10)
            Else
                ReDim arrParamfields(9)
            End If

            Dim strCompanyLogo, strCompanyName, strCompanyaddress1 As String
            ' The three strings are filled by reference.
            GetComapnyDetails(strCompanyLogo, strCompanyName, strCompanyaddress1)

            Select Case True
                ' Setting 6 is the copy count handed to PrintToPrinter. Both a missing setting and
                ' a stored 0 give one copy.
                Case cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0
                    irpo = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value"))
                Case Else
                    irpo = 1
            End Select
            If irpo = 0 Then irpo = 1

            Dim sRegNo As String
            Dim sVatRegNo As String
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim drRow As DataRow = cSession.CompanyData.Tables(0).Rows(0)

                sRegNo = CStr(IIf(IsDBNull(drRow.Item("CompanyRegNumber")), "", drRow.Item("CompanyRegNumber")))
                ' When sites are treated as companies, the VAT number comes from the logged-in
                ' site. Otherwise it comes from the company row. DBNull values become empty
                ' strings.
                If mCommon.ConsiderSiteAsCompany Then
                    sVatRegNo = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    sVatRegNo = CStr(IIf(IsDBNull(drRow.Item("VatRegNumber")), "", drRow.Item("VatRegNumber")))
                End If
            Else
                sRegNo = ""
                sVatRegNo = ""
            End If

            arrParamfields(0) = New ParameterDiscreteValue
            arrParamfields(1) = New ParameterDiscreteValue
            arrParamfields(2) = New ParameterDiscreteValue
            arrParamfields(3) = New ParameterDiscreteValue
            arrParamfields(4) = New ParameterDiscreteValue
            arrParamfields(5) = New ParameterDiscreteValue
            arrParamfields(6) = New ParameterDiscreteValue
            arrParamfields(7) = New ParameterDiscreteValue
            arrParamfields(8) = New ParameterDiscreteValue
            arrParamfields(9) = New ParameterDiscreteValue
            If iPrintTemplate = 5 Then
                arrParamfields(10) = New ParameterDiscreteValue
            End If

            arrParamfields(0).Value = strCompanyLogo
            arrParamfields(1).Value = strCompanyName
            arrParamfields(2).Value = strCompanyName
            arrParamfields(3).Value = cSession.LogedInSiteName
            arrParamfields(4).Value = "salestar connect"
            ' Slot 5 holds the session symbol for now and is set again after the currency check
            ' below.
            arrParamfields(5).Value = cSession.CurrencySymbol
            arrParamfields(6).Value = sVatRegNo
            arrParamfields(7).Value = sRegNo
            arrParamfields(8).Value = sVATText
            arrParamfields(9).Value = bIsUsesDefautCountry
            If iPrintTemplate = 5 Then
                arrParamfields(10).Value = LogofDefault
            End If

            If Not dsInvoicePrint Is Nothing AndAlso dsInvoicePrint.Tables.Count > 0 Then
                If dsInvoicePrint.Tables(0).Rows.Count > 0 Then
                    iCurrID = CType(dsInvoicePrint.Tables(0).Rows(0).Item("CurrencyID"), Integer)
                    sCurrencySymbol = CType(dsInvoicePrint.Tables(0).Rows(0).Item("CurrenySymBol"), String)
                    ' When the invoice currency differs from the session's, each row's money
                    ' columns are multiplied in place by that row's ExchangeRate. For example, a
                    ' ProductPrice of 10 with rate 1.2 prints as 12. This changes dsInvoicePrint
                    ' itself, so the report data source sees the converted values.
                    If Not iCurrID.Equals(cSession.CurrencyID) Then
                        For Each row As DataRow In dsInvoicePrint.Tables(0).Rows
                            row("ProductPrice") = row("ProductPrice") * row("ExchangeRate")
                            row("LineDiscount") = row("LineDiscount") * row("ExchangeRate")
                            row("LineTax") = row("LineTax") * row("ExchangeRate")
                            row("LineTotal") = row("LineTotal") * row("ExchangeRate")
                            row("LineAmount") = row("LineAmount") * row("ExchangeRate")
                            row("InvoiceAmount") = row("InvoiceAmount") * row("ExchangeRate")
                            row("InvoiceDiscount") = row("InvoiceDiscount") * row("ExchangeRate")
                            row("InvoiceTax") = row("InvoiceTax") * row("ExchangeRate")
                            row("InvoiceTotal") = row("InvoiceTotal") * row("ExchangeRate")
                            row("PaidAmount") = row("PaidAmount") * row("ExchangeRate")
                            row("LineRestockingFee") = row("LineRestockingFee") * row("ExchangeRate")
                            row("CreditLimit") = row("CreditLimit") * row("ExchangeRate")
                        Next
                    End If
                End If
            End If

            ' iCurrID stays 0 when there are no print rows. In that case the invoice symbol, still
            ' empty, is used unless the session currency ID is also 0.
            If Not iCurrID.Equals(cSession.CurrencyID) Then
                arrParamfields(5).Value = sCurrencySymbol
            Else
                arrParamfields(5).Value = cSession.CurrencySymbol
            End If

            ' Templates 1 to 6 map to the layouts below, and only template 4 differs by document
            ' type. Any other value leaves FinalReport as Nothing.
            Select Case iPrintTemplate
                Case 1
                    If bDisplayInvoiceDiscount = False Then
                        FinalReport = New rptInvoice
                    Else
                        FinalReport = New rptInvoiceWithDiscount
                    End If
                    ' The restocking box and text in Section2 are hidden first. They are shown
                    ' again only when at least one line has a negative Quantity.
                    Dim oBox As BoxObject = FinalReport.Section2.ReportObjects.Item("boxRestocking")
                    Dim oText As TextObject = FinalReport.Section2.ReportObjects.Item("txtRestocking")
                    oBox.ObjectFormat.EnableSuppress = True
                    oText.ObjectFormat.EnableSuppress = True
                    Dim drRestock() As DataRow = dsInvoicePrint.Tables(0).Select("Quantity < 0")
                    If drRestock.Length > 0 Then
                        oBox.ObjectFormat.EnableSuppress = False
                        oText.ObjectFormat.EnableSuppress = False
                    End If

                Case 2
                    If bDisplayInvoiceDiscount = False Then
                        FinalReport = New rptInvoiceAlternateFormat1
                    Else
                        FinalReport = New rptInvoiceWithDiscountAlternateFormat1
                    End If
                    ' Same rule as template 1, applied to this layout's two restocking lines.
                    Dim olnRestok1 As LineObject = FinalReport.Section2.ReportObjects.Item("lnRestok1")
                    Dim olnRestok2 As LineObject = FinalReport.Section2.ReportObjects.Item("lnRestok2")
                    olnRestok1.ObjectFormat.EnableSuppress = True
                    olnRestok2.ObjectFormat.EnableSuppress = True
                    Dim drRestock() As DataRow = dsInvoicePrint.Tables(0).Select("Quantity < 0")
                    If drRestock.Length > 0 Then
                        olnRestok1.ObjectFormat.EnableSuppress = False
                        olnRestok2.ObjectFormat.EnableSuppress = False
                    End If
                Case 3
                    FinalReport = New rptInvoicePrePrinted_01
                Case 4
                    If iInvType = 1 Then
                        FinalReport = New rptInvoicePrePrinted_02
                    Else
                        FinalReport = New crptCreditNotePrePrinted_01
                    End If

                Case 5
                    If bDisplayInvoiceDiscount = False Then
                        FinalReport = New rptInvoiceAlternateFormat2
                    Else
                        FinalReport = New rptInvoiceWithDiscountAlternateFormat2
                    End If
                    ' Same negative-Quantity rule as templates 1 and 2, on this layout's two
                    ' restocking lines.
                    Dim olnRestok1 As LineObject = FinalReport.Section2.ReportObjects.Item("lnRestok1")
                    Dim olnRestok2 As LineObject = FinalReport.Section2.ReportObjects.Item("lnRestok2")
                    olnRestok1.ObjectFormat.EnableSuppress = True
                    olnRestok2.ObjectFormat.EnableSuppress = True
                    Dim drRestock() As DataRow = dsInvoicePrint.Tables(0).Select("Quantity < 0")
                    If drRestock.Length > 0 Then
                        olnRestok1.ObjectFormat.EnableSuppress = False
                        olnRestok2.ObjectFormat.EnableSuppress = False
                    End If
                Case 6
                    FinalReport = New rptInvoiceAlternateFormat4
            End Select

            ' Templates 1, 2, 4 and 5 give their logo subreport the company table. Template 3
            ' gives its VAT code list the invoice lines, and template 6 gives its header and
            ' footer logos the logged-in site. Each name must match a subreport inside that
            ' layout.
            Select Case iPrintTemplate
                Case 1
                    FinalReport.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 2, 4
                    FinalReport.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

                Case 3
                    FinalReport.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(dsInvoicePrint.Tables(0))
                Case 5
                    FinalReport.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 6
                    FinalReport.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                    FinalReport.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
            End Select

            ' Each parameter name must exist in the chosen layout. bLogoNotRequired is added only
            ' for template 5, the one layout given a slot 10.
            FinalReport.SetDataSource(dsInvoicePrint.Tables(0))
            FinalReport.ParameterFields("CompanyRegistration").CurrentValues.Add(arrParamfields(2))
            FinalReport.ParameterFields("SiteName").CurrentValues.Add(arrParamfields(3))
            FinalReport.ParameterFields("ApplicationName").CurrentValues.Add(arrParamfields(4))
            FinalReport.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(arrParamfields(5))
            FinalReport.ParameterFields("VatRegNumber").CurrentValues.Add(arrParamfields(6))
            FinalReport.ParameterFields("CompanyRegNumber").CurrentValues.Add(arrParamfields(7))
            FinalReport.ParameterFields("VatText").CurrentValues.Add(arrParamfields(8))
            FinalReport.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(arrParamfields(9))
            If iPrintTemplate = 5 Then
                FinalReport.ParameterFields("bLogoNotRequired").CurrentValues.Add(arrParamfields(10))
            End If
            ' The report prints on A4 to the chosen printer with irpo collated copies, and a page
            ' range of 0 to 0 prints all pages.
            mCommon.SetImageSize(FinalReport)
            FinalReport.PrintOptions.PrinterName = sPrinterName
            FinalReport.PrintOptions.PaperSize = PaperSize.PaperA4
            FinalReport.PrintToPrinter(irpo, True, 0, 0)

        Catch ex As Exception
            ' The user sees the failure message, and the exception is then rethrown so the caller
            ' also sees it.
            MsgBox("Invoice printing failed.", MsgBoxStyle.Critical, "salestar connect")
            Throw ex
        Finally
            ' The check covers the customizable path and any failure that happens before a layout
            ' was created. Close and Dispose release the Crystal report document.
            If Not FinalReport Is Nothing Then
                FinalReport.Close()
                FinalReport.Dispose()
            End If
        End Try
    End Sub
End Class
