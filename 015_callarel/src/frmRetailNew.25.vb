' Builds a Crystal Reports invoice or credit note for a sale, exports it to a PDF file and emails
' it to the customer. It reads switches from the session system-setting table, company data from
' the session and invoice rows from GetInvoicePrint. From these it picks a layout number, fills a
' parameter array, converts amounts when the invoice currency differs from the session currency,
' and creates the matching report class and its subreports. The customer comes from
' iPreviousSaleCustomerID when that is positive, otherwise from the sale order fetched by web
' service. Customer data and a copy of the invoice rows are then merged and handed to cMail with
' the PDF path.
Option Compare Text

Imports Salestar.Reports
Imports Salestar.view
Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports Calritro.View.UserControls.Presenter
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Calritro.View.Common.ProductLookUp

Partial Public Class frmRetailNew


    ''' <summary>
    ''' Takes the sale order ID but uses it only when iPreviousSaleCustomerID is not positive, to
    ''' look up the customer. The invoice rows themselves come from GetInvoicePrint, so the form
    ''' must already hold the sale that GetInvoicePrint reads.
    ''' </summary>
    Private Sub EmailInvoice(ByVal SaleOrderID As Integer)
        ' Declared as Object so that one variable can hold any of the report classes below. Every
        ' call on it (Section2, OpenSubreport, SetDataSource, ParameterFields, ExportToDisk) is
        ' late bound and resolved at run time. The variable is declared outside the Try so the
        ' Finally block can close and dispose it.
        Dim crInvoice As Object = Nothing
        Try

            Dim dsInvoice As DataSet
            Dim bDiscount As Boolean
            Dim iCurrencyID As Integer
            ' Defaults to 1 (invoice) so that an empty invoice dataset is still treated as an
            ' invoice when choosing settings 48/82 below.
            Dim iInvoiceType As Integer = 1
            Dim sCurrencySign As String = ""
            Dim iNoOfInvoiceForSale As Integer
            Dim iPrintInvoice As Integer
            Dim pCrRepParamFields() As ParameterDiscreteValue
            Dim iChannelID As Integer
            Dim sReportPrinter As String
            Dim bDisplayPaymentTermsOnInvoice As Boolean
            Dim bDisplayPaymentReferenceOnReceipt As Boolean = False
            Dim sSiteVat As String
            Dim sCompanyRegNo As String

            'bDisplayPaymentReferenceOnReceipt we are using in report customization using print usb printer. 
            'We are loading here for invoice to check the settings for LVT if it is enabled or not

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
                ' When setting 116 is absent the flag stays False. It reaches the report only
                ' through element 10 of the parameter array, which exists only for layout 5.
                bDisplayPaymentReferenceOnReceipt = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0).Item("Value"))
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
                ' When setting 120 is absent this stays False. It becomes parameter 9, bound to
                ' bDisplayPaymentTermsOnInvoice on every layout.
                bDisplayPaymentTermsOnInvoice = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0).Item("Value"))
            End If

            'Get the comapny details from salestar connect
            Dim sCompanyName As String
            Dim sCompanyAddress As String
            Dim sTelNumber As String
            ' The three values become report parameters 0, 1 and 2. Elements 1 and 2 both receive
            ' the address.
            GetComapnyDetails(sCompanyName, sCompanyAddress, sTelNumber)

            '1. Calculate the no of copies to print
            'Depends on system setting 6 and the no entered in the ui by the user
            'Check the no of invoice printing setting is entered or not(system setting 6 is Invoice printing)
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                iNoOfInvoiceForSale = CInt(txtNoOfInvoice.Text)
            Else
                iNoOfInvoiceForSale = 1
            End If
            If iNoOfInvoiceForSale = 0 Then
                iNoOfInvoiceForSale = 1
            End If

            'Set Vat no and company reg no depends on company logo or site logo selected

            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim oDrow As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                ' IIf turns a DBNull registration number into an empty string so CStr does not
                ' fail. The value ends up as report parameter 7.
                sCompanyRegNo = CStr(IIf(IsDBNull(oDrow("CompanyRegNumber")), "", oDrow("CompanyRegNumber")))
                ' Chooses the VAT number shown on the invoice: the logged-in site's own number
                ' when the site is treated as the company, otherwise the company row's
                ' VatRegNumber (DBNull becomes "").
                If ConsiderSiteAsCompany() Then
                    sSiteVat = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    sSiteVat = CStr(IIf(IsDBNull(oDrow("VatRegNumber")), "", oDrow("VatRegNumber")))
                End If
            Else
                ' With no company row, both numbers are passed to the report as empty strings
                ' rather than left as Nothing.
                sCompanyRegNo = ""
                sSiteVat = ""
            End If

            '2. Get the invoice data
            'Get the invoice data from database
            'It should get exactly the same data in raiseinvoice method following code is used to this method
            dsInvoice = GetInvoicePrint()

            iChannelID = 0

            'Set the channelID for the sale
            If Not dsInvoice Is Nothing Then
                If dsInvoice.Tables(0).Rows.Count > 0 Then
                    ' Only the first row is read, so every line of the invoice is assumed to share
                    ' one channel and one invoice type. ChannelID2 later selects the channel row
                    ' that decides the discount variant.
                    iChannelID = CInt(dsInvoice.Tables(0).Rows(0).Item("ChannelID2"))
                    iInvoiceType = CInt(dsInvoice.Tables(0).Rows(0).Item("InvoiceTypeID"))
                End If
            End If
            '3. Get the invoice print setting and channel setting
            'Get the invoice type from data table to which type of invoice we need to print 
            'We can have credit note also as 2 is credit note
            'mcommon have functioin to retrieve tbl system setting data
            'The way is use a functioin in inherated from mcommon and set the datatable to cse cource
            If iInvoiceType = 1 Then
                'check for invoice is null or not and if value is 0 then no need to print
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                    ' Setting 48 holds the layout number for invoices and drives both Select Case
                    ' blocks below. If the setting is missing, layout 1 is used.
                    iPrintInvoice = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0).Item("Value"))
                Else
                    iPrintInvoice = 1
                End If

                'Set the report printer


                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0).Item("Value")) AndAlso cSession.UseDefaultPrinter = False Then
                    ' A non-null setting 82 overrides the session printer only when the session is
                    ' not set to use the default printer.
                    sReportPrinter = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0).Item("Value")
                Else
                    sReportPrinter = cSession.ReportPrinter
                End If
            ElseIf iInvoiceType = 2 Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0 Then
                    iPrintInvoice = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0).Item("Value"))
                Else
                    iPrintInvoice = 1
                End If

                'Set the report printer

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0).Item("Value")) AndAlso cSession.UseDefaultPrinter = False Then
                    sReportPrinter = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0).Item("Value")
                Else
                    sReportPrinter = cSession.ReportPrinter
                End If
            End If
            '4.select the report
            'First declare the variables to pass the paramaters to the reports
            'We can use a single array as 10 is total no of params we are going to pass
            'CReate the required no of instances for the array
            If iPrintInvoice = 5 Then
                ' ReDim takes the upper bound, so 10 gives 11 slots (0–10) for layout 5, which
                ' needs the extra logo flag. Other layouts get 10 slots (0–9).
                ReDim pCrRepParamFields(10)
            Else
                ReDim pCrRepParamFields(9)
            End If
            ' Every slot must be instantiated before .Value is set, because ReDim leaves the
            ' elements as Nothing.
            pCrRepParamFields(0) = New ParameterDiscreteValue()
            pCrRepParamFields(1) = New ParameterDiscreteValue()
            pCrRepParamFields(2) = New ParameterDiscreteValue()
            pCrRepParamFields(3) = New ParameterDiscreteValue()
            pCrRepParamFields(4) = New ParameterDiscreteValue()
            pCrRepParamFields(5) = New ParameterDiscreteValue()
            pCrRepParamFields(6) = New ParameterDiscreteValue()
            pCrRepParamFields(7) = New ParameterDiscreteValue()
            pCrRepParamFields(8) = New ParameterDiscreteValue()
            pCrRepParamFields(9) = New ParameterDiscreteValue()
            If iPrintInvoice = 5 Then
                pCrRepParamFields(10) = New ParameterDiscreteValue()
            End If
            pCrRepParamFields(0).Value = sCompanyName
            pCrRepParamFields(1).Value = sCompanyAddress
            pCrRepParamFields(2).Value = sCompanyAddress
            pCrRepParamFields(3).Value = cSession.LogedInSiteName
            ' Parameter 4 is a fixed application name string, bound to the ApplicationName report
            ' parameter.
            pCrRepParamFields(4).Value = "salestar connect"
            ' This currency symbol is provisional; it is overwritten further down once the
            ' invoice's own currency is known.
            pCrRepParamFields(5).Value = cSession.CurrencySymbol
            pCrRepParamFields(6).Value = sSiteVat
            pCrRepParamFields(7).Value = sCompanyRegNo
            pCrRepParamFields(8).Value = sVATText
            pCrRepParamFields(9).Value = bDisplayPaymentTermsOnInvoice
            If iPrintInvoice = 5 Then
                pCrRepParamFields(10).Value = bDisplayPaymentReferenceOnReceipt
            End If


            'set the value for the logo
            'From the system setting page, view can selected to use site logo or company logo in the report
            Dim bUseSiteLogo As Boolean = False
            ' The site logo is kept only when the company row has a non-null SiteLogo and its
            ' bUseSiteLogo flag is true. Otherwise the loop below clears both fields on every
            ' company row. That clearing changes cSession.CompanyData itself, so later reports in
            ' the same session also see no site logo.
            If (iInvoiceType = 1 Or iInvoiceType = 2) AndAlso Not IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("SiteLogo")) AndAlso CBool(cSession.CompanyData.Tables(0).Rows(0)("bUseSiteLogo")) Then
                bUseSiteLogo = True
            Else
                For Each drCompany As DataRow In cSession.CompanyData.Tables(0).Rows
                    drCompany.Item("bUseSiteLogo") = False
                    drCompany.Item("SiteLogo") = DBNull.Value
                Next
            End If


            'In alternate format 1 and alternate format 2 of invoce we are givind restock fee in invoice
            'in other invoice format we are not using restock fee
            If Not dsInvoice Is Nothing Then
                If dsInvoice.Tables.Count > 0 Then
                    If dsInvoice.Tables(0).Rows.Count > 0 Then
                        ' CurrencyID and the symbol are read from the first row only.
                        ' CurrenySymBol is spelled as the dataset column is named.
                        iCurrencyID = CInt(dsInvoice.Tables(0).Rows(0).Item("CurrencyID"))
                        sCurrencySign = CStr(dsInvoice.Tables(0).Rows(0).Item("CurrenySymBol"))
                        ' Amounts are converted in place when the invoice currency differs from
                        ' the session currency. For example, a ProductPrice of 10 with an
                        ' ExchangeRate of 1.2 becomes 12. The same rows are later copied into the
                        ' mail dataset, so the email also carries the converted figures.
                        If Not iCurrencyID.Equals(cSession.CurrencyID) Then
                            Dim drr As DataRow
                            For Each drr In dsInvoice.Tables(0).Rows
                                drr.Item("ProductPrice") *= drr.Item("ExchangeRate")
                                drr.Item("LineDiscount") *= drr.Item("ExchangeRate")
                                drr.Item("LineTax") *= drr.Item("ExchangeRate")
                                drr.Item("LineAmount") *= drr.Item("ExchangeRate")
                                drr.Item("PaidAmount") *= drr.Item("ExchangeRate")
                                drr.Item("LineRestockingFee") *= drr.Item("ExchangeRate")
                                drr.Item("CreditLimit") *= drr.Item("ExchangeRate")
                            Next
                        End If
                    End If
                End If
            End If

            ' The report shows the invoice's own symbol when its currency differs, and the session
            ' symbol when it matches.
            If (Not iCurrencyID.Equals(cSession.CurrencyID)) Then
                pCrRepParamFields(5).Value = sCurrencySign
            Else
                pCrRepParamFields(5).Value = cSession.CurrencySymbol
            End If

            ' The discount flag comes from the site channel whose ID matches the invoice's
            ' ChannelID2. A missing channel row or a DBNull flag both mean no discount. The flag
            ' only chooses between the plain and discount variants of layouts 1, 2 and 5.
            If Not cSession.dsSiteChannels Is Nothing AndAlso Not cSession.dsSiteChannels.Tables(0) Is Nothing AndAlso cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannelID).Length > 0 Then
                bDiscount = IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannelID)(0)("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannelID)(0)("bDisplayInvoiceDiscount"))
            Else
                bDiscount = False
            End If

            If iPrintInvoice = 5 Then
                pCrRepParamFields(10).Value = bDisplayPaymentReferenceOnReceipt
            End If

            ' The layout number picks the report class. Layouts 1, 2 and 5 have a discount
            ' variant, layout 4 splits on invoice versus credit note, and layouts 3 and 6 have a
            ' single class each. Any other number leaves crInvoice as Nothing.
            Select Case iPrintInvoice
                Case 1
                    If bDiscount = False Then
                        crInvoice = New Calritro.Reports.rptInvoice()
                    Else
                        crInvoice = New Calritro.Reports.rptInvoiceWithDiscount
                    End If
                    ' The restocking box and text sit in Section2 and are hidden by default. They
                    ' are shown only when at least one invoice line has a negative quantity, that
                    ' is, when there are credit items. A report class without these named objects
                    ' would fail here.
                    Dim oBoxRestocking As BoxObject = DirectCast(crInvoice.Section2.ReportObjects.Item("boxRestocking"), BoxObject)
                    Dim oTxtRestocking As TextObject = DirectCast(crInvoice.Section2.ReportObjects.Item("txtRestocking"), TextObject)
                    oBoxRestocking.ObjectFormat.EnableSuppress = True
                    oTxtRestocking.ObjectFormat.EnableSuppress = True
                    'If credit items are there then
                    If dsInvoice.Tables(0).Select("Quantity < 0").Length > 0 Then
                        oBoxRestocking.ObjectFormat.EnableSuppress = False
                        oTxtRestocking.ObjectFormat.EnableSuppress = False
                    End If
                Case 2
                    If bDiscount = False Then
                        crInvoice = New Calritro.Reports.rptInvoiceAlternateFormat1()
                    Else
                        crInvoice = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat1()
                    End If
                    ' Layouts 2 and 5 mark restocking with two lines instead of a box. The same
                    ' rule applies: hidden unless any line has Quantity < 0.
                    Dim oLineRestock1 As LineObject = DirectCast(crInvoice.Section2.ReportObjects.Item("lnRestok1"), LineObject)
                    Dim oLineRestock2 As LineObject = DirectCast(crInvoice.Section2.ReportObjects.Item("lnRestok2"), LineObject)
                    oLineRestock1.ObjectFormat.EnableSuppress = True
                    oLineRestock2.ObjectFormat.EnableSuppress = True
                    'If credit items are there then
                    If dsInvoice.Tables(0).Select("Quantity < 0").Length > 0 Then
                        oLineRestock1.ObjectFormat.EnableSuppress = False
                        oLineRestock2.ObjectFormat.EnableSuppress = False
                    End If
                Case 3
                    crInvoice = New Calritro.Reports.rptInvoicePrePrinted_01
                Case 4
                    ' Layout 4 is the only layout with a separate credit-note report class. The
                    ' other layouts render credit notes with the invoice class.
                    If iInvoiceType = 1 Then
                        crInvoice = New Calritro.Reports.rptInvoicePrePrinted_02
                    Else
                        crInvoice = New Calritro.Reports.crptCreditNotePrePrinted_01
                    End If
                Case 5
                    If bDiscount = False Then
                        crInvoice = New Calritro.Reports.rptInvoiceAlternateFormat2
                    Else
                        crInvoice = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat2
                    End If
                    Dim oLineRestock1 As LineObject = DirectCast(crInvoice.Section2.ReportObjects.Item("lnRestok1"), LineObject)
                    Dim oLineRestock2 As LineObject = DirectCast(crInvoice.Section2.ReportObjects.Item("lnRestok2"), LineObject)
                    oLineRestock1.ObjectFormat.EnableSuppress = True
                    oLineRestock2.ObjectFormat.EnableSuppress = True
                    'If credit items are there then
                    If dsInvoice.Tables(0).Select("Quantity < 0").Length > 0 Then
                        oLineRestock1.ObjectFormat.EnableSuppress = False
                        oLineRestock2.ObjectFormat.EnableSuppress = False
                    End If
                Case 6
                    crInvoice = New Calritro.Reports.rptInvoiceAlternateFormat4
            End Select

            'Set the company data for sub report
            'For credit note also the company logo is using
            Select Case iPrintInvoice
                Case 1
                    crInvoice.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 2
                    crInvoice.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 3
                    crInvoice.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(dsInvoice.Tables(0))
                Case 5
                    crInvoice.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 6
                    crInvoice.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                    crInvoice.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
            End Select

            ' Reached with Nothing when the layout number matched no case, including 0 for an
            ' unrecognised invoice type. Nothing is exported or emailed in that case, and the
            ' Finally block skips disposal.
            If crInvoice Is Nothing Then
                Exit Sub
            End If

            'Also set the invoice data
            crInvoice.SetDataSource(dsInvoice.Tables(0))

            ' Parameters are bound by name, so each layout must declare every name used here.
            ' Element 2 (the address) feeds CompanyRegistration, and element 7 feeds
            ' CompanyRegNumber.
            crInvoice.ParameterFields("CompanyName").CurrentValues.Add(pCrRepParamFields(0))
            crInvoice.ParameterFields("CompanyRegistration").CurrentValues.Add(pCrRepParamFields(2))
            crInvoice.ParameterFields("SiteName").CurrentValues.Add(pCrRepParamFields(3))
            crInvoice.ParameterFields("ApplicationName").CurrentValues.Add(pCrRepParamFields(4))
            crInvoice.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(pCrRepParamFields(5))
            crInvoice.ParameterFields("VatRegNumber").CurrentValues.Add(pCrRepParamFields(6))
            crInvoice.ParameterFields("CompanyRegNumber").CurrentValues.Add(pCrRepParamFields(7))
            crInvoice.ParameterFields("VatText").CurrentValues.Add(pCrRepParamFields(8))
            crInvoice.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(pCrRepParamFields(9))

            If iPrintInvoice = 5 Then
                ' Element 10, filled from the setting-116 flag, is bound to bLogoNotRequired only
                ' on layout 5, the one layout whose array has that slot.
                crInvoice.ParameterFields("bLogoNotRequired").CurrentValues.Add(pCrRepParamFields(10))
            End If
            SetImageSize(crInvoice)

            'send this invoice by mail to customer
            '1. load the datasets
            Dim sFullpath As String
            Dim dsDownload As DataSet
            ' A positive iPreviousSaleCustomerID sends to that customer directly. Otherwise the
            ' customer is found through the sale order. Both paths set credentials on the shared
            ' web-service object before calling CustomerListAll.
            If iPreviousSaleCustomerID > 0 Then
                Dim authValue As New ws.cSalestarAuthentication
                authValue.UserName = cSession.UserName
                authValue.Password = cSession.Password
                Common.oWS.cSalestarAuthenticationValue = authValue
                dsDownload = Common.oWS.CustomerListAll(iPreviousSaleCustomerID, cSession.DealerCode)
                ' The PDF always goes to INV.pdf in the startup folder, so each call overwrites
                ' the previous export before it is attached.
                sFullpath = Application.StartupPath.ToString & "\INV" & ".pdf"
                crInvoice.ExportToDisk(ExportFormatType.PortableDocFormat, sFullpath)
                If iPreviousSaleCustomerID > 0 Then
                    ' The customer dataset is merged with a copy of the invoice dataset, so the
                    ' mail dataset carries both customer and invoice tables.
                    dsDownload.Merge(dsInvoice.Copy())
                    Dim Mail As New cMail()
                    ' This path gives cMail the customer ID and an invoice-email flag. The other
                    ' path passes the address typed in txtEmail instead. An invoice type of 2
                    ' selects the credit-note mail type on both paths.
                    Mail.IsInvoiceEmail = True
                    Mail.CustomerID = iPreviousSaleCustomerID
                    If iInvoiceType = 2 Then
                        Mail.Send(cMail.enumMailType.Sale_Credit_Note, dsDownload, False, sFullpath)
                    Else
                        Mail.Send(cMail.enumMailType.Sale_Invoice, dsDownload, False, sFullpath)
                    End If

                Else
                    ClearEmailSettings()
                End If
            Else
                Dim dssaleorder As DataSet = Common.oWS.SaleOrderDataList(SaleOrderID, cSession.DealerCode)
                ' The customer is read from the first tblSaleOrder row. A CustomerID of 0 still
                ' exports the PDF but sends no mail and leaves the email settings as they are.
                Dim CustomerID As Integer = CInt(dssaleorder.Tables("tblSaleOrder").Rows(0)("CustomerID"))
                Dim authValue As New ws.cSalestarAuthentication
                authValue.UserName = cSession.UserName
                authValue.Password = cSession.Password
                Common.oWS.cSalestarAuthenticationValue = authValue
                dsDownload = Common.oWS.CustomerListAll(CustomerID, cSession.DealerCode)
                sFullpath = Application.StartupPath.ToString & "\INV" & ".pdf"
                crInvoice.ExportToDisk(ExportFormatType.PortableDocFormat, sFullpath)

                If CustomerID > 0 Then
                    dsDownload.Merge(dsInvoice.Copy())
                    Dim Mail As New cMail()
                    If iInvoiceType = 2 Then
                        Mail.Send(cMail.enumMailType.Sale_Credit_Note, dsDownload, False, sFullpath, txtEmail.Text)
                    Else
                        Mail.Send(cMail.enumMailType.Sale_Invoice, dsDownload, False, sFullpath, txtEmail.Text)
                    End If
                    ' The email settings are cleared only after a send on this path.
                    ClearEmailSettings()
                End If
            End If
        Catch ex As Exception
            ' The user is told the sending failed, and the exception is then thrown on so the
            ' caller still sees it.
            MsgBox("Invoice sending failed.", MsgBoxStyle.Critical, "salestar connect")
            Throw ex
        Finally
            ' Runs after success, failure or the early Exit Sub, releasing the report document
            ' once one has been created.
            If crInvoice IsNot Nothing Then
                crInvoice.Close()
                crInvoice.Dispose()
            End If
        End Try

    End Sub

End Class
