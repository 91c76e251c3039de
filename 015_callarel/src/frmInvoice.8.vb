' Shows a preview of an invoice or credit note held in an invoice DataSet, using either a
' customizable template set for the invoice's channel or one of six built-in Crystal Reports
' layouts. When the invoice currency differs from the session currency, money columns are first
' scaled in place by each row's ExchangeRate. If a customizable template is set for the channel, a
' PDF is generated, shown modally and deleted, and the method returns. Otherwise the layout comes
' from a system setting chosen by invoice type, and parameters are built from company, site and
' session data. Subreport and main data sources are then bound, and the report is shown in a modal
' viewer.
Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Web
Imports CrystalDecisions.Shared
Imports Calritro.Reports
Imports BarTender

Partial Public Class frmInvoice : Inherits frmBase


#Region "ReportPrintingFunctions"

    ''' <summary>
    ''' Expects invoice lines in the first table, also named tblInvoice for the customizable path.
    ''' All errors are caught and shown as a message box, and nothing is rethrown. oReportViewForm
    ''' is assigned only after the viewer closes, and that form is disposed straight away.
    ''' </summary>
    Private Sub PrintInvoice(ByVal dsInv As DataSet, Optional ByRef oReportViewForm As frmReportViewer = Nothing)
        'prints invoice document of the selected invoice and opens it for preview

        Try

            Dim sShortCode As String = ""
            ' Declared as Object so each report class can be handled through late binding; members
            ' such as Section2 and OpenSubreport are resolved at run time.
            Dim report As Object
            Dim iChannel As Integer = 0
            ' iDocType starts at 1 so that an invoice without channel data uses the type-1
            ' template setting.
            Dim iDocType As Integer = 1, iCurrencyID As Integer
            Dim iTemplate As Integer
            Dim bDisplayDis As Boolean
            Dim comapnyName As String
            Dim compAddress1 As String
            Dim VATregDetails As String
            Dim bDisplayPaymentTermsOnInvoice As Boolean
            Dim bLogoNotRequired As Boolean

            ' Stays False when setting 116 is absent; its value is passed to the report only for
            ' template 5.
            bLogoNotRequired = False

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
                ' The Value column converts implicitly to Boolean, so the stored value must be
                ' convertible.
                bLogoNotRequired = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0)("Value")
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
                bDisplayPaymentTermsOnInvoice = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0)("Value")
            End If


            ' Invoice fields are read only when the first row has a non-null ChannelID2; otherwise
            ' the channel stays 0, the currency ID 0 and the symbol empty.
            If Not (dsInv Is Nothing) AndAlso dsInv.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(dsInv.Tables(0).Rows(0)("ChannelID2")) Then
                iChannel = dsInv.Tables(0).Rows(0)("ChannelID2")
                iDocType = dsInv.Tables(0).Rows(0)("InvoiceTypeID")
                iCurrencyID = dsInv.Tables(0).Rows(0)("CurrencyID")
                sShortCode = dsInv.Tables(0).Rows(0)("CurrenySymBol")
                ' Rows are changed in place in the caller's DataSet, so passing the same DataSet
                ' again would scale the amounts a second time.
                If Not iCurrencyID.Equals(cSession.CurrencyID) Then

                    For Each drow As DataRow In dsInv.Tables(0).Rows

                        ' Example: ProductPrice 10 with ExchangeRate 1.2 becomes 12, and the other
                        ' money columns scale the same way.
                        drow!ProductPrice = drow!ProductPrice * drow!ExchangeRate
                        drow!LineDiscount = drow!LineDiscount * drow!ExchangeRate
                        drow!LineTax = drow!LineTax * drow!ExchangeRate
                        drow!LineAmount = drow!LineAmount * drow!ExchangeRate
                        drow!PaidAmount = drow!PaidAmount * drow!ExchangeRate
                        drow!LineRestockingFee = drow!LineRestockingFee * drow!ExchangeRate

                        ' CreditLimit is scaled as well, so any report field that uses it shows
                        ' the converted figure.
                        drow!CreditLimit = drow!CreditLimit * drow!ExchangeRate


                    Next

                End If

            End If

            If Not (dsInv Is Nothing) AndAlso dsInv.Tables.Contains("tblInvoice") AndAlso dsInv.Tables("tblInvoice").Rows.Count > 0 Then
                If Not (cSession.dsSiteChannels Is Nothing) Then
                    ' A null channel becomes 0, giving the filter "ChannelID = 0".
                    Dim channelID As Integer = IIf(IsDBNull(dsInv.Tables("tblInvoice").Rows(0)("ChannelID2")), 0, dsInv.Tables("tblInvoice").Rows(0)("ChannelID2"))
                    ' Only customizable report rows of type 1 for this channel count; the first
                    ' match is used.
                    Dim arrdrCustomizableReportSiteChannel As DataRow() = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("CustomizableReportTypeID=1 and ChannelID = " & channelID)
                    If arrdrCustomizableReportSiteChannel.Length > 0 Then
                        Dim customizableReportTemplateID, CustomizableReportTypeID As Integer
                        customizableReportTemplateID = Integer.Parse(IIf(IsDBNull(arrdrCustomizableReportSiteChannel(0)("CustomizableReportTemplateID")), 0, arrdrCustomizableReportSiteChannel(0)("CustomizableReportTemplateID")))
                        CustomizableReportTypeID = Integer.Parse(IIf(IsDBNull(arrdrCustomizableReportSiteChannel(0)("CustomizableReportTypeID")), 0, arrdrCustomizableReportSiteChannel(0)("CustomizableReportTypeID")))
                        ' Exit Sub below runs only when a template is set. A row whose template
                        ' ID is 0 falls through to the standard report.
                        If Not customizableReportTemplateID = 0 Then
                            Dim dsInvCustomized As New DataSet
                            Dim dtInv As DataTable = dsInv.Tables(0)
                            Dim dtOther As DataTable = dsInv.Tables(0)

                            ' Merge adds a copy of the invoice table named tblInvoice, which the
                            ' next line renames to tblMain, so the second merge adds another
                            ' tblInvoice. The new DataSet ends with both tables holding the same
                            ' rows.
                            dsInvCustomized.Merge(dtInv)
                            dsInvCustomized.Tables("tblInvoice").TableName = "tblMain"
                            dsInvCustomized.Merge(dtOther)

                            Dim strFilePath As String = ""
                            ' Code below uses strFilePath as the path of the generated file to
                            ' view and then delete.
                            PrintCustomizableReport(dsInvCustomized, customizableReportTemplateID, CustomizableReportTypeID, dsInv.Tables("tblInvoice").Rows(0)("ChannelID2"), 0, True, strFilePath, sShortCode, False, "", False)
                            Dim frmPDFViewer As New Calritro.View.Common.frmPDFViewer
                            frmPDFViewer.FilePath = strFilePath
                            frmPDFViewer.StartPosition = FormStartPosition.CenterParent
                            frmPDFViewer.ShowDialog()
                            frmPDFViewer.Dispose()
                            ' The file is deleted only after the modal viewer closes; Exit Sub
                            ' then skips the standard Crystal preview.
                            System.IO.File.Delete(strFilePath)
                            Exit Sub
                        End If
                    End If
                End If
            End If

            Dim frm As frmReportViewer = New frmReportViewer


            ' Type 1 reads its template from setting 48 and type 2 from setting 81, and each falls
            ' back to Template1 when the setting is missing. Any other type leaves iTemplate at 0,
            ' which matches none of the template cases below.
            If iDocType = 1 Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                    iTemplate = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value")
                Else
                    iTemplate = Templates.Template1
                End If

            ElseIf iDocType = 2 Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0 Then
                    iTemplate = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0)("Value")
                Else
                    iTemplate = Templates.Template1
                End If
            End If


            ' bDisplayDis selects the with-discount variant for templates 1, 2 and 5; a missing
            ' channel row or a null flag means False.
            If Not (cSession.dsSiteChannels Is Nothing) AndAlso Not (cSession.dsSiteChannels.Tables(0) Is Nothing) AndAlso cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannel).Length > 0 Then
                bDisplayDis = IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannel)(0)("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannel)(0)("bDisplayInvoiceDiscount"))
            Else
                bDisplayDis = False
            End If

            ' comapnyName, compAddress1 and VATregDetails are passed here and used below as
            ' parameter values.
            GetComapnyDetails(comapnyName, compAddress1, VATregDetails)

            Dim companyREGnumber As String
            Dim vatRegNumber As String

            ' With no company row both numbers are empty strings. The VAT number comes from the
            ' logged-in site when sites are treated as companies, otherwise from the company row.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim drComapny As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                companyREGnumber = IIf(IsDBNull(drComapny("CompanyRegNumber")), "", drComapny("CompanyRegNumber"))

                If mCommon.ConsiderSiteAsCompany Then
                    vatRegNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    vatRegNumber = IIf(IsDBNull(drComapny("VatRegNumber")), "", drComapny("VatRegNumber"))
                End If
            Else
                companyREGnumber = ""
                vatRegNumber = ""
            End If

            Dim crParameterField() As ParameterField
            Dim crParameterDiscreteValue() As ParameterDiscreteValue
            ' New X(10) makes 11 slots (0 to 10). Template 5 needs the extra slot for
            ' bLogoNotRequired, and other templates get 10 slots (0 to 9).
            If iTemplate = 5 Then
                crParameterField = New ParameterField(10) {}
                crParameterDiscreteValue = New ParameterDiscreteValue(10) {}
            Else
                crParameterField = New ParameterField(9) {}
                crParameterDiscreteValue = New ParameterDiscreteValue(9) {}
            End If

            Dim crParameterFields As New ParameterFields

            crParameterField(0) = New ParameterField
            crParameterDiscreteValue(0) = New ParameterDiscreteValue

            crParameterField(1) = New ParameterField
            crParameterDiscreteValue(1) = New ParameterDiscreteValue

            crParameterField(2) = New ParameterField
            crParameterDiscreteValue(2) = New ParameterDiscreteValue

            crParameterField(3) = New ParameterField
            crParameterDiscreteValue(3) = New ParameterDiscreteValue

            crParameterField(4) = New ParameterField
            crParameterDiscreteValue(4) = New ParameterDiscreteValue

            crParameterField(5) = New ParameterField
            crParameterDiscreteValue(5) = New ParameterDiscreteValue

            crParameterField(6) = New ParameterField
            crParameterDiscreteValue(6) = New ParameterDiscreteValue

            crParameterField(7) = New ParameterField
            crParameterDiscreteValue(7) = New ParameterDiscreteValue

            crParameterField(8) = New ParameterField
            crParameterDiscreteValue(8) = New ParameterDiscreteValue

            crParameterField(9) = New ParameterField
            crParameterDiscreteValue(9) = New ParameterDiscreteValue

            If iTemplate = 5 Then
                crParameterField(10) = New ParameterField
                crParameterDiscreteValue(10) = New ParameterDiscreteValue
            End If

            crParameterField(0).ParameterFieldName = "CompanyName"
            crParameterDiscreteValue(0).Value = comapnyName
            crParameterField(0).CurrentValues.Add(crParameterDiscreteValue(0))

            crParameterField(1).ParameterFieldName = "CompanyAddress"
            crParameterDiscreteValue(1).Value = compAddress1
            crParameterField(1).CurrentValues.Add(crParameterDiscreteValue(1))

            Dim siteAddress1 As String
            ' Read from the first invoice row, with DBNull giving an empty string.
            siteAddress1 = IIf(IsDBNull(dsInv.Tables(0).Rows(0)("SiteAddress")), "", dsInv.Tables(0).Rows(0)("SiteAddress"))

            Dim bDisplayCompanyRegistrationInvoice As Boolean
            ' Unlike settings 116 and 120, this one is read without an existence check, so a
            ' missing row makes the indexing fail and the Catch shows the message.
            bDisplayCompanyRegistrationInvoice = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=63")(0)("Value")

            ' For templates 2 and 5 with the flag on, CompanyRegistration carries the site
            ' address. In all other cases it carries the company address.
            If iTemplate = 2 And bDisplayCompanyRegistrationInvoice = True Then
                crParameterField(2).ParameterFieldName = "CompanyRegistration"
                crParameterDiscreteValue(2).Value = siteAddress1
                crParameterField(2).CurrentValues.Add(crParameterDiscreteValue(2))
            ElseIf iTemplate = 5 And bDisplayCompanyRegistrationInvoice = True Then
                crParameterField(2).ParameterFieldName = "CompanyRegistration"
                crParameterDiscreteValue(2).Value = siteAddress1
                crParameterField(2).CurrentValues.Add(crParameterDiscreteValue(2))
            Else
                crParameterField(2).ParameterFieldName = "CompanyRegistration"
                crParameterDiscreteValue(2).Value = compAddress1
                crParameterField(2).CurrentValues.Add(crParameterDiscreteValue(2))
            End If


            crParameterField(3).ParameterFieldName = "SiteName"
            crParameterDiscreteValue(3).Value = cSession.LogedInSiteName
            crParameterField(3).CurrentValues.Add(crParameterDiscreteValue(3))

            crParameterField(4).ParameterFieldName = "ApplicationName"
            crParameterDiscreteValue(4).Value = "salestar connect"
            crParameterField(4).CurrentValues.Add(crParameterDiscreteValue(4))

            crParameterField(5).ParameterFieldName = "CustomCurrencySymbol"
            ' A foreign-currency invoice shows its own symbol, matching the amounts converted
            ' above. Otherwise the session symbol is used.
            If Not iCurrencyID.Equals(cSession.CurrencyID) Then
                crParameterDiscreteValue(5).Value = sShortCode
            Else
                crParameterDiscreteValue(5).Value = cSession.CurrencySymbol
            End If

            crParameterField(5).CurrentValues.Add(crParameterDiscreteValue(5))

            crParameterField(6).ParameterFieldName = "VatRegNumber"
            crParameterDiscreteValue(6).Value = vatRegNumber
            crParameterField(6).CurrentValues.Add(crParameterDiscreteValue(6))

            crParameterField(7).ParameterFieldName = "CompanyRegNumber"
            crParameterDiscreteValue(7).Value = companyREGnumber
            crParameterField(7).CurrentValues.Add(crParameterDiscreteValue(7))

            crParameterField(8).ParameterFieldName = "VatText"
            crParameterDiscreteValue(8).Value = mCommon.sVATText
            crParameterField(8).CurrentValues.Add(crParameterDiscreteValue(8))

            crParameterField(9).ParameterFieldName = "bDisplayPaymentTermsOnInvoice"
            ' Comes from setting 120 and stays False when that setting is absent.
            crParameterDiscreteValue(9).Value = bDisplayPaymentTermsOnInvoice
            crParameterField(9).CurrentValues.Add(crParameterDiscreteValue(9))

            If iTemplate = 5 Then
                crParameterField(10).ParameterFieldName = "bLogoNotRequired"
                crParameterDiscreteValue(10).Value = bLogoNotRequired
                crParameterField(10).CurrentValues.Add(crParameterDiscreteValue(10))
            End If

            ' Entries 0 and 2 to 9 go into the collection, plus entry 10 for template 5.
            crParameterFields.Add(crParameterField(0))
            crParameterFields.Add(crParameterField(2))
            crParameterFields.Add(crParameterField(3))
            crParameterFields.Add(crParameterField(4))
            crParameterFields.Add(crParameterField(5))
            crParameterFields.Add(crParameterField(6))
            crParameterFields.Add(crParameterField(7))
            crParameterFields.Add(crParameterField(8))
            crParameterFields.Add(crParameterField(9))
            If iTemplate = 5 Then
                crParameterFields.Add(crParameterField(10))
            End If

            ' The parameter collection is given to the viewer before the report source is set.
            frm.crvReport.ParameterFieldInfo = crParameterFields

            ' ds refers to the same DataSet as dsInv, so the converted amounts are what the report
            ' binds to.
            Dim ds As DataSet = dsInv


            Select Case iTemplate
                Case Templates.Template1
                    'Create an instance of the report document.
                    If (bDisplayDis = False) Then
                        report = New rptInvoice
                    Else
                        report = New rptInvoiceWithDiscount
                    End If

                    ' Both restocking objects are hidden first and shown again only if some line
                    ' has a negative quantity.
                    Dim boxRestocking As CrystalDecisions.CrystalReports.Engine.BoxObject = report.Section2.ReportObjects.Item("boxRestocking")
                    Dim txtRestocking As CrystalDecisions.CrystalReports.Engine.TextObject = report.Section2.ReportObjects.Item("txtRestocking")
                    boxRestocking.ObjectFormat.EnableSuppress = True
                    txtRestocking.ObjectFormat.EnableSuppress = True

                    ' Example: one line with Quantity -2 makes Select return one row, so the box
                    ' and text become visible.
                    Dim drNegatives As DataRow() = ds.Tables(0).Select("Quantity < 0")

                    If drNegatives.Length > 0 Then
                        boxRestocking.ObjectFormat.EnableSuppress = False
                        txtRestocking.ObjectFormat.EnableSuppress = False
                    End If

                Case Templates.Template2
                    'Create an instance of the report document.
                    If (bDisplayDis = False) Then
                        report = New rptInvoiceAlternateFormat1
                    Else
                        report = New rptInvoiceWithDiscountAlternateFormat1
                    End If

                    ' Templates 2 and 5 use a pair of restocking lines instead of a box, with the
                    ' same negative-quantity rule.
                    Dim objLine As CrystalDecisions.CrystalReports.Engine.LineObject = report.Section2.ReportObjects.Item("lnRestok1")
                    Dim objLine1 As CrystalDecisions.CrystalReports.Engine.LineObject = report.Section2.ReportObjects.Item("lnRestok2")
                    objLine.ObjectFormat.EnableSuppress = True
                    objLine1.ObjectFormat.EnableSuppress = True

                    Dim drNegatives As DataRow() = ds.Tables(0).Select("Quantity < 0")

                    If drNegatives.Length > 0 Then
                        objLine.ObjectFormat.EnableSuppress = False
                        objLine1.ObjectFormat.EnableSuppress = False
                    End If

                Case Templates.Template3
                    report = New rptInvoicePrePrinted_01

                Case Templates.Template4
                    ' Template 4 uses a different pre-printed layout for type 1 than for any other
                    ' document type.
                    If iDocType = 1 Then
                        report = New rptInvoicePrePrinted_02
                    Else
                        report = New crptCreditNotePrePrinted_01
                    End If

                Case Templates.Template5
                    'Create an instance of the report document.
                    If (bDisplayDis = False) Then
                        report = New rptInvoiceAlternateFormat2
                    Else
                        report = New rptInvoiceWithDiscountAlternateFormat2
                    End If

                    Dim objLine As CrystalDecisions.CrystalReports.Engine.LineObject = report.Section2.ReportObjects.Item("lnRestok1")
                    Dim objLine1 As CrystalDecisions.CrystalReports.Engine.LineObject = report.Section2.ReportObjects.Item("lnRestok2")
                    objLine.ObjectFormat.EnableSuppress = True
                    objLine1.ObjectFormat.EnableSuppress = True

                    Dim drNegatives As DataRow() = ds.Tables(0).Select("Quantity < 0")

                    If drNegatives.Length > 0 Then
                        objLine.ObjectFormat.EnableSuppress = False
                        objLine1.ObjectFormat.EnableSuppress = False
                    End If

                Case Templates.Template6
                    report = New rptInvoiceAlternateFormat4
            End Select


            ' Subreports are bound by name. Templates 1, 2, 4 and 5 get the company table for the
            ' logo, template 3 gets the invoice rows for its VAT code list, and template 6 gets
            ' the logged-in site table for a header logo and a footer logo.
            Select Case iTemplate
                Case Templates.Template1
                    report.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables("tblCompany"))
                Case Templates.Template2, Templates.Template4, Templates.Template5
                    report.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables("tblCompany"))
                Case Templates.Template3
                    report.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(ds.Tables(0))
                Case Templates.Template6
                    report.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                    report.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
            End Select


            ' When the form flag is set, the customer-currency option is checked again and the
            ' flag cleared, so this happens once per time the flag is raised.
            If bCustomerCurrenceyUncheckedWhenPreview = True Then
                rdoCurrecyCustomer.Checked = True
                bCustomerCurrenceyUncheckedWhenPreview = False
            End If
            ' The main data source is set after the subreports are bound and before the report is
            ' given to the viewer.
            report.SetDataSource(ds.Tables(0))
            frm.crvReport.ReportSource = report
            ' ShowDialog blocks until the user closes the preview.
            frm.ShowDialog()
            oReportViewForm = frm
            frm.Dispose()

        Catch ex As Exception
            ' A message containing "RPC " is treated as a printer connection problem and replaced
            ' with setup advice. Any other error shows its own message.
            If ex.Message.Contains("RPC ") Then
                MsgBox("Printing process generated an error." + vbCrLf + "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, "salestar connect")
            Else
                MsgBox(ex.Message, MsgBoxStyle.Information, "salestar connect")
            End If
        End Try

    End Sub

#End Region

End Class
