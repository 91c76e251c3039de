' Shows a reprint preview of one sale invoice. The invoice dataset is fetched first, and its money
' columns are converted by each row's exchange rate when the invoice currency differs from the
' session currency. If the invoice's channel has a customizable invoice template, that template is
' rendered to a PDF file, shown in a modal viewer, deleted, and the method returns. Otherwise a
' Crystal Reports class is chosen from system settings by invoice type and the channel's discount
' flag. Its subreports and parameters are then filled, it is shown modally, and it is closed and
' disposed.
Imports Calritro.View.Common
Imports calritro.cardtransaction
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmSaleReprint
    Inherits frmBase

    ''' <summary>
    ''' Control takes one of two paths: the template PDF path, which exits early, or the Crystal
    ''' report path that follows it.
    ''' </summary>
    Private Sub PreviewInvoice(ByVal iInvoiceID As Integer)
        Dim RepotTypeID As Integer
        Dim dsInvoice As DataSet = GetInvoicePrint(iInvoiceID)

        Dim iCurrencyID As Integer
        Dim sCurrencyCode As String = ""
        ' The currency fields are read only from the first row, so every row is assumed to share
        ' one currency; with no rows, iCurrencyID stays 0.
        If dsInvoice IsNot Nothing AndAlso dsInvoice.Tables.Count > 0 AndAlso dsInvoice.Tables(0).Rows.Count > 0 Then
            iCurrencyID = dsInvoice.Tables(0).Rows(0).Item("CurrencyID")
            sCurrencyCode = dsInvoice.Tables(0).Rows(0).Item("CurrenySymBol")

            ' When the currencies match, amounts are left as stored. Otherwise each amount is
            ' multiplied by its own row's rate, so a ProductPrice of 10 with an ExchangeRate of
            ' 1.5 becomes 15.
            If iCurrencyID.Equals(cSession.CurrencyID) = False Then
                For Each row As DataRow In dsInvoice.Tables(0).Rows
                    row("ProductPrice") = row("ProductPrice") * row("ExchangeRate")
                    row("LineDiscount") = row("LineDiscount") * row("ExchangeRate")
                    row("LineTax") = row("LineTax") * row("ExchangeRate")
                    row("LineAmount") = row("LineAmount") * row("ExchangeRate")
                    row("PaidAmount") = row("PaidAmount") * row("ExchangeRate")
                    row("LineRestockingFee") = row("LineRestockingFee") * row("ExchangeRate")
                    row("CreditLimit") = row("CreditLimit") * row("ExchangeRate")
                Next
            End If
        End If

        ' The template path needs the table named tblInvoice to have rows and needs the session's
        ' site channels to be loaded.
        If dsInvoice IsNot Nothing AndAlso dsInvoice.Tables.Contains("tblInvoice") AndAlso dsInvoice.Tables("tblInvoice").Rows.Count > 0 Then
            If cSession.dsSiteChannels IsNot Nothing Then
                ' A null ChannelID2 becomes channel 0. For channel 3 the filter below reads
                ' "ChannelID = 3 and CustomizableReportTypeID = 1", so only type-1 templates are
                ' matched.
                Dim iReportID As Integer = IIf(IsDBNull(dsInvoice.Tables("tblInvoice").Rows(0)("ChannelID2")), 0, dsInvoice.Tables("tblInvoice").Rows(0)("ChannelID2"))
                Dim drSelectedTemplatesForPreview As DataRow() = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & iReportID & " and CustomizableReportTypeID = " & 1)
                If drSelectedTemplatesForPreview.Length > 0 Then
                    ' If several template rows match, only the first is used. A null template ID
                    ' becomes 0, which sends control to the Crystal path below.
                    Dim iTemplateID As Integer = Integer.Parse(IIf(IsDBNull(drSelectedTemplatesForPreview(0).Item("CustomizableReportTemplateID")), 0, drSelectedTemplatesForPreview(0).Item("CustomizableReportTemplateID")))
                    Dim iReportTypeID As Integer = Integer.Parse(IIf(IsDBNull(drSelectedTemplatesForPreview(0).Item("CustomizableReportTypeID")), 0, drSelectedTemplatesForPreview(0).Item("CustomizableReportTypeID")))

                    If Not iTemplateID = 0 Then
                        Dim ds As DataSet = New DataSet
                        Dim dtTable As DataTable
                        dtTable = dsInvoice.Tables(0)
                        Dim dtTable1 As DataTable
                        dtTable1 = dsInvoice.Tables(0)

                        ' The same table is merged twice, and the rename in between matters. The
                        ' first copy becomes tblMain, and the second merge then adds a fresh
                        ' tblInvoice instead of folding into the first, so ds holds the same rows
                        ' under both names.
                        ds.Merge(dtTable)
                        ds.Tables("tblInvoice").TableName = "tblMain"
                        ds.Merge(dtTable1)
                        Dim filepath As String = ""
                        ' filepath starts empty and is read afterwards by the viewer and by
                        ' File.Delete.
                        Common.PrintCustomizableReport(ds, iTemplateID, iReportTypeID, iReportID, 0, True, filepath, "", False, "", False)

                        Dim ofrm As frmPDFViewer = New frmPDFViewer()
                        ofrm.FilePath = filepath
                        ofrm.StartPosition = FormStartPosition.CenterParent
                        ofrm.ShowDialog()
                        ofrm.Dispose()
                        ' ShowDialog blocks until the viewer closes, so the temporary PDF is
                        ' deleted only after it has been displayed.
                        System.IO.File.Delete(filepath)

                        ' Once the template PDF has been shown, the method returns here.
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' From here on, the invoice is printed through a built-in Crystal report, with the layout
        ' chosen by RepotTypeID.
        Dim iInvoiceType As Integer = 1
        Dim clsReport As frmReportViewer = New frmReportViewer
        Dim bLogoNotRequired As Boolean = False
        ' Settings 116 and 120 are converted to Boolean. Each keeps its default of False when the
        ' setting row is absent.
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
            bLogoNotRequired = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0).Item("Value")
        End If
        Dim bDisplayFooterSiteLogo As Boolean
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
            bDisplayFooterSiteLogo = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0).Item("Value")
        End If

        Dim sCompanyName As String
        Dim sCompanyAddress As String
        Dim sCompanyContact As String
        GetComapnyDetails(sCompanyName, sCompanyAddress, sCompanyContact)

        Dim sRegNumber As String
        Dim sVatNumber As String
        If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
            With cSession.CompanyData.Tables(0).Rows(0)
                sRegNumber = IIf(IsDBNull(.Item("CompanyRegNumber")) = True, "", .Item("CompanyRegNumber"))
                ' The VAT number comes from the logged-in site when sites count as companies, and
                ' from the company row otherwise. Both numbers are empty strings when there is no
                ' company row.
                If mCommon.ConsiderSiteAsCompany Then
                    sVatNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    sVatNumber = IIf(IsDBNull(.Item("VatRegNumber")) = True, "", .Item("VatRegNumber"))
                End If
            End With
        Else
            sRegNumber = ""
            sVatNumber = ""
        End If

        If dsInvoice IsNot Nothing AndAlso dsInvoice.Tables(0).Rows.Count > 0 Then
            iInvoiceType = dsInvoice.Tables(0).Rows(0).Item("InvoiceTypeID")
        End If

        ' Invoice type 1 takes its layout from setting 48, and type 2 from setting 81. Either one
        ' falls back to layout 1 when its setting is missing.
        If iInvoiceType = 1 Then
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                RepotTypeID = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0).Item("Value")
            Else
                RepotTypeID = 1
            End If
        ElseIf iInvoiceType = 2 Then
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0 Then
                RepotTypeID = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0).Item("Value")
            Else
                RepotTypeID = 1
            End If
        End If

        Dim crParam() As ParameterDiscreteValue
        ' ReDim gives an upper bound, so (10) creates 11 slots and (9) creates 10. Layout 5 needs
        ' the extra slot for the bLogoNotRequired parameter.
        If RepotTypeID = 5 Then
            ReDim crParam(10)
        Else
            ReDim crParam(9)
        End If

        crParam(0) = New ParameterDiscreteValue()
        crParam(1) = New ParameterDiscreteValue()
        crParam(2) = New ParameterDiscreteValue()
        crParam(3) = New ParameterDiscreteValue()
        crParam(4) = New ParameterDiscreteValue()
        crParam(5) = New ParameterDiscreteValue()
        crParam(6) = New ParameterDiscreteValue()
        crParam(7) = New ParameterDiscreteValue()
        crParam(8) = New ParameterDiscreteValue()
        crParam(9) = New ParameterDiscreteValue()

        If RepotTypeID = 5 Then
            crParam(10) = New ParameterDiscreteValue()
        End If

        crParam(0).Value = (sCompanyName)
        crParam(1).Value = (sCompanyAddress)

        Dim bDisplaySiteAddressOnPOSInvoice As Boolean
        ' DBNull site addresses become empty strings before being offered as parameter 2.
        Dim sSiteAddress As String = IIf(IsDBNull(dsInvoice.Tables(0).Rows(0).Item("SiteAddress")) = True, "", dsInvoice.Tables(0).Rows(0).Item("SiteAddress"))

        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=63").Length > 0 Then
            bDisplaySiteAddressOnPOSInvoice = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=63")(0).Item("Value")
        End If
        ' The site address is used only for layouts 2 and 5 when setting 63 is on. For example,
        ' layout 3 with the setting on still shows the company address.
        If RepotTypeID = 2 And bDisplaySiteAddressOnPOSInvoice = True Then
            crParam(2).Value = (sSiteAddress)
        ElseIf RepotTypeID = 5 And bDisplaySiteAddressOnPOSInvoice = True Then
            crParam(2).Value = (sSiteAddress)
        Else
            crParam(2).Value = (sCompanyAddress)
        End If

        crParam(3).Value = (cSession.LogedInSiteName)
        crParam(4).Value = ("calritro connect")

        ' This is the same comparison used for the conversion above, so the printed symbol matches
        ' the currency the amounts are now in.
        If iCurrencyID.Equals(cSession.CurrencyID) = False Then
            crParam(5).Value = (sCurrencyCode)
        Else
            crParam(5).Value = (cSession.CurrencySymbol)
        End If

        crParam(6).Value = (sVatNumber)
        crParam(7).Value = (sRegNumber)

        crParam(8).Value = (mCommon.sVATText)

        crParam(9).Value = (bDisplayFooterSiteLogo)

        If RepotTypeID = 5 Then
            crParam(10).Value = (bLogoNotRequired)
        End If

        Dim iChannel As Integer = 0
        If dsInvoice IsNot Nothing AndAlso dsInvoice.Tables(0).Rows.Count > 0 Then
            ' The channel is read again here because the template path may not have run.
            iChannel = IIf(IsDBNull(dsInvoice.Tables(0).Rows(0)("ChannelID2")), 0, dsInvoice.Tables(0).Rows(0)("ChannelID2"))
        End If

        Dim bTillEnabled As Boolean
        ' The channel's bDisplayInvoiceDiscount flag selects the WithDiscount variant of layouts
        ' 1, 2 and 5. It is False when channels are not loaded, when the channel has no row, or
        ' when the flag is null.
        If Not cSession.dsSiteChannels Is Nothing AndAlso Not cSession.dsSiteChannels.Tables(0) Is Nothing AndAlso cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannel).Length > 0 Then
            bTillEnabled = IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannel)(0).Item("bDisplayInvoiceDiscount")) = True, False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannel)(0).Item("bDisplayInvoiceDiscount"))
        Else
            bTillEnabled = False
        End If

        ' cr is declared as Object, so members such as Section2, OpenSubreport and ParameterFields
        ' are resolved at run time and must exist on whichever report class is chosen.
        Dim cr As Object

        ' Select Case True runs the first case whose condition is true, which here means exactly
        ' one layout per RepotTypeID value.
        Select Case True
            Case (RepotTypeID = 1)
                If bTillEnabled = False Then
                    cr = New Calritro.Reports.rptInvoice
                Else
                    cr = New Calritro.Reports.rptInvoiceWithDiscount
                End If

                ' The restocking box and text start hidden and are shown only when some line has a
                ' negative quantity, such as a returned item.
                Dim boxRestocking As BoxObject = cr.Section2.ReportObjects.Item("boxRestocking")
                Dim txtRestocking As TextObject = cr.Section2.ReportObjects.Item("txtRestocking")
                boxRestocking.ObjectFormat.EnableSuppress = True
                txtRestocking.ObjectFormat.EnableSuppress = True

                Dim drSales() As DataRow = dsInvoice.Tables(0).Select("Quantity < 0")
                If drSales.Length > 0 Then
                    boxRestocking.ObjectFormat.EnableSuppress = False
                    txtRestocking.ObjectFormat.EnableSuppress = False
                End If

            Case (RepotTypeID = 2)
                If bTillEnabled = False Then
                    cr = New Calritro.Reports.rptInvoiceAlternateFormat1
                Else
                    cr = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat1
                End If

                ' Layouts 2 and 5 mark the restocking area with two lines instead of a box, and
                ' use the same negative-quantity rule.
                Dim lnRestok1 As LineObject = cr.Section2.ReportObjects.Item("lnRestok1")
                Dim lnRestok2 As LineObject = cr.Section2.ReportObjects.Item("lnRestok2")
                lnRestok1.ObjectFormat.EnableSuppress = True
                lnRestok2.ObjectFormat.EnableSuppress = True

                Dim drSales() As DataRow = dsInvoice.Tables(0).Select("Quantity < 0")
                If drSales.Length > 0 Then
                    lnRestok1.ObjectFormat.EnableSuppress = False
                    lnRestok2.ObjectFormat.EnableSuppress = False
                End If


            Case (RepotTypeID = 3)
                cr = New Calritro.Reports.rptInvoicePrePrinted_01
            Case (RepotTypeID = 4)
                ' For layout 4, invoice type 1 prints the pre-printed invoice, and any other type
                ' prints the pre-printed credit note.
                If iInvoiceType = 1 Then
                    cr = New Calritro.Reports.rptInvoicePrePrinted_02
                Else
                    cr = New Calritro.Reports.crptCreditNotePrePrinted_01
                End If
            Case (RepotTypeID = 5)
                If bTillEnabled = False Then
                    cr = New Calritro.Reports.rptInvoiceAlternateFormat2
                Else
                    cr = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat2
                End If

                Dim lnRestok1 As LineObject = cr.Section2.ReportObjects.Item("lnRestok1")
                Dim lnRestok2 As LineObject = cr.Section2.ReportObjects.Item("lnRestok2")
                lnRestok1.ObjectFormat.EnableSuppress = True
                lnRestok2.ObjectFormat.EnableSuppress = True

                Dim drSales() As DataRow = dsInvoice.Tables(0).Select("Quantity < 0")
                If drSales.Length > 0 Then
                    lnRestok1.ObjectFormat.EnableSuppress = False
                    lnRestok2.ObjectFormat.EnableSuppress = False
                End If


            Case (RepotTypeID = 6)
                cr = New Calritro.Reports.rptInvoiceAlternateFormat4
        End Select

        ' Layouts 1, 2, 4 and 5 bind their logo subreport to the company data. Layout 3 binds its
        ' VAT code list to the invoice rows. Layout 6 binds both site logo subreports to the
        ' logged-in site.
        Select Case True
            Case (RepotTypeID = 1)
                cr.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))
            Case (RepotTypeID = 2), (RepotTypeID = 4), (RepotTypeID = 5)
                cr.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
            Case (RepotTypeID = 3)
                cr.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(dsInvoice.Tables(0))
            Case (RepotTypeID = 6)
                cr.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                cr.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))

        End Select

        ' Parameters are added by name, so the chosen report must define each one.
        ' bLogoNotRequired is added only for layout 5, matching the slot created for it above.
        cr.SetDataSource(dsInvoice.Tables(0))
        cr.ParameterFields("CompanyName").CurrentValues.Add(crParam(0))
        cr.ParameterFields("CompanyRegistration").CurrentValues.Add(crParam(2))
        cr.ParameterFields("SiteName").CurrentValues.Add(crParam(3))
        cr.ParameterFields("ApplicationName").CurrentValues.Add(crParam(4))
        cr.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(crParam(5))
        cr.ParameterFields("VatRegNumber").CurrentValues.Add(crParam(6))
        cr.ParameterFields("CompanyRegNumber").CurrentValues.Add(crParam(7))
        cr.ParameterFields("VatText").CurrentValues.Add(crParam(8))
        cr.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(crParam(9))
        If RepotTypeID = 5 Then
            cr.ParameterFields("bLogoNotRequired").CurrentValues.Add(crParam(10))
        End If

        ' ShowDialog blocks until the viewer closes. The form and the report are released only
        ' after that, so the report is not closed while it is still being displayed.
        clsReport.crvReport.ReportSource = cr
        clsReport.ShowDialog()
        clsReport.Dispose()
        cr.Close()
        cr.Dispose()
    End Sub

End Class
