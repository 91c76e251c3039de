' Reprints a sale invoice or credit note by exporting it to PDF. ExportInvoiceToDisk loads the
' invoice rows through GetInvoicePrint and converts their money columns into the application
' currency when the invoice used another one. It then takes one of two routes. If a customisable
' template is configured for the invoice's channel, that template is shown in a PDF viewer and the
' file is then deleted. Otherwise a standard report class, chosen from system settings, is
' exported to INVOICE.pdf in the application folder. Both routes read settings, company, site and
' channel data from the shared session object cSession.
Option Compare Text

#Region " Imports "

Imports System.IO
Imports Calritro.Reports
Imports Calritro.View.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports callarel.mCommon
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports System.Web
Imports Calritro.View.Utility

#End Region

Partial Public Class frmSaleReprint
    Inherits frmBase

#Region " Methods"

#Region "Export Invoice"
    ''' <summary>
    ''' Export the invoice as a PDF file
    ''' </summary>
    Private Sub ExportInvoiceToDisk(ByVal iInvoiceID As Integer)
        ' Stays 0 when there are no invoice rows. It is compared with the session currency again
        ' when the currency symbol parameter is chosen, so the price conversion and the symbol
        ' choice rest on the same test.
        Dim nCurrencyID As Integer
        Dim strSymbol As String = ""
        Dim dsInvoice As DataSet = GetInvoicePrint(iInvoiceID)
        Dim iInvoiceType As Integer
        Dim iInvoiceReportTypeID As Integer
        ' Declared as Object so that any of the report classes can be assigned and their Section2,
        ' OpenSubreport and ParameterFields members reached late-bound; the export step casts it
        ' back to the concrete class.
        Dim crptRep As Object
        ' Slots bound to parameters: 0 company name, 2 registration text, 3 logged-in site name, 4
        ' application name, 5 currency symbol, 6 VAT number, 7 company number, 8 VAT label, 9
        ' setting 120, and 10 only for layout 5.
        Dim infos() As ParameterDiscreteValue
        Dim sCompanyName, sSiteAddress, sSiteName As String
        Dim sCompanyRegNumber, sVatRegNumber As String
        Dim bDisplayDiscount As Boolean
        Dim bDisplayBarcodeNImageInInvoice As Boolean = False

        If Not dsInvoice Is Nothing AndAlso dsInvoice.Tables.Count > 0 Then


            'check the currency of the invoice with the application currency
            'if that is different in the invoice, then convert the prices to application currency

            If dsInvoice.Tables(0).Rows.Count > 0 Then

                ' The first row alone decides the currency and symbol for the whole invoice.
                nCurrencyID = dsInvoice.Tables(0).Rows(0)("CurrencyID")
                strSymbol = dsInvoice.Tables(0).Rows(0)("CurrenySymBol")
                If Not nCurrencyID.Equals(cSession.CurrencyID) Then

                    ' Each row is converted with its own ExchangeRate; for example a ProductPrice
                    ' of 10 at rate 1.2 becomes 12. The change is made in the dataset itself, so
                    ' both the custom template and the standard report below receive converted
                    ' amounts.
                    For Each dr As DataRow In dsInvoice.Tables(0).Rows

                        dr("ProductPrice") = dr("ProductPrice") * dr("ExchangeRate")
                        dr("LineDiscount") = dr("LineDiscount") * dr("ExchangeRate")
                        dr("LineTax") = dr("LineTax") * dr("ExchangeRate")
                        dr("LineAmount") = dr("LineAmount") * dr("ExchangeRate")
                        dr("PaidAmount") = dr("PaidAmount") * dr("ExchangeRate")
                        dr("LineRestockingFee") = dr("LineRestockingFee") * dr("ExchangeRate")
                        dr("CreditLimit") = dr("CreditLimit") * dr("ExchangeRate")

                    Next

                End If

            End If

        End If
        ''-Customised Format - for preprinted invoice,sticker printing

        If Not dsInvoice Is Nothing AndAlso dsInvoice.Tables.Contains("tblInvoice") AndAlso dsInvoice.Tables("tblInvoice").Rows.Count > 0 Then
            If Not cSession.dsSiteChannels Is Nothing Then
                ' A null ChannelID2 becomes channel 0, which can then only match configuration
                ' rows for channel 0.
                Dim iChannel As Integer = CInt(IIf(IsDBNull(dsInvoice.Tables("tblInvoice").Rows(0)("ChannelID2")), 0, dsInvoice.Tables("tblInvoice").Rows(0)("ChannelID2")))
                ' Only entries with CustomizableReportTypeID 1 are considered, and when several
                ' match, the first one is used.
                Dim siteChannels() As DataRow = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & iChannel & " and CustomizableReportTypeID = 1")
                If siteChannels.Length > 0 Then
                    Dim nCustomizableReportTemplateID As Integer = Integer.Parse(IIf(IsDBNull(siteChannels(0)("CustomizableReportTemplateID")), 0, siteChannels(0)("CustomizableReportTemplateID")))
                    Dim nCustomizableReportTypeID As Integer = Integer.Parse(IIf(IsDBNull(siteChannels(0)("CustomizableReportTypeID")), 0, siteChannels(0)("CustomizableReportTypeID")))
                    If Not (nCustomizableReportTemplateID = 0) Then
                        Dim dsfinal As New DataSet()
                        Dim dtmain As DataTable = dsInvoice.Tables(0)
                        Dim dtMovement As DataTable = dsInvoice.Tables(0)
                        ' dtmain and dtMovement are both Tables(0). After the first merge, the
                        ' copy named tblInvoice is renamed tblMain, so the second merge finds no
                        ' table of that name and adds a fresh tblInvoice. dsfinal therefore holds
                        ' the same rows under both names. The rename expects the first table to be
                        ' the one named tblInvoice.
                        dsfinal.Merge(dtmain)
                        dsfinal.Tables("tblInvoice").TableName = "tblMain"
                        dsfinal.Merge(dtMovement)
                        Dim pdfgentorepath = ""
                        ' The viewer opens whatever path pdfgentorepath holds after this call. The
                        ' Return below skips the standard export entirely, so no INVOICE.pdf is
                        ' written on this route.
                        PrintCustomizableReport(dsfinal, nCustomizableReportTemplateID, nCustomizableReportTypeID, iChannel, 0, True, pdfgentorepath, "", False, "", False)
                        Dim fpviewer As New Calritro.View.Common.frmPDFViewer
                        fpviewer.FilePath = pdfgentorepath
                        fpviewer.StartPosition = FormStartPosition.CenterParent
                        fpviewer.ShowDialog()
                        fpviewer.Dispose()
                        ' Runs only after the modal viewer has closed, so the generated PDF exists
                        ' just for the viewing.
                        System.IO.File.Delete(pdfgentorepath)
                        Return
                    End If
                    ' When the template ID is 0, the standard layout below is exported.
                End If
            End If
        End If

        ' Type 1 (invoice) is the default used when there is no row to read InvoiceTypeID from.
        iInvoiceType = 1
        Dim frmReportViewer As New frmReportViewer
        Dim bPrintSiteOnInvoice As Boolean = False
        ' Settings are found by SystemSettingID, and a missing row leaves the flag False. Setting
        ' 116 only reaches the report as bLogoNotRequired in layout 5.
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
            bPrintSiteOnInvoice = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0)("Value"), Boolean)
        End If

        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
            bDisplayBarcodeNImageInInvoice = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0)("Value"), Boolean)
        End If
        Call GetComapnyDetails(sCompanyName, sSiteName, sSiteAddress)
        If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
            With cSession.CompanyData.Tables(0).Rows(0)
                sCompanyRegNumber = IIf(IsDBNull(.Item("CompanyRegNumber")), "", .Item("CompanyRegNumber"))
                ' With ConsiderSiteAsCompany on, the VAT number comes from the logged-in site
                ' instead of the company row. The company registration number is taken from the
                ' company row in both cases.
                If mCommon.ConsiderSiteAsCompany Then
                    sVatRegNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    sVatRegNumber = IIf(IsDBNull(.Item("VatRegNumber")), "", .Item("VatRegNumber"))
                End If
            End With
        Else
            ' Without company data, both registration numbers fall back to empty strings.
            sCompanyRegNumber = ""
            sVatRegNumber = ""
        End If

        If Not dsInvoice Is Nothing AndAlso dsInvoice.Tables(0).Rows.Count > 0 Then
            iInvoiceType = dsInvoice.Tables(0).Rows(0).Item("InvoiceTypeID")
        End If
        ' The layout id comes from setting 48 for type 1 and setting 81 for type 2, and defaults
        ' to 1 when the setting is absent. Any other invoice type leaves iInvoiceReportTypeID at
        ' 0, which matches no layout below.
        If iInvoiceType = 1 Then
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                iInvoiceReportTypeID = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value"), Integer)
            Else
                iInvoiceReportTypeID = 1
            End If
        Else
            If iInvoiceType = 2 Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0 Then
                    iInvoiceReportTypeID = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0)("Value"), Integer)
                Else
                    iInvoiceReportTypeID = 1
                End If
            End If
        End If
        ' ReDim to upper bound 10 gives 11 slots for layout 5, which takes the extra
        ' bLogoNotRequired parameter; every other layout gets slots 0 to 9.
        If iInvoiceReportTypeID = 5 Then
            ReDim infos(10)
        Else
            ReDim infos(9)
        End If

        infos(0) = New ParameterDiscreteValue()
        infos(1) = New ParameterDiscreteValue()
        infos(2) = New ParameterDiscreteValue()
        infos(3) = New ParameterDiscreteValue()
        infos(4) = New ParameterDiscreteValue()
        infos(5) = New ParameterDiscreteValue()
        infos(6) = New ParameterDiscreteValue()
        infos(7) = New ParameterDiscreteValue()
        infos(8) = New ParameterDiscreteValue()
        infos(9) = New ParameterDiscreteValue()
        If iInvoiceReportTypeID = 5 Then
            infos(10) = New ParameterDiscreteValue()
        End If
        infos(0).Value = sCompanyName
        infos(1).Value = sSiteName
        ' The site address comes from the invoice's first row, with DBNull becoming an empty
        ' string.
        Dim sSiteAddress1 As String = IIf(IsDBNull(dsInvoice.Tables(0).Rows(0)("SiteAddress")), "", dsInvoice.Tables(0).Rows(0)("SiteAddress"))
        ' Only layout 2 or 5 together with setting 63 put the site address into slot 2; every
        ' other combination puts the site name there. For example, layout 5 with setting 63 off
        ' shows the site name. Slot 2 feeds the CompanyRegistration parameter.
        Dim BarcodeNImage As Boolean = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=63").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=63")(0)("Value"))
        If iInvoiceReportTypeID = 2 And BarcodeNImage Then
            infos(2).Value = sSiteAddress1
        ElseIf iInvoiceReportTypeID = 5 And BarcodeNImage Then
            infos(2).Value = sSiteAddress1
        Else
            infos(2).Value = sSiteName
        End If

        infos(3).Value = cSession.LogedInSiteName
        infos(4).Value = "calritro connect"

        ' When the invoice currency differs from the session currency, the symbol read from the
        ' invoice row is passed; otherwise the session's own symbol is used.
        If Not nCurrencyID.Equals(cSession.CurrencyID) Then
            infos(5).Value = strSymbol
        Else
            infos(5).Value = cSession.CurrencySymbol
        End If

        infos(6).Value = sVatRegNumber
        infos(7).Value = sCompanyRegNumber
        infos(8).Value = mCommon.sVATText
        infos(9).Value = bDisplayBarcodeNImageInInvoice
        If iInvoiceReportTypeID = 5 Then
            'If field bLogoNotRequired is true then do not display the logo
            infos(10).Value = bPrintSiteOnInvoice
        End If

        ' The channel is read again from Tables(0) here, apart from the custom template check,
        ' with null again mapping to 0.
        Dim iChannel2 As Integer = 0
        If Not dsInvoice Is Nothing AndAlso dsInvoice.Tables(0).Rows.Count > 0 Then
            iChannel2 = CInt(IIf(IsDBNull(dsInvoice.Tables(0).Rows(0)("ChannelID2")), 0, dsInvoice.Tables(0).Rows(0)("ChannelID2")))
        End If
        ' bDisplayDiscount picks the discount variant of layouts 1, 2 and 5. It stays False when
        ' the channel has no row or the bDisplayInvoiceDiscount column is null.
        If (Not cSession.dsSiteChannels Is Nothing AndAlso Not cSession.dsSiteChannels.Tables(0) Is Nothing AndAlso cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannel2).Length > 0) Then
            bDisplayDiscount = CBool(IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannel2)(0)("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannel2)(0)("bDisplayInvoiceDiscount")))
        Else
            bDisplayDiscount = False
        End If

        ' Layouts 1, 2 and 5 start with their restocking objects hidden and show them only when at
        ' least one line has a negative Quantity. An invoice with only positive quantities
        ' therefore never shows them.
        Select Case iInvoiceReportTypeID
            Case 1
                If bDisplayDiscount = False Then
                    crptRep = New rptInvoice
                Else
                    crptRep = New rptInvoiceWithDiscount
                End If
                Dim crbox As BoxObject
                Dim crtext As TextObject

                crbox = crptRep.Section2.ReportObjects.Item("boxRestocking")
                crtext = crptRep.Section2.ReportObjects.Item("txtRestocking")
                crbox.ObjectFormat.EnableSuppress = True
                crtext.ObjectFormat.EnableSuppress = True
                Dim results() As DataRow = dsInvoice.Tables(0).Select("Quantity < 0")
                If results.Length > 0 Then crbox.ObjectFormat.EnableSuppress = False : crtext.ObjectFormat.EnableSuppress = False
            Case 2
                If bDisplayDiscount = False Then
                    crptRep = New rptInvoiceAlternateFormat1
                Else
                    crptRep = New rptInvoiceWithDiscountAlternateFormat1
                End If
                Dim lnRestok1 As LineObject
                Dim lnRestok2 As LineObject
                lnRestok1 = crptRep.Section2.ReportObjects.Item("lnRestok1")
                lnRestok2 = crptRep.Section2.ReportObjects.Item("lnRestok2")
                lnRestok1.ObjectFormat.EnableSuppress = True
                lnRestok2.ObjectFormat.EnableSuppress = True
                Dim results() As DataRow = dsInvoice.Tables(0).Select("Quantity < 0")
                If results.Length > 0 Then lnRestok1.ObjectFormat.EnableSuppress = False : lnRestok2.ObjectFormat.EnableSuppress = False

            Case 3
                crptRep = New rptInvoicePrePrinted_01
            Case 4
                ' In layout 4, the credit note form is used for every invoice type other than 1.
                If iInvoiceType = 1 Then
                    crptRep = New rptInvoicePrePrinted_02
                Else
                    crptRep = New crptCreditNotePrePrinted_01
                End If
            Case 5
                If bDisplayDiscount = False Then
                    crptRep = New rptInvoiceAlternateFormat2
                Else
                    crptRep = New rptInvoiceWithDiscountAlternateFormat2
                End If
                Dim lnRestok1 As LineObject
                Dim lnRestok2 As LineObject
                lnRestok1 = crptRep.Section2.ReportObjects.Item("lnRestok1")
                lnRestok2 = crptRep.Section2.ReportObjects.Item("lnRestok2")
                lnRestok1.ObjectFormat.EnableSuppress = True
                lnRestok2.ObjectFormat.EnableSuppress = True
                Dim results() As DataRow = dsInvoice.Tables(0).Select("Quantity < 0")
                If results.Length > 0 Then lnRestok1.ObjectFormat.EnableSuppress = False : lnRestok2.ObjectFormat.EnableSuppress = False
            Case 6
                crptRep = New rptInvoiceAlternateFormat4

        End Select

        ' Each layout fills its subreport by name. Layout 1 and layouts 2, 4 and 5 get company
        ' data for their logo subreports, layout 3 gets the invoice lines for its VAT code list,
        ' and layout 6 gets the logged-in site row for both its header and footer logos.
        Select Case iInvoiceReportTypeID
            Case 1
                crptRep.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))


            Case 2, 4, 5
                crptRep.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))


            Case 3
                crptRep.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(dsInvoice.Tables(0))
            Case 6
                crptRep.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                crptRep.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
        End Select

        ' Each named parameter must exist in the chosen report class. bLogoNotRequired is added
        ' only for layout 5, matching the extra slot allocated earlier.
        crptRep.SetDataSource(dsInvoice.Tables(0))
        crptRep.ParameterFields("CompanyName").CurrentValues.Add(infos(0))
        crptRep.ParameterFields("CompanyRegistration").CurrentValues.Add(infos(2))
        crptRep.ParameterFields("SiteName").CurrentValues.Add(infos(3))
        crptRep.ParameterFields("ApplicationName").CurrentValues.Add(infos(4))
        crptRep.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(infos(5))
        crptRep.ParameterFields("VatRegNumber").CurrentValues.Add(infos(6))
        crptRep.ParameterFields("CompanyRegNumber").CurrentValues.Add(infos(7))
        crptRep.ParameterFields("VatText").CurrentValues.Add(infos(8))
        crptRep.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(infos(9))
        If iInvoiceReportTypeID = 5 Then
            crptRep.ParameterFields("bLogoNotRequired").CurrentValues.Add(infos(10))
        End If
        ' The file name is fixed in the startup folder, so each export overwrites the previous
        ' INVOICE.pdf.
        Dim file As String = Application.StartupPath.ToString & "\" & "INVOICE.pdf"
        ' This Select has to mirror the construction choice above, with the same bDisplayDiscount
        ' and iInvoiceType tests, because each CType targets the exact class created there. A
        ' mismatch would throw at the cast.
        Select Case iInvoiceReportTypeID

            Case 1
                If bDisplayDiscount = False Then
                    CType(crptRep, rptInvoice).ExportToDisk(ExportFormatType.PortableDocFormat, file)
                Else
                    CType(crptRep, rptInvoiceWithDiscount).ExportToDisk(ExportFormatType.PortableDocFormat, file)
                End If
            Case 2
                If bDisplayDiscount = False Then
                    CType(crptRep, rptInvoiceAlternateFormat1).ExportToDisk(ExportFormatType.PortableDocFormat, file)
                Else
                    CType(crptRep, rptInvoiceWithDiscountAlternateFormat1).ExportToDisk(ExportFormatType.PortableDocFormat, file)
                End If
            Case 3
                CType(crptRep, rptInvoicePrePrinted_01).ExportToDisk(ExportFormatType.PortableDocFormat, file)
            Case 4
                If iInvoiceType = 1 Then
                    CType(crptRep, rptInvoicePrePrinted_02).ExportToDisk(ExportFormatType.PortableDocFormat, file)
                Else
                    CType(crptRep, crptCreditNotePrePrinted_01).ExportToDisk(ExportFormatType.PortableDocFormat, file)
                End If
            Case 5
                If bDisplayDiscount = False Then
                    CType(crptRep, rptInvoiceAlternateFormat2).ExportToDisk(ExportFormatType.PortableDocFormat, file)
                Else
                    CType(crptRep, rptInvoiceWithDiscountAlternateFormat2).ExportToDisk(ExportFormatType.PortableDocFormat, file)
                End If
            Case 6
                CType(crptRep, rptInvoiceAlternateFormat4).ExportToDisk(ExportFormatType.PortableDocFormat, file)
        End Select
        ' Calling through the ReportDocument base lets one Close and Dispose pair cover every
        ' layout and release the report engine's resources once the PDF is written.
        CType(crptRep, ReportDocument).Close()
        CType(crptRep, ReportDocument).Dispose()
    End Sub
#End Region

#End Region

End Class
