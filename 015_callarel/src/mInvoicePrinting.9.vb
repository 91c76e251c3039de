' Exports one invoice to a PDF file at a given path. The invoice's data set is loaded, and its
' amounts are converted into the session currency when the invoice uses a different currency. If
' the invoice's channel has a customizable template, that data is handed to
' Common.PrintCustomizableReport and the method stops there. Otherwise a built-in Crystal Reports
' layout is chosen from system setting 48, its subreports and named parameters are filled from
' cSession data, and it is exported. The report object and viewer form are released in the Finally
' block on every path.
Imports System.Data.SqlClient
Imports Guifreaks.NavigationBar
Imports Guifreaks.NavigationBar.Theme
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports callarel.mCommon


Partial Module mInvoicePrinting


   ''' <summary>
   ''' Returns True on both export paths; any exception is rethrown to the caller, so no path here
   ''' returns False. drInvoice must have an "invoiceid" column, and any file already at sExportPath
   ''' is replaced.
   ''' </summary>
   Public Function ExportInvoice(ByVal drInvoice As DataRow, ByVal sExportPath As String) As Boolean
      Dim objReportViewer As New frmReportViewer
      Dim CrReport As Object = Nothing
      Try
         Dim iInvoiceType As Integer = 1
         Dim iCurrencyID As Integer
         Dim bDisplayDiscount As Boolean
         Dim iDefaultChannelID As Integer
         Dim crParam() As ParameterDiscreteValue
         Dim sCurrencySymbol As String = ""
         Dim iTemplateID, iTypeID As Integer
         Dim bEnableTaxNumbers As Boolean = False
         Dim bDisplayPaymentTermsOnInvoice As Boolean
         Dim dtCustomizableReportSiteChannel() As DataRow
         Dim iChannelID As Integer
         Dim sCompName, sRegNumber, sVatReg As String
         Dim dsCustomInvoice As DataSet


         ' Setting 116 becomes the bLogoNotRequired parameter, which only layout 5 binds; a
         ' missing row leaves it False.
         If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
            bEnableTaxNumbers = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0)("Value")
         End If

         ' A missing setting 120 leaves payment terms hidden, because a Boolean defaults to False.
         If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
            bDisplayPaymentTermsOnInvoice = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0)("Value")
         End If

         ' sCompName and sRegNumber feed parameters 0 to 2 below; sVatReg is not read again in
         ' this method.
         Call GetComapnyDetails(sCompName, sRegNumber, sVatReg)

         If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
            iDefaultChannelID = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value")
         Else
            iDefaultChannelID = 1
         End If
         ' This zero-to-one fallback only covers the value from setting 6, which setting 48
         ' replaces further down.
         If iDefaultChannelID = 0 Then iDefaultChannelID = 1

         Dim drCompany As DataRow
         Dim sComRegistration As String
         Dim sComVatReg As String

         ' Registration and VAT numbers come from the first company row, and DBNull becomes an
         ' empty string. When sites count as companies, the VAT number comes from the logged-in
         ' site instead.
         If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
            drCompany = cSession.CompanyData.Tables(0).Rows(0)
            sComRegistration = IIf(IsDBNull(drCompany("CompanyRegNumber")), "", drCompany("CompanyRegNumber"))
            If mCommon.ConsiderSiteAsCompany() Then
               sComVatReg = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
            Else
               sComVatReg = IIf(IsDBNull(drCompany("VatRegNumber")), "", drCompany("VatRegNumber"))
            End If
         Else
            sComRegistration = ""
            sComVatReg = ""
         End If

         Dim ds As DataSet
         Dim iSiteChannelID As Integer = 0

         ' Header values such as ChannelID2 and InvoiceTypeID are read from the first row of the
         ' first table. A DBNull InvoiceTypeID gives 0, which makes layout 4 choose the credit
         ' note report.
         ds = GetInvoicePrint(drInvoice("invoiceid"))

         If Not ds Is Nothing Then
            If ds.Tables(0).Rows.Count > 0 Then
               iSiteChannelID = IIf(IsDBNull(ds.Tables(0).Rows(0)("ChannelID2")), 0, ds.Tables(0).Rows(0)("ChannelID2"))

               iInvoiceType = IIf(IsDBNull(ds.Tables(0).Rows(0)("InvoiceTypeID")), 0, ds.Tables(0).Rows(0)("InvoiceTypeID"))
            End If

         End If

         ' The value read from setting 6 is replaced here, so the layout and the parameter count
         ' both follow setting 48.
         If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
            iDefaultChannelID = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value")
         Else
            iDefaultChannelID = 1
         End If

         If Not ds Is Nothing AndAlso ds.Tables.Count > 0 Then
            If ds.Tables(0).Rows.Count > 0 Then
               iCurrencyID = ds.Tables(0).Rows(0)("CurrencyID")
               sCurrencySymbol = ds.Tables(0).Rows(0)("CurrenySymBol")
               ' Conversion only runs when the invoice currency differs from the session currency.
               ' It changes the rows in place, so both the custom template and the Crystal layouts
               ' receive converted values. For example, a ProductPrice of 10 with an ExchangeRate
               ' of 1.5 becomes 15.
               If Not iCurrencyID.Equals(cSession.CurrencyID) Then
                  'Convert to local currency
                  Dim drRow As DataRow

                  For Each drRow In ds.Tables(0).Rows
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

         If Not ds Is Nothing AndAlso ds.Tables.Contains("tblInvoice") AndAlso ds.Tables("tblInvoice").Rows.Count > 0 Then
            'to get customizable report is installed
            If Not cSession.dsSiteChannels Is Nothing Then
               ' Looks for a template of report type 1 that is linked to the invoice's ChannelID2.
               ' DBNull falls back to channel 0.
               iChannelID = IIf(IsDBNull(ds.Tables("tblInvoice").Rows(0)("ChannelID2")), 0, ds.Tables("tblInvoice").Rows(0)("ChannelID2"))
               dtCustomizableReportSiteChannel = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & iChannelID & " and CustomizableReportTypeID = " & 1)
               If dtCustomizableReportSiteChannel.Length > 0 Then

                  ' IIf returns an Object, so the value goes through a string before it is parsed;
                  ' a DBNull template or type ID becomes 0.
                  iTemplateID = Integer.Parse(IIf(IsDBNull(dtCustomizableReportSiteChannel(0)("CustomizableReportTemplateID")), 0, dtCustomizableReportSiteChannel(0)("CustomizableReportTemplateID")))
                  iTypeID = Integer.Parse(IIf(IsDBNull(dtCustomizableReportSiteChannel(0)("CustomizableReportTypeID")), 0, dtCustomizableReportSiteChannel(0)("CustomizableReportTypeID")))
                  If iTemplateID <> 0 Then

                     dsCustomInvoice = New DataSet

                     Dim dtNew As DataTable
                     ' dtNew and dtNew2 point to the same table. Merge matches tables by name, so
                     ' once the first copy is renamed to tblMain, the second Merge adds a fresh
                     ' tblInvoice. The custom data set therefore holds the same rows under both
                     ' names.
                     dtNew = ds.Tables(0)
                     Dim dtNew2 As DataTable
                     dtNew2 = ds.Tables(0)

                     dsCustomInvoice.Merge(dtNew)
                     dsCustomInvoice.Tables("tblInvoice").TableName = "tblMain"
                     dsCustomInvoice.Merge(dtNew2)

                     Dim sFilePath As String = ""

                     ' sExportPath is passed through, so the customizable report produces the
                     ' output file and the Crystal export below is skipped.
                     Common.PrintCustomizableReport(dsCustomInvoice, iTemplateID, iTypeID, 1, 1, True, sExportPath, sCurrencySymbol, False, "", True)
                     ' A custom template ends the method here; with template ID 0 the built-in
                     ' layouts below are exported.
                     Return True
                  End If

               End If
            End If
         End If

         ' Layout 5 needs an eleventh slot, index 10, because only that report binds
         ' bLogoNotRequired.
         If iDefaultChannelID = 5 Then
            ReDim crParam(10)
         Else
            ReDim crParam(9)
         End If
         crParam(0) = New ParameterDiscreteValue
         crParam(1) = New ParameterDiscreteValue
         crParam(2) = New ParameterDiscreteValue
         crParam(3) = New ParameterDiscreteValue
         crParam(4) = New ParameterDiscreteValue
         crParam(5) = New ParameterDiscreteValue
         crParam(6) = New ParameterDiscreteValue
         crParam(7) = New ParameterDiscreteValue
         crParam(8) = New ParameterDiscreteValue
         crParam(9) = New ParameterDiscreteValue
         If iDefaultChannelID = 5 Then
            crParam(10) = New ParameterDiscreteValue
         End If
         crParam(0).Value = sCompName
         crParam(1).Value = sRegNumber
         crParam(2).Value = sRegNumber
         crParam(3).Value = cSession.LogedInSiteName
         crParam(4).Value = "calritro connect"

         crParam(6).Value = sComVatReg
         crParam(7).Value = sComRegistration
         crParam(8).Value = sVATText
         crParam(9).Value = bDisplayPaymentTermsOnInvoice
         If iDefaultChannelID = 5 Then
            crParam(10).Value = bEnableTaxNumbers
         End If

         ' When the invoice currency differs from the session currency, the invoice's own symbol
         ' is shown; otherwise the session symbol is used.
         If Not iCurrencyID.Equals(cSession.CurrencyID) Then
            crParam(5).Value = sCurrencySymbol
         Else
            crParam(5).Value = cSession.CurrencySymbol
         End If


         ' The discount column is shown only when the channel's row exists and its
         ' bDisplayInvoiceDiscount is set. A missing data set, table or row, or a DBNull flag, all
         ' give False.
         If cSession.dsSiteChannels Is Nothing OrElse cSession.dsSiteChannels.Tables(0) Is Nothing OrElse cSession.dsSiteChannels.Tables(0).Select("channelID=" & iSiteChannelID).Length <= 0 Then
            bDisplayDiscount = False
         Else
            bDisplayDiscount = IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & iSiteChannelID)(0)("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & iSiteChannelID)(0)("bDisplayInvoiceDiscount"))
         End If

         ' Layouts: 1 is standard, 2 is alternate 1, 3 is pre-printed, 4 is a pre-printed invoice
         ' or credit note, 5 is alternate 2 and 6 is alternate 4, with discount variants where
         ' offered. Any other value creates no report. CrReport is declared as Object, so Section2
         ' and ReportObjects are resolved at run time and must exist in the chosen report.
         Select Case iDefaultChannelID
            Case 1
               If bDisplayDiscount = False Then
                  CrReport = New Calritro.Reports.rptInvoice
               Else
                  CrReport = New Calritro.Reports.rptInvoiceWithDiscount
               End If
               Dim oBox As BoxObject = CrReport.Section2.ReportObjects.Item("boxRestocking")
               Dim oText As TextObject = CrReport.Section2.ReportObjects.Item("txtRestocking")
               ' The restocking objects start hidden and are shown only if at least one line has a
               ' negative quantity. Lines with quantities 2 and -1 give one match, so the box and
               ' text are shown.
               oBox.ObjectFormat.EnableSuppress = True
               oText.ObjectFormat.EnableSuppress = True
               Dim arr() As DataRow = ds.Tables(0).Select("Quantity < 0")

               If arr.Length > 0 Then
                  oBox.ObjectFormat.EnableSuppress = False
                  oText.ObjectFormat.EnableSuppress = False
               End If
            Case 2
               If bDisplayDiscount = False Then
                  CrReport = New Calritro.Reports.rptInvoiceAlternateFormat1
               Else
                  CrReport = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat1
               End If
               Dim oB As LineObject = CrReport.Section2.ReportObjects.Item("lnRestok1")
               Dim oT As LineObject = CrReport.Section2.ReportObjects.Item("lnRestok2")
               ' This layout marks restocking with two lines instead of a box, under the same
               ' negative-quantity rule.
               oB.ObjectFormat.EnableSuppress = True
               oT.ObjectFormat.EnableSuppress = True
               Dim arr() As DataRow = ds.Tables(0).Select("Quantity < 0")

               If arr.Length > 0 Then
                  oB.ObjectFormat.EnableSuppress = False
                  oT.ObjectFormat.EnableSuppress = False
               End If

            Case 3
               CrReport = New Calritro.Reports.rptInvoicePrePrinted_01
            Case 4
               If iInvoiceType = 1 Then
                  CrReport = New Calritro.Reports.rptInvoicePrePrinted_02
               Else
                  CrReport = New Calritro.Reports.crptCreditNotePrePrinted_01
               End If

            Case 5

               If bDisplayDiscount = False Then
                  CrReport = New Calritro.Reports.rptInvoiceAlternateFormat2
               Else
                  CrReport = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat2
               End If
               Dim oB As LineObject = CrReport.Section2.ReportObjects.Item("lnRestok1")
               Dim oT As LineObject = CrReport.Section2.ReportObjects.Item("lnRestok2")
               ' The same restocking rule applies to alternate format 2.
               oB.ObjectFormat.EnableSuppress = True
               oT.ObjectFormat.EnableSuppress = True
               Dim arr() As DataRow = ds.Tables(0).Select("Quantity < 0")

               If arr.Length > 0 Then
                  oB.ObjectFormat.EnableSuppress = False
                  oT.ObjectFormat.EnableSuppress = False
               End If
            Case 6
               CrReport = New Calritro.Reports.rptInvoiceAlternateFormat4

         End Select

         ' Each layout's subreport name must match a subreport inside that report. Logo subreports
         ' read the company table, layout 3's VAT code list reads the invoice lines, and layout 6
         ' reads the logged-in site's tblSite for both its header and footer logos.
         Select Case iDefaultChannelID
            Case 1
               CrReport.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))

            Case 2
               CrReport.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
            Case 3
               CrReport.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(ds.Tables(0))

            Case 4
               CrReport.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
            Case 5
               CrReport.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

            Case 6
               CrReport.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables.Item("tblSite"))
               CrReport.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables.Item("tblSite"))
         End Select

         ' The main report is bound to the same first table, with any currency conversion already
         ' applied.
         CrReport.SetDataSource(ds.Tables(0))

         ' Parameters are bound by name, so every name here must exist in the chosen report.
         ' CompanyRegistration takes slot 2, which holds the same sRegNumber as slot 1.
         CrReport.ParameterFields("CompanyName").CurrentValues.Add(crParam(0))
         CrReport.ParameterFields("CompanyRegistration").CurrentValues.Add(crParam(2))
         CrReport.ParameterFields("SiteName").CurrentValues.Add(crParam(3))
         CrReport.ParameterFields("ApplicationName").CurrentValues.Add(crParam(4))
         CrReport.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(crParam(5))
         CrReport.ParameterFields("VatRegNumber").CurrentValues.Add(crParam(6))
         CrReport.ParameterFields("CompanyRegNumber").CurrentValues.Add(crParam(7))
         CrReport.ParameterFields("VatText").CurrentValues.Add(crParam(8))
         CrReport.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(crParam(9))
         ' Only layout 5's report declares bLogoNotRequired, so the extra slot is bound only then.
         If iDefaultChannelID = 5 Then
            CrReport.ParameterFields("bLogoNotRequired").CurrentValues.Add(crParam(10))
         End If

         ' Any existing file is deleted first, so that file is replaced by the new export.
         If System.IO.File.Exists(sExportPath) Then
            System.IO.File.Delete(sExportPath)
         End If
         'Invoice export

         CrReport.ExportToDisk(ExportFormatType.PortableDocFormat, sExportPath)

         objReportViewer.Dispose()

         Return True
      Catch ex As Exception
         Throw ex

      Finally
         ' The custom-template return leaves CrReport as Nothing, so only a Crystal report that
         ' was actually created is closed and disposed, on success or failure.
         If Not CrReport Is Nothing Then
            CrReport.Close()
            CrReport.Dispose()
         End If
         objReportViewer.Dispose()
      End Try

   End Function
   
End Module
