' Prints one invoice, either through a customizable report template set up for the invoice's
' channel or through one of six built-in Crystal Reports layouts. The invoice row in the passed
' dataset supplies the channel, type and id. The id is used to fetch the print data, and the
' session's site channel table is searched for a template. A non-zero template hands the data to
' PrintCustomizableReport and jumps to the end. Otherwise system settings choose the layout,
' printer and copies, Crystal parameters are built, amounts are converted into the session
' currency, and the report is printed or, for customers whose preferred send method is 3, exported
' to PDF and mailed.
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports callarel.mCommon
Imports Salestar.Reports


Partial Public Class frmInvoice
    Inherits frmBase

#Region " Code behind of the form"

    ''' <summary>
    ''' Takes the invoice dataset whose first table's first row must hold ChannelID2, InvoiceTypeID,
    ''' invoiceid and, on the built-in path, CustomerID under tblInvoice. Produces no return value;
    ''' its effects are printing, mailing or showing an error message.
    ''' </summary>
    Private Sub PrintInvoiceDirect(ByVal dsInv As DataSet)

        ' Defaults used when dsInv has no rows: type 1 and channel 0.
        Dim invoiceTypeID As Integer = 1
        Dim ChannelID As Integer = 0
        Dim currencySymbol As String = ""
        Dim InvoicePrintVerions As Integer
        Dim printerName As String
        Dim PrintCopies As Integer
        ' Declared as Object so any report class below can be held; members such as Section2,
        ' OpenSubreport and ParameterFields are resolved at run time, and the Finally block
        ' disposes whatever is assigned here.
        Dim obj As Object = Nothing

        Try

            If dsInv IsNot Nothing AndAlso dsInv.Tables(0).Rows.Count > 0 Then
                ChannelID = dsInv.Tables(0).Rows(0).Item("ChannelID2")
                invoiceTypeID = dsInv.Tables(0).Rows(0).Item("InvoiceTypeID")
            End If


            ' When the fetched set lacks tblInvoice or its rows, none of the GoTo statements run
            ' and execution simply falls through to StandardOldPrint.
            Dim ds = GetInvoicePrint(dsInv.Tables(0).Rows(0).Item("invoiceid"))
            If ds IsNot Nothing AndAlso ds.Tables.Contains("tblInvoice") AndAlso ds.Tables("tblInvoice").Rows.Count > 0 Then
                If cSession.dsSiteChannels IsNot Nothing Then
                    ' Looks up the invoice channel's row for the invoice report type in the
                    ' session's customizable report table, building the filter by string
                    ' concatenation.
                    Dim c As DataRow() = _
                        cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & ChannelID & " and CustomizableReportTypeID = " & CustomizableReportType.Invoice)

                    If c.Length > 0 Then
                        ' A DBNull column becomes 0 before parsing, so a channel row without a
                        ' template reads as template 0.
                        Dim customizableReportTemplateID As Integer = Integer.Parse(IIf(IsDBNull(c(0)("CustomizableReportTemplateID")), 0, c(0)("CustomizableReportTemplateID")))
                        Dim customizableReportTypeID As Integer = Integer.Parse(IIf(IsDBNull(c(0)("CustomizableReportTypeID")), 0, c(0)("CustomizableReportTypeID")))

                        ' A template id of 0 means no custom layout; control then leaves these If
                        ' blocks without a GoTo and reaches StandardOldPrint on its own.
                        If (customizableReportTemplateID <> 0) Then
                            Dim customizedReports As New DataSet
                            Dim main As DataTable = ds.Tables(0)
                            Dim sub1 As DataTable = ds.Tables(0)

                            ' After the rename below, merging the same source table again adds a
                            ' second copy named tblInvoice, so the set ends up with tblMain and
                            ' tblInvoice holding the same rows.
                            customizedReports.Merge(main)

                            customizedReports.Tables("tblInvoice").TableName = "tblMain"

                            customizedReports.Merge(sub1)
                            currencySymbol = ds.Tables(0).Rows(0).Item("CurrenySymBol")
                            workInit.ShowProgress("Printing invoice...")
                            PrintCustomizableReport(customizedReports, customizableReportTemplateID, customizableReportTypeID, ds.Tables.Item("tblInvoice").Rows.Item(0).Item("ChannelID2"), 0, False, "", currencySymbol, False, "", False)

                            ' Skips the built-in path; obj is still Nothing here, so Finally has
                            ' nothing to dispose.
                            GoTo PrintDone
                        End If

                    Else
                        GoTo StandardOldPrint

                    End If

                Else
                    GoTo StandardOldPrint
                End If
            End If

' Reached by the two GoTo jumps above, by falling through when no template or print rows exist, or
' when the template id is 0.
StandardOldPrint:
            Dim IsDeveloper As Boolean = False


            ' Each system setting is found by its id; a missing row leaves the local at its
            ' default, False here.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
                IsDeveloper = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0).Item("Value"), Boolean)
            End If

            Dim IsPrintVATDetails As Boolean

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
                IsPrintVATDetails = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0).Item("Value"), Boolean)
            End If


            ' Layout number and printer come from separate settings for sale invoices and credit
            ' notes; any other type leaves InvoicePrintVerions at 0, which matches no layout case
            ' below.
            If invoiceTypeID = enumTransactionType.saleInvoice Then

                If (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0) Then
                    InvoicePrintVerions = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0).Item("Value")
                Else
                    InvoicePrintVerions = 1
                End If

                ' The configured printer is used only when its setting row exists, its value is
                ' not null and the session is not set to use the default printer; otherwise the
                ' session's ReportPrinter is used.
                If (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82").Length > 0) AndAlso (Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0).Item("Value"))) AndAlso (Not cSession.UseDefaultPrinter) Then
                    printerName = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0).Item("Value")
                Else
                    printerName = cSession.ReportPrinter
                End If

            ElseIf invoiceTypeID = enumTransactionType.creditNoteInvoice Then

                If (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0) Then
                    InvoicePrintVerions = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0).Item("Value")
                Else
                    InvoicePrintVerions = 1
                End If

                If (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83").Length > 0) AndAlso (Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0).Item("Value"))) AndAlso (Not cSession.UseDefaultPrinter) Then
                    printerName = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0).Item("Value")
                Else
                    printerName = cSession.ReportPrinter
                End If

            End If

            Dim bSiteChannelAvailForDiscount As Boolean

            ' bDisplayInvoiceDiscount on the channel's row decides whether layouts 1, 2 and 5 use
            ' their discount variants; a missing row or a null value means no discount variant.
            If cSession.dsSiteChannels.Tables.Item(0) IsNot Nothing AndAlso _
                    cSession.dsSiteChannels.Tables.Item(0).Select("channelID=" & ChannelID).Length > 0 Then

                bSiteChannelAvailForDiscount = IIf(IsDBNull(cSession.dsSiteChannels.Tables.Item(0).Select("channelID=" & ChannelID)(0).Item("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables.Item(0).Select("channelID=" & ChannelID)(0).Item("bDisplayInvoiceDiscount"))
            Else
                bSiteChannelAvailForDiscount = False
            End If


            Dim arrDiscreteValues() As CrystalDecisions.Shared.ParameterDiscreteValue

            ' ReDim sets the upper bound, so layout 5 gets 11 slots (0 to 10) for its extra
            ' bLogoNotRequired parameter and every other layout gets 10.
            If InvoicePrintVerions = 5 Then
                ReDim arrDiscreteValues(10)
            Else
                ReDim arrDiscreteValues(9)
            End If

            Dim strCompanyName As String, strCompanyAddress As String, strRegistration As String
            GetComapnyDetails(strCompanyName, strCompanyAddress, strRegistration)

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                PrintCopies = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0).Item("Value")
            Else
                PrintCopies = 1
            End If

            ' A stored copy count of 0 is raised to 1; for example, 0 prints one copy and 3 prints
            ' three.
            If PrintCopies = 0 Then
                PrintCopies = 1
            End If

            Dim strVatReg As String
            Dim strCompReg As String

            ' Registration numbers come from the first company row, with DBNull turned into an
            ' empty string; when sites are treated as companies, the VAT number comes from the
            ' logged-in site instead.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim drSetting As DataRow = cSession.CompanyData.Tables(0).Rows(0)

                strCompReg = IIf(IsDBNull(drSetting("CompanyRegNumber")), "", drSetting("CompanyRegNumber"))

                If ConsiderSiteAsCompany() Then
                    strVatReg = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    strVatReg = IIf(IsDBNull(drSetting("VatRegNumber")), "", drSetting("VatRegNumber"))
                End If

            Else

                strCompReg = ""
                strVatReg = ""

            End If

            ' Each parameter slot needs its own ParameterDiscreteValue instance before its Value
            ' can be set.
            arrDiscreteValues(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrDiscreteValues(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrDiscreteValues(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrDiscreteValues(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrDiscreteValues(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrDiscreteValues(5) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrDiscreteValues(6) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrDiscreteValues(7) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrDiscreteValues(8) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrDiscreteValues(9) = New CrystalDecisions.Shared.ParameterDiscreteValue

            If InvoicePrintVerions = 5 Then
                arrDiscreteValues(10) = New CrystalDecisions.Shared.ParameterDiscreteValue

            End If

            arrDiscreteValues(0).Value = strCompanyName
            arrDiscreteValues(1).Value = strCompanyAddress

            Dim strSiteAddress As String = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("SiteAddress")) = True, "", ds.Tables(0).Rows(0).Item("SiteAddress"))
            ' Setting 63 is read directly from the first matching row and decides, with the layout
            ' number, what goes into slot 2.
            Dim isSalesInvoicePrintProfessional As Boolean = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=63")(0).Item("Value"), Boolean)

            ' Professional print with layout 2 or 5 puts the site address in the
            ' CompanyRegistration parameter. All other cases use strCompanyAddress.
            If (InvoicePrintVerions = 2 And isSalesInvoicePrintProfessional) Then

                arrDiscreteValues(2).Value = strSiteAddress

            ElseIf (InvoicePrintVerions = 5 And isSalesInvoicePrintProfessional) Then

                arrDiscreteValues(2).Value = strSiteAddress

            Else

                arrDiscreteValues(2).Value = strCompanyAddress

            End If

            arrDiscreteValues(3).Value = cSession.LogedInSiteName
            ' Slot 5 gets the session symbol here but is overwritten after the currency check
            ' below.
            arrDiscreteValues(4).Value = "salestar connect"
            arrDiscreteValues(5).Value = cSession.CurrencySymbol
            arrDiscreteValues(6).Value = strVatReg
            arrDiscreteValues(7).Value = strCompReg
            arrDiscreteValues(8).Value = mCommon.sVATText
            ' Setting 120 is passed to the report's bDisplayPaymentTermsOnInvoice parameter.
            arrDiscreteValues(9).Value = IsPrintVATDetails

            If InvoicePrintVerions = 5 Then
                ' Setting 116 is passed to the report's bLogoNotRequired parameter, which only
                ' layout 5 receives.
                arrDiscreteValues(10).Value = IsDeveloper
            End If

            Dim CurrencyID As Integer

            ' When the invoice currency differs from the session currency, each money column on
            ' every line is multiplied by that row's ExchangeRate in place; for example,
            ' ProductPrice 10 at rate 1.2 becomes 12. The changed rows are what both the printed
            ' report and the mailed copy use. With no rows, CurrencyID stays 0.
            If (Not ds Is Nothing) AndAlso ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    CurrencyID = ds.Tables(0).Rows(0).Item("CurrencyID")
                    currencySymbol = ds.Tables(0).Rows(0).Item("CurrenySymBol")

                    If Not CurrencyID.Equals(cSession.CurrencyID) Then
                        For Each dr As DataRow In ds.Tables(0).Rows
                            dr.Item("ProductPrice") = dr.Item("ProductPrice") * dr.Item("ExchangeRate")
                            dr.Item("LineDiscount") = dr.Item("LineDiscount") * dr.Item("ExchangeRate")
                            dr.Item("LineTax") = dr.Item("LineTax") * dr.Item("ExchangeRate")
                            dr.Item("LineAmount") = dr.Item("LineAmount") * dr.Item("ExchangeRate")
                            dr.Item("PaidAmount") = dr.Item("PaidAmount") * dr.Item("ExchangeRate")
                            dr.Item("LineRestockingFee") = dr.Item("LineRestockingFee") * dr.Item("ExchangeRate")
                            dr.Item("CreditLimit") = dr.Item("CreditLimit") * dr.Item("ExchangeRate")
                        Next
                    End If
                End If
            End If

            ' The currency symbol parameter follows the same comparison: the invoice's own symbol
            ' when the currencies differ, the session's otherwise.
            If Not CurrencyID.Equals(cSession.CurrencyID) Then
                arrDiscreteValues(5).Value = currencySymbol
            Else
                arrDiscreteValues(5).Value = cSession.CurrencySymbol
            End If


            ' Maps layout numbers 1 to 6 to report classes; 1, 2 and 5 have discount variants
            ' chosen by the channel flag, and 4 depends on whether the invoice is a sale or a
            ' credit note.
            Select Case InvoicePrintVerions

                Case 1

                    If bSiteChannelAvailForDiscount = False Then
                        obj = New Calritro.Reports.rptInvoice
                    Else
                        obj = New Calritro.Reports.rptInvoiceWithDiscount
                    End If

                    ' The restocking box and text are hidden first and shown only if some line has
                    ' a negative Quantity; for example, lines with quantities 2 and -1 show them,
                    ' and lines with 2 and 1 do not.
                    Dim boxRestocking As CrystalDecisions.CrystalReports.Engine.BoxObject = obj.Section2.ReportObjects.Item("boxRestocking")
                    Dim txtRestocking As CrystalDecisions.CrystalReports.Engine.TextObject = obj.Section2.ReportObjects.Item("txtRestocking")
                    boxRestocking.ObjectFormat.EnableSuppress = True
                    txtRestocking.ObjectFormat.EnableSuppress = True

                    Dim drNegatives As DataRow() = ds.Tables(0).Select("Quantity < 0")

                    If drNegatives.Length > 0 Then
                        boxRestocking.ObjectFormat.EnableSuppress = False
                        txtRestocking.ObjectFormat.EnableSuppress = False
                    End If

                Case 2

                    If bSiteChannelAvailForDiscount = False Then
                        obj = New Calritro.Reports.rptInvoiceAlternateFormat1
                    Else
                        obj = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat1
                    End If

                    ' Layouts 2 and 5 mark restocking with two lines instead, using the same
                    ' negative-quantity rule.
                    Dim line1 As CrystalDecisions.CrystalReports.Engine.LineObject = obj.Section2.ReportObjects.Item("lnRestok1")
                    Dim line2 As CrystalDecisions.CrystalReports.Engine.LineObject = obj.Section2.ReportObjects.Item("lnRestok2")
                    line1.ObjectFormat.EnableSuppress = True
                    line2.ObjectFormat.EnableSuppress = True

                    Dim qr As DataRow() = ds.Tables(0).Select("Quantity < 0")

                    If qr.Length > 0 Then
                        line1.ObjectFormat.EnableSuppress = False
                        line2.ObjectFormat.EnableSuppress = False
                    End If

                Case 3

                    obj = New Calritro.Reports.rptInvoicePrePrinted_01

                Case 4

                    If invoiceTypeID = enumTransactionType.saleInvoice Then
                        obj = New Calritro.Reports.rptInvoicePrePrinted_02
                    Else
                        obj = New Calritro.Reports.crptCreditNotePrePrinted_01
                    End If

                Case 5

                    If bSiteChannelAvailForDiscount = False Then
                        obj = New Calritro.Reports.rptInvoiceAlternateFormat2
                    Else
                        obj = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat2
                    End If

                    Dim line1 As CrystalDecisions.CrystalReports.Engine.LineObject = obj.Section2.ReportObjects.Item("lnRestok1")
                    Dim line2 As CrystalDecisions.CrystalReports.Engine.LineObject = obj.Section2.ReportObjects.Item("lnRestok2")
                    line1.ObjectFormat.EnableSuppress = True
                    line2.ObjectFormat.EnableSuppress = True

                    Dim qr As DataRow() = ds.Tables(0).Select("Quantity < 0")

                    If qr.Length > 0 Then
                        line1.ObjectFormat.EnableSuppress = False
                        line2.ObjectFormat.EnableSuppress = False
                    End If

                Case 6

                    obj = New Calritro.Reports.rptInvoiceAlternateFormat4

            End Select

            ' Binds each layout's subreports: the logo subreports get the company table, layout
            ' 3's VAT code list gets the invoice lines, and layout 6 gets the logged-in site table
            ' for its header and footer logos. A subreport name that does not resolve throws and
            ' ends in the Catch block.
            Select Case InvoicePrintVerions

                Case 1

                    obj.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))

                Case 2, 4, 5
                    obj.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

                Case 3
                    obj.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(ds.Tables(0))

                Case 6
                    obj.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                    obj.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
            End Select

            ' The main data source and the named parameters are set on the chosen report object;
            ' the parameter names must exist in that report definition.
            obj.SetDataSource(ds.Tables(0))

            obj.ParameterFields("CompanyName").CurrentValues.Add(arrDiscreteValues(0))
            obj.ParameterFields("CompanyRegistration").CurrentValues.Add(arrDiscreteValues(2))
            obj.ParameterFields("SiteName").CurrentValues.Add(arrDiscreteValues(3))
            obj.ParameterFields("ApplicationName").CurrentValues.Add(arrDiscreteValues(4))
            obj.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(arrDiscreteValues(5))
            obj.ParameterFields("VatRegNumber").CurrentValues.Add(arrDiscreteValues(6))
            obj.ParameterFields("CompanyRegNumber").CurrentValues.Add(arrDiscreteValues(7))
            obj.ParameterFields("VatText").CurrentValues.Add(arrDiscreteValues(8))
            obj.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(arrDiscreteValues(9))

            ' Only layout 5 was given an eleventh slot, so only it receives bLogoNotRequired.
            If InvoicePrintVerions = 5 Then
                obj.ParameterFields("bLogoNotRequired").CurrentValues.Add(arrDiscreteValues(10))
            End If

            SetImageSize(obj)

            If Not IsDBNull(dsInv.Tables("tblInvoice").Rows(0).Item("CustomerID")) Then

                ' Credentials from the session are attached to the web service before the customer
                ' lookup call.
                Dim objA As New ws.cSalestarAuthentication
                objA.UserName = cSession.UserName
                objA.Password = cSession.Password
                oWS.cSalestarAuthenticationValue = objA

                Dim dsc As DataSet = oWS.CustomerListAll(dsInv.Tables("tblInvoice").Rows(0).Item("CustomerID"), cSession.DealerCode)

                ' IsNumeric keeps CInt away from null or non-numeric values; when the preferred
                ' send method is 3, the invoice is exported and mailed instead of printed.
                If IsNumeric(dsc.Tables(0).Rows(0).Item("PreferredInvoiceSendMethodID")) AndAlso CInt(dsc.Tables(0).Rows(0).Item("PreferredInvoiceSendMethodID")) = 3 Then
                    ' Despite its name, this holds a fixed path in the application's startup
                    ' folder, so each export overwrites the same INV.pdf.
                    Dim timeStamp As String = System.Windows.Forms.Application.StartupPath.ToString & "\INV.pdf"
                    obj.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, timeStamp)

                    If Not IsDBNull(dsInv.Tables("tblInvoice").Rows(0).Item("CustomerID")) Then

                        ' A copy of the print data is merged into the customer set so the mailer
                        ' receives customer and invoice data together along with the PDF path.
                        dsc.Merge(ds.Copy)
                        Dim cMailer As New cMail
                        cMailer.Send(cMail.enumMailType.salesInvoice, dsc, False, timeStamp, "", Nothing, "", Nothing, "", False, False, "", False)

                        ' Leaves before printing; Finally still closes and disposes the report.
                        Exit Sub
                    End If
                End If

            End If

            workInit.ShowProgress("Printing invoice...")

            ' Printer, paper size and copies are applied just before printing; start and end pages
            ' of 0 print all pages, collated.
            obj.PrintOptions.PrinterName = printerName
            obj.PrintOptions.PaperSize = CrystalDecisions.[Shared].PaperSize.PaperA4

            obj.PrintToPrinter(PrintCopies, True, 0, 0)

' Both the customizable and the built-in print paths meet here to stop the progress indicator.
PrintDone:
            workInit.StopProg()

        Catch ex As Exception

            ' Any exception, including missing columns or settings as well as printer faults, ends
            ' in the same message and is not rethrown.
            workInit.StopProg()
            mCommon.MsgBox("Printing process generated an error." & vbNewLine & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, "salestar connect")

        Finally
            ' Runs on every path, including the mail exit, and releases the report only when a
            ' built-in layout was created.
            If obj IsNot Nothing Then
                obj.Close()
                obj.Dispose()
            End If
        End Try

    End Sub

#End Region

End Class
