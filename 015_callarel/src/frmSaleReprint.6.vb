' Reprints a stored invoice or credit note straight to a printer, choosing between a customizable
' template and one of several fixed Crystal report layouts. The invoice data set is loaded first;
' if its channel has a customizable invoice template, the rows are converted to the session
' currency and handed to the shared customizable-report printer, and the method returns. Otherwise
' the rows are converted the same way, company, VAT and setting values are gathered into report
' parameters, and system settings choose the layout and printer. The layout also depends on the
' channel's invoice-discount flag and on whether any line has a negative quantity. With Option
' Compare Text, string comparisons in this file ignore case.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View.Sale
Imports Calritro.Reports
Imports Salestar.Model
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Salestar.Print
Imports CrystalDecisions.Shared
Imports Salestar.PDFGenerator
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports Salestar.Model.Presenter
Imports Calritro.View.Service

Partial Public Class frmSaleReprint
    Inherits callarel.frmBase

    ''' <summary>
    ''' Takes the invoice ID and prints one copy; it returns nothing, and any exception is reported
    ''' to the user in message boxes instead of being passed on.
    ''' </summary>
    Private Sub PrintInvoiceDirect(ByVal iInvoiceID As Integer)
        ' Declared as Object so that any of the report classes below can be held and called
        ' late-bound; the Finally block closes it only if a report was created.
        Dim Report As Object = Nothing ', CrystalReports Object
        Try

            Dim iInvoiceType As Integer = 1
            Dim dsInvoice As DataSet = GetInvoicePrint(iInvoiceID)
            ' 1- Invoice Reprint
            ' 2- Credit Note Reprint

            If ((dsInvoice IsNot Nothing) AndAlso (dsInvoice.Tables.Contains("tblInvoice")) AndAlso (dsInvoice.Tables("tblInvoice").Rows.Count > 0)) Then
                ' The customizable path needs the site-channel data; without it, or without a
                ' matching template row, control falls through to the fixed-layout path below.
                If cSession.dsSiteChannels IsNot Nothing Then

                    ' The channel comes from the first invoice row's ChannelID2, with DBNull
                    ' treated as channel 0.
                    Dim iChannelID As Integer = CInt(IIf(IsDBNull(dsInvoice.Tables("tblInvoice").Rows(0).Item("ChannelID2")), 0, dsInvoice.Tables("tblInvoice").Rows(0).Item("ChannelID2")))
                    ' Looks only for report type 1, so a channel configured solely for other
                    ' report types gets no template here.
                    Dim drChannel As DataRow() = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & iChannelID & " and CustomizableReportTypeID = " & 1)
                    If drChannel.Length > 0 Then

                        Dim iInvoiceTemplateID As Integer = Integer.Parse(IIf(IsDBNull(drChannel(0)("CustomizableReportTemplateID")), 0, drChannel(0)("CustomizableReportTemplateID")))
                        Dim iInvoiceReportTypeID As Integer = Integer.Parse(IIf(IsDBNull(drChannel(0)("CustomizableReportTypeID")), 0, drChannel(0)("CustomizableReportTypeID")))

                        If iInvoiceTemplateID <> 0 Then
                            Dim dsTemp As New DataSet

                            Dim dtMain As DataTable
                            Dim dtMain2 As DataTable

                            Dim iCustomerCurrencyID As Integer
                            Dim sCustomerCurrencySymbol As String = ""
                            Dim sDisplaySymbol As String = ""
                            If dsInvoice IsNot Nothing AndAlso dsInvoice.Tables.Count > 0 Then
                                If dsInvoice.Tables(0).Rows.Count > 0 Then
                                    iCustomerCurrencyID = CInt(dsInvoice.Tables(0).Rows(0).Item("CurrencyID"))
                                    sCustomerCurrencySymbol = CStr(dsInvoice.Tables(0).Rows(0).Item("CurrenySymBol"))

                                    ' The conversion runs only when the invoice currency differs
                                    ' from the session currency; every money column in every row
                                    ' is multiplied by that row's ExchangeRate in place.
                                    If Not iCustomerCurrencyID.Equals(cSession.CurrencyID) Then
                                        ' Convert to caliculation to selection currecy 
                                        For Each drProduct As DataRow In dsInvoice.Tables(0).Rows
                                            ' For example, a ProductPrice of 10 with an
                                            ' ExchangeRate of 1.5 is stored back as 15, so the
                                            ' printed values are in the session currency.
                                            drProduct("ProductPrice") = drProduct("ProductPrice") * drProduct("ExchangeRate")
                                            drProduct("LineDiscount") = drProduct("LineDiscount") * drProduct("ExchangeRate")
                                            drProduct("LineTax") = drProduct("LineTax") * drProduct("ExchangeRate")
                                            drProduct("LineTotal") = drProduct("LineTotal") * drProduct("ExchangeRate")
                                            drProduct("LineAmount") = drProduct("LineAmount") * drProduct("ExchangeRate")
                                            drProduct("InvoiceAmount") = drProduct("InvoiceAmount") * drProduct("ExchangeRate")
                                            drProduct("InvoiceDiscount") = drProduct("InvoiceDiscount") * drProduct("ExchangeRate")
                                            drProduct("InvoiceTax") = drProduct("InvoiceTax") * drProduct("ExchangeRate")
                                            drProduct("InvoiceTotal") = drProduct("InvoiceTotal") * drProduct("ExchangeRate")
                                            drProduct("PaidAmount") = drProduct("PaidAmount") * drProduct("ExchangeRate")
                                            drProduct("LineRestockingFee") = drProduct("LineRestockingFee") * drProduct("ExchangeRate")
                                            drProduct("CreditLimit") = drProduct("CreditLimit") * drProduct("ExchangeRate")
                                        Next
                                    End If

                                    ' A converted invoice is shown with the invoice's own currency
                                    ' symbol, and an unconverted one with the session's symbol.
                                    If Not iCustomerCurrencyID.Equals(cSession.CurrencyID) Then
                                        sDisplaySymbol = sCustomerCurrencySymbol
                                    Else
                                        sDisplaySymbol = cSession.CurrencySymbol
                                    End If

                                End If
                            End If

                            ' Both variables refer to the same table, so the two merges below copy
                            ' the same converted rows twice.
                            dtMain = dsInvoice.Tables(0)
                            dtMain2 = dsInvoice.Tables(0)
                            dsTemp.Merge(dtMain)

                            ' Renaming the first copy to tblMain frees the name, so the second
                            ' merge adds a fresh tblInvoice table; the rename depends on the first
                            ' table being named tblInvoice.
                            dsTemp.Tables("tblInvoice").TableName = "tblMain"

                            ' After this merge dsTemp holds tblMain and tblInvoice with identical
                            ' rows; the shared printer receives it together with the template, the
                            ' report type from the channel row, the channel and the display
                            ' symbol, and the method then exits, so the second currency conversion
                            ' below never runs on the same rows.
                            dsTemp.Merge(dtMain2)

                            ' 1- Invoice
                            ' 2- Credit Note

                            Common.PrintCustomizableReport(dsTemp, iInvoiceTemplateID, iInvoiceReportTypeID, iChannelID, 0, False, "", sDisplaySymbol, False, "", False)
                            Exit Sub

                        End If
                    End If
                End If
            End If

            Dim sCurrenySymBol As String = ""
            Dim iCurrencyID As Integer
            Dim iReportID As Integer
            Dim sPrinter As String
            Dim dispayChannel As Boolean
            Dim bDisplayPaymentTermsOnInvoice As Boolean
            Dim dr As DataRow
            ' Each setting below is read only when its row exists; a missing row leaves the flag
            ' False.
            Dim bLoyaltyPointsOnInvoice As Boolean = False
            '1-Invoice
            '2-Credit note

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
                bLoyaltyPointsOnInvoice = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0).Item("Value"))
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
                ' Setting 120 becomes the bDisplayPaymentTermsOnInvoice report parameter for every
                ' layout.
                bDisplayPaymentTermsOnInvoice = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0).Item("Value"))
            End If

            Dim sCompanyName As String
            Dim sCompanyAddress As String
            Dim sContactNumber As String
            GetComapnyDetails(sCompanyName, sCompanyAddress, sContactNumber)

            Dim sRegNumber As String
            Dim sVatNumber As String

            ' With no company row, both numbers fall back to empty strings.
            If (cSession.CompanyData.Tables(0).Rows.Count > 0) Then

                dr = cSession.CompanyData.Tables(0).Rows(0)
                sRegNumber = IIf(IsDBNull(dr.Item("CompanyRegNumber")), "", dr.Item("CompanyRegNumber"))

                ' When the site is treated as the company, the VAT number comes from the logged-in
                ' site instead of the company row.
                If mCommon.ConsiderSiteAsCompany() Then
                    sVatNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    sVatNumber = IIf(IsDBNull(dr.Item("VatRegNumber")), "", dr.Item("VatRegNumber"))
                End If

            Else
                sRegNumber = ""
                sVatNumber = ""
            End If


            If Not dsInvoice Is Nothing AndAlso dsInvoice.Tables.Count > 0 Then
                If dsInvoice.Tables(0).Rows.Count > 0 Then
                    iCurrencyID = CInt(dsInvoice.Tables(0).Rows(0).Item("CurrencyID"))
                    sCurrenySymBol = CStr(dsInvoice.Tables(0).Rows(0).Item("CurrenySymBol"))
                    ' The same in-place conversion as in the customizable path; it is reached only
                    ' when that path did not print, so rows are never scaled twice.
                    If Not iCurrencyID.Equals(cSession.CurrencyID) Then
                        ' Convert to caliculation to selection currecy 
                        For Each drProduct As DataRow In dsInvoice.Tables(0).Rows
                            drProduct("ProductPrice") = drProduct("ProductPrice") * drProduct("ExchangeRate")
                            drProduct("LineDiscount") = drProduct("LineDiscount") * drProduct("ExchangeRate")
                            drProduct("LineTax") = drProduct("LineTax") * drProduct("ExchangeRate")
                            drProduct("LineTotal") = drProduct("LineTotal") * drProduct("ExchangeRate")
                            drProduct("LineAmount") = drProduct("LineAmount") * drProduct("ExchangeRate")
                            drProduct("InvoiceAmount") = drProduct("InvoiceAmount") * drProduct("ExchangeRate")
                            drProduct("InvoiceDiscount") = drProduct("InvoiceDiscount") * drProduct("ExchangeRate")
                            drProduct("InvoiceTax") = drProduct("InvoiceTax") * drProduct("ExchangeRate")
                            drProduct("InvoiceTotal") = drProduct("InvoiceTotal") * drProduct("ExchangeRate")
                            drProduct("PaidAmount") = drProduct("PaidAmount") * drProduct("ExchangeRate")
                            drProduct("LineRestockingFee") = drProduct("LineRestockingFee") * drProduct("ExchangeRate")
                            drProduct("CreditLimit") = drProduct("CreditLimit") * drProduct("ExchangeRate")
                        Next
                    End If

                End If
            End If


            ' Only the first row's InvoiceTypeID is read; 1 selects the invoice settings and 2 the
            ' credit-note settings.
            If Not dsInvoice Is Nothing AndAlso dsInvoice.Tables(0).Rows.Count > 0 Then
                iInvoiceType = CInt(dsInvoice.Tables(0).Rows(0).Item("InvoiceTypeID"))
            End If

            ' For an invoice, setting 48 picks the layout (1 if missing) and setting 82 the
            ' printer.
            If iInvoiceType = 1 Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                    iReportID = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0).Item("Value"))
                Else
                    iReportID = 1
                End If
                ' 1 is the flag to inidicate it is an invoice.

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0).Item("Value")) AndAlso Not cSession.UseDefaultPrinter Then
                    sPrinter = CStr(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0).Item("Value"))
                Else
                    sPrinter = cSession.ReportPrinter
                End If
            ElseIf iInvoiceType = 2 Then

                ' For a credit note, setting 81 picks the layout (1 if missing) and setting 83 the
                ' printer, using the same fallback rules.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0 Then
                    iReportID = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0).Item("Value"))
                Else
                    iReportID = 1
                End If
                ' 2 is the flag to inidicate it is an credit note.

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0).Item("Value")) AndAlso Not cSession.UseDefaultPrinter Then
                    sPrinter = CStr(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0).Item("Value"))
                Else
                    sPrinter = cSession.ReportPrinter
                End If
            End If

            ' If the type is neither 1 nor 2, iReportID stays 0, no case below matches, Report
            ' stays Nothing and the first call on it raises an exception that the Catch reports.
            Dim arrParams() As ParameterDiscreteValue

            ' ReDim with an upper bound of 10 gives 11 slots; only layout 5 uses the extra slot,
            ' for the loyalty flag.
            If iReportID = 5 Then
                ReDim arrParams(10)
            Else
                ReDim arrParams(9)
            End If

            ' Create parameters

            arrParams(0) = New ParameterDiscreteValue
            arrParams(1) = New ParameterDiscreteValue
            arrParams(2) = New ParameterDiscreteValue
            arrParams(3) = New ParameterDiscreteValue
            arrParams(4) = New ParameterDiscreteValue
            arrParams(5) = New ParameterDiscreteValue
            arrParams(6) = New ParameterDiscreteValue
            arrParams(7) = New ParameterDiscreteValue
            arrParams(8) = New ParameterDiscreteValue
            arrParams(9) = New ParameterDiscreteValue

            ' Index 10 is created only for layout 5, matching the array size chosen above.
            If iReportID = 5 Then
                arrParams(10) = New ParameterDiscreteValue
            End If

            arrParams(0).Value = sCompanyName
            arrParams(1).Value = sCompanyAddress
            ' Reads the first row without checking the count; with no rows the indexing throws and
            ' the Catch shows the failure message.
            Dim sSiteAddress As String = IIf(IsDBNull(dsInvoice.Tables(0).Rows(0).Item("SiteAddress")), "", dsInvoice.Tables(0).Rows(0).Item("SiteAddress"))
            ' A missing setting 63 row counts as off.
            Dim bPrintSiteAddress As Boolean = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=63").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=63")(0).Item("Value"))
            If iReportID = 2 And bPrintSiteAddress Then
                arrParams(2).Value = sSiteAddress
            ElseIf iReportID = 5 And bPrintSiteAddress Then
                arrParams(2).Value = sSiteAddress
            Else
                arrParams(2).Value = sCompanyAddress
            End If

            arrParams(3).Value = cSession.LogedInSiteName
            arrParams(4).Value = "salestar connect"
            ' iCurrencyID is still 0 if the data set had no rows, in which case it is compared
            ' with the session currency as 0.
            If Not iCurrencyID.Equals(cSession.CurrencyID) Then
                arrParams(5).Value = sCurrenySymBol
            Else
                arrParams(5).Value = cSession.CurrencySymbol
            End If
            arrParams(6).Value = sVatNumber
            arrParams(7).Value = sRegNumber
            arrParams(8).Value = mCommon.sVATText
            ' Index 9 carries the payment-terms flag from setting 120.
            arrParams(9).Value = bDisplayPaymentTermsOnInvoice

            If iReportID = 5 Then
                arrParams(10).Value = bLoyaltyPointsOnInvoice
            End If

            Dim siteChannelID As Integer = 0

            If Not dsInvoice Is Nothing AndAlso dsInvoice.Tables(0).Rows.Count > 0 Then
                siteChannelID = CInt(IIf(IsDBNull(dsInvoice.Tables(0).Rows(0).Item("ChannelID2")), 0, dsInvoice.Tables(0).Rows(0).Item("ChannelID2")))
            End If

            ' The discount flag comes from the first table of the site-channel data set, not the
            ' customizable-report table; a missing channel row or a DBNull flag gives False.
            If Not cSession.dsSiteChannels Is Nothing AndAlso Not cSession.dsSiteChannels.Tables(0) Is Nothing AndAlso cSession.dsSiteChannels.Tables(0).Select("channelID=" & siteChannelID).Length > 0 Then
                ' For example, if channel 3 has bDisplayInvoiceDiscount set and the layout is 1,
                ' rptInvoiceWithDiscount is used instead of rptInvoice.
                dispayChannel = CBool(IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & siteChannelID)(0).Item("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & siteChannelID)(0).Item("bDisplayInvoiceDiscount")))
            Else
                dispayChannel = False
            End If

            ' Layouts 1, 2 and 5 have a plain class and a with-discount class, while layouts 3, 4
            ' and 6 ignore the discount flag.
            Select Case iReportID
                Case 1
                    If Not dispayChannel Then
                        Report = New rptInvoice
                    Else
                        Report = New rptInvoiceWithDiscount
                    End If

                    ' Both the box and the text are looked up by name in Section2; if the report
                    ' lacks either object, the lookup throws and printing fails.
                    Dim boxRestocking As CrystalDecisions.CrystalReports.Engine.BoxObject = CType(Report.Section2.ReportObjects.Item("boxRestocking"), CrystalDecisions.CrystalReports.Engine.BoxObject)
                    Dim txtRestocking As CrystalDecisions.CrystalReports.Engine.TextObject = CType(Report.Section2.ReportObjects.Item("txtRestocking"), CrystalDecisions.CrystalReports.Engine.TextObject)
                    ' The restocking box and text start hidden and are shown only if some line has
                    ' a negative quantity.
                    boxRestocking.ObjectFormat.EnableSuppress = True
                    txtRestocking.ObjectFormat.EnableSuppress = True

                    ' A Quantity below 0 marks a returned line; one such row is enough to show the
                    ' restocking box.
                    Dim drNegatives As DataRow() = dsInvoice.Tables(0).Select("Quantity < 0")
                    If drNegatives.Length > 0 Then
                        boxRestocking.ObjectFormat.EnableSuppress = False
                        txtRestocking.ObjectFormat.EnableSuppress = False
                    End If

                Case 2
                    If Not dispayChannel Then
                        Report = New rptInvoiceAlternateFormat1
                    Else
                        Report = New rptInvoiceWithDiscountAlternateFormat1
                    End If

                    ' Layouts 2 and 5 mark restocking with two lines instead of a box, using the
                    ' same negative-quantity rule.
                    Dim lnRestok1 As CrystalDecisions.CrystalReports.Engine.LineObject = CType(Report.Section2.ReportObjects.Item("lnRestok1"), CrystalDecisions.CrystalReports.Engine.LineObject)
                    Dim lnRestok2 As CrystalDecisions.CrystalReports.Engine.LineObject = CType(Report.Section2.ReportObjects.Item("lnRestok2"), CrystalDecisions.CrystalReports.Engine.LineObject)
                    lnRestok1.ObjectFormat.EnableSuppress = True
                    lnRestok2.ObjectFormat.EnableSuppress = True

                    Dim drNegatives As DataRow() = dsInvoice.Tables(0).Select("Quantity < 0")
                    If drNegatives.Length > 0 Then
                        lnRestok1.ObjectFormat.EnableSuppress = False
                        lnRestok2.ObjectFormat.EnableSuppress = False
                    End If

                Case 3
                    Report = New rptInvoicePrePrinted_01
                Case 4
                    ' Layout 4 is the only one with a separate credit-note class; every other
                    ' layout uses the same class for both types.
                    If iInvoiceType = 1 Then
                        Report = New rptInvoicePrePrinted_02
                    Else
                        Report = New crptCreditNotePrePrinted_01
                    End If
                Case 5
                    If Not dispayChannel Then
                        Report = New rptInvoiceAlternateFormat2
                    Else
                        Report = New rptInvoiceWithDiscountAlternateFormat2
                    End If

                    Dim lnRestok1 As CrystalDecisions.CrystalReports.Engine.LineObject = CType(Report.Section2.ReportObjects.Item("lnRestok1"), CrystalDecisions.CrystalReports.Engine.LineObject)
                    Dim lnRestok2 As CrystalDecisions.CrystalReports.Engine.LineObject = CType(Report.Section2.ReportObjects.Item("lnRestok2"), CrystalDecisions.CrystalReports.Engine.LineObject)
                    lnRestok1.ObjectFormat.EnableSuppress = True
                    lnRestok2.ObjectFormat.EnableSuppress = True

                    Dim drNegatives As DataRow() = dsInvoice.Tables(0).Select("Quantity < 0")
                    If drNegatives.Length > 0 Then
                        lnRestok1.ObjectFormat.EnableSuppress = False
                        lnRestok2.ObjectFormat.EnableSuppress = False
                    End If

                Case 6
                    Report = New rptInvoiceAlternateFormat4
            End Select

            ' Each layout has its own logo or VAT subreport, opened by file or object name and
            ' given its own data source before the main report is filled.
            Select Case iReportID
                Case 1
                    Report.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))

                Case 2, 4
                    Report.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 3
                    ' Layout 3's VAT code subreport uses the invoice rows themselves instead of
                    ' company data.
                    Report.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(dsInvoice.Tables(0))

                Case 5
                    Report.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 6
                    'Sub report related to Site logo
                    Report.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                    Report.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
            End Select

            ' The main report binds to the converted invoice table; arrParams(1) is not added, and
            ' the CompanyRegistration parameter receives index 2.
            Report.SetDataSource(dsInvoice.Tables(0))
            Report.ParameterFields("CompanyName").CurrentValues.Add(arrParams(0))
            Report.ParameterFields("CompanyRegistration").CurrentValues.Add(arrParams(2))
            Report.ParameterFields("SiteName").CurrentValues.Add(arrParams(3))
            Report.ParameterFields("ApplicationName").CurrentValues.Add(arrParams(4))
            Report.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(arrParams(5))
            Report.ParameterFields("VatRegNumber").CurrentValues.Add(arrParams(6))
            Report.ParameterFields("CompanyRegNumber").CurrentValues.Add(arrParams(7))
            Report.ParameterFields("VatText").CurrentValues.Add(arrParams(8))
            Report.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(arrParams(9))

            If iReportID = 5 Then
                ' Only layout 5 declares this parameter, which is why the extra slot exists only
                ' for that layout.
                Report.ParameterFields("bLogoNotRequired").CurrentValues.Add(arrParams(10))
            End If

            mCommon.SetImageSize(Report)


            ' The printer chosen from settings or the session is applied, with A4 paper for every
            ' layout.
            Report.PrintOptions.PrinterName = sPrinter
            ' The print call that follows sends one collated copy; a start and end page of 0 means
            ' all pages.
            Report.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4

            ' Set number of copies
            Report.PrintToPrinter(1, True, 0, 0)

        Catch ex As Exception

            ' Two dialogs are shown: a general failure notice, then the exception text.
            mCommon.MsgBox("Invoice printing failed.", MsgBoxStyle.Critical, "salestar connect")
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' This runs after success and after failure; on the early Exit Sub no report was
            ' created, so there is nothing to close.
            If Report IsNot Nothing Then
                Report.Close()
                Report.Dispose()
            End If
        End Try
    End Sub

End Class
