' Emails, prints or both for one invoice row, as chosen by SendingType: 0 does both, 1 only prints
' and 2 only emails. The invoice data is fetched once and, when its currency differs from the
' session's, converted in place. It then feeds either the channel's customizable template or a
' built-in Crystal Reports layout chosen from system settings. Emailing is tried first and returns
' at once when the customer's send method is 3 with a non-blank address, so then nothing is
' printed even for SendingType 0. An exception ends the call with the result gathered so far.
Option Compare Text
Imports System.IO
Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports CrystalDecisions.Shared
Partial Module mInvoicePrinting

#Region "Print Invoice Direct"

    ''' <summary>
    ''' Returns True only after a print call completes or the mail class reports success. Every
    ''' other outcome returns False: a failed send, no matching layout, or any exception.
    ''' </summary>
    Public Function PrintInvoiceDirect(ByVal drInv As DataRow, Optional ByVal iNumberofCopies As Int32 = 1, Optional ByVal SendingType As Integer = 0, Optional ByVal bHTMLGenerate As Boolean = False) As Boolean

        Dim bSent As Boolean = False
        Dim bVatIncluded As Boolean
        Dim bPrintDiscountedPriceOnly As Boolean
        Dim nPrintFormat As Integer
        Dim rpt As Object
        Dim sComCode As String
        Dim sComName As String
        Dim sComAdd As String
        Dim sPrinterName As String
        Dim bDisplayLineDiscount As Boolean
        Dim nNonMarkedupCurrencyID As Integer = 0
        Dim nNonMarkedupCurrencySymBol As String = ""

        Dim nInvoiceType As Integer = 1
        Dim nChNo As Integer = 0
        Try

            ' Sets the implicit return variable only; every exit below returns bSent explicitly.
            PrintInvoiceDirect = False


            Dim dsInvprint As DataSet = GetInvoicePrint(drInv("invoiceid"))
            If Not (dsInvprint Is Nothing) Then
                If dsInvprint.Tables.Count > 0 Then
                    If dsInvprint.Tables(0).Rows.Count > 0 Then
                        ' Read from the first row only; every row is then converted with its own
                        ' ExchangeRate column.
                        nNonMarkedupCurrencyID = dsInvprint.Tables(0).Rows(0)("CurrencyID")
                        nNonMarkedupCurrencySymBol = dsInvprint.Tables(0).Rows(0)("CurrenySymBol")

                        ' Amounts are changed in the fetched rows themselves, so the custom
                        ' template, the built-in report and the email merge all see converted
                        ' values. For example, a ProductPrice of 10 with ExchangeRate 1.2 becomes
                        ' 12.
                        If Not (nNonMarkedupCurrencyID.Equals(cSession.CurrencyID)) Then
                            For Each dr As DataRow In dsInvprint.Tables(0).Rows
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
            End If

            If Not (dsInvprint Is Nothing) AndAlso dsInvprint.Tables.Contains("tblInvoice") AndAlso (dsInvprint.Tables("tblInvoice").Rows.Count > 0) Then

                If Not (cSession.dsSiteChannels Is Nothing) Then
                    ' A DBNull ChannelID2 is looked up as channel 0.
                    Dim ChannelId As Integer = IIf(IsDBNull(dsInvprint.Tables("tblInvoice").Rows(0)("ChannelID2")), 0, dsInvprint.Tables("tblInvoice").Rows(0)("ChannelID2"))
                    ' Only a channel row whose CustomizableReportTypeID is 1 selects a
                    ' customizable template here.
                    Dim dr As DataRow() = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & ChannelId & " and CustomizableReportTypeID = " & 1)
                    If dr.Length > 0 Then
                        Dim nInvoiceTemplateID As Integer = Integer.Parse(IIf(IsDBNull(dr(0)("CustomizableReportTemplateID")), 0, dr(0)("CustomizableReportTemplateID")))
                        Dim nCustomizableReportTypeID As Integer = Integer.Parse(IIf(IsDBNull(dr(0)("CustomizableReportTypeID")), 0, dr(0)("CustomizableReportTypeID")))

                        If Not (nInvoiceTemplateID = 0) Then
                            Dim dsMerge As New DataSet
                            Dim dtInvoice2 As DataTable = dsInvprint.Tables(0)
                            ' Both variables point at the same table.
                            Dim dtInvoiceLine As DataTable = dsInvprint.Tables(0)

                            dsMerge.Merge(dtInvoice2)
                            ' Renaming the copy before the second merge makes the second Merge add
                            ' the table again under its own name. dsMerge then holds tblMain and
                            ' tblInvoice with the same rows.
                            dsMerge.Tables("tblInvoice").TableName = "tblMain"
                            dsMerge.Merge(dtInvoiceLine)

                            'Send it to admin
                            If (SendingType = 0 Or SendingType = 2) Then

                                If Not IsDBNull(drInv("CustomerID")) Then

                                    Dim authCust As New ws.cCalritroAuthentication
                                    authCust.UserName = cSession.UserName
                                    authCust.Password = cSession.Password
                                    oWS.cCalritroAuthenticationValue = authCust
                                    ' The customer row drives the send decision: SendMethod must
                                    ' be numeric and equal 3, and SendAddress must be non-blank
                                    ' after trimming. Otherwise no mail is attempted and control
                                    ' moves on to printing.
                                    Dim dsCustomer As DataSet = oWS.CustomerListAll(drInv("CustomerID"), cSession.DealerCode)

                                    If SendingType = 0 Or SendingType = 2 Then
                                        If IsNumeric(dsCustomer.Tables(0).Rows(0)("SendMethod")) AndAlso (CInt(dsCustomer.Tables(0).Rows(0)("SendMethod")) = 3 AndAlso (Not dsCustomer.Tables(0).Rows(0)("SendAddress").ToString.Trim = "")) Then

                                            Dim filename As String = ""
                                            Dim htmlfilename As String = ""
                                            ' filename is passed empty. It is then attached to the
                                            ' mail and deleted, so this call is relied on to
                                            ' produce the exported file and set its path.
                                            Common.PrintCustomizableReport(dsMerge, nInvoiceTemplateID, nCustomizableReportTypeID, dsInvprint.Tables("tblInvoice").Rows(0)("ChannelID2"), 0, True, filename, "", bHTMLGenerate, htmlfilename, False)
                                            If Not IsDBNull(drInv("CustomerID")) Then
                                                workInit.ShowProgress("Emailing invoice...")
                                                ' A copy of the invoice tables is merged so the
                                                ' customer dataset carries both for the mail
                                                ' template without changing dsInvprint.
                                                dsCustomer.Merge(dsInvprint.Copy)
                                                Dim mClass As New cMail
                                                If mClass.Send(cMail.enumMailType.SendInvoice, dsCustomer, False, filename, dsCustomer.Tables(0).Rows(0)("SendAddress")) Then bSent = True
                                                File.Delete(filename)
                                                workInit.StopProg()
                                                ' Returns even when Send reports failure, so with
                                                ' SendingType 0 a customer set to email never gets
                                                ' the printed copy.
                                                Return bSent
                                            End If

                                        End If
                                    End If

                                End If

                            End If

                            ' iNumberofCopies is passed unchanged here; the 0-to-1 adjustment
                            ' further down only applies to the built-in layout.
                            If SendingType = 0 Or SendingType = 1 Then
                                workInit.ShowProgress("Printing invoice...")

                                Common.PrintCustomizableReport(dsMerge, nInvoiceTemplateID, nCustomizableReportTypeID, dsInvprint.Tables("tblInvoice").Rows(0)("ChannelID2"), iNumberofCopies, False, "", "", False, "", False)
                                bSent = True
                                workInit.StopProg()
                            End If

                            ' Leaves the Try block for Finally, where rpt is still Nothing. The
                            ' function then returns bSent: True if printed, False for SendingType
                            ' 2 when no mail was sent.
                            Exit Try
                        End If

                        ' A channel row with template ID 0 falls through to the standard layout
                        ' with bSent still False. The result becomes True only once that layout
                        ' is printed or sent below.
                        workInit.StopProg()
                        ' Cleared so the built-in path below starts from a failed result.
                        bSent = False

                    End If
                End If
            Else

                ' With no invoice rows, bSent stays False before the standard layout is attempted.
                ' A failure reading those rows below is caught and returns False.
                workInit.StopProg()
                bSent = False

            End If

            bVatIncluded = False
            ' Setting 116 feeds bVatIncluded, which reaches the report only in print format 5. If
            ' the setting is missing the value stays False.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
                bVatIncluded = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0)("Value")
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
                ' Setting 120 feeds bPrintDiscountedPriceOnly. If the setting is missing it keeps
                ' its default of False.
                bPrintDiscountedPriceOnly = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0)("Value")
            End If
            If Not (drInv Is Nothing) Then
                ' nChNo later picks the channel whose discount flag chooses between plain and
                ' discount layouts.
                nChNo = drInv("ChanneID2")
                nInvoiceType = drInv("InvoiceTypeID")
            End If
            ' Invoice type 1 reads the format from setting 48 and the printer from setting 82;
            ' type 2 uses settings 81 and 83. Any other type leaves nPrintFormat at 0, so no
            ' layout is created and the later report calls throw into the Catch, returning False.
            If (nInvoiceType = 1) Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                    nPrintFormat = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value")
                Else
                    nPrintFormat = 1
                End If
                ' The configured printer is used only when the setting exists, is not DBNull and
                ' the session is not forced to its default printer. Otherwise
                ' cSession.ReportPrinter is used.
                If (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82").Length > 0) AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")) AndAlso Not cSession.UseDefaultPrinter Then
                    sPrinterName = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")
                Else
                    sPrinterName = cSession.ReportPrinter
                End If
            ElseIf (nInvoiceType = 2) Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0 Then
                    nPrintFormat = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0)("Value")
                Else
                    nPrintFormat = 1
                End If
                If (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83").Length > 0) AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value")) AndAlso Not cSession.UseDefaultPrinter Then
                    sPrinterName = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value")
                Else
                    sPrinterName = cSession.ReportPrinter
                End If
            End If
            If Not (cSession.dsSiteChannels Is Nothing) AndAlso Not (cSession.dsSiteChannels.Tables(0) Is Nothing) AndAlso (cSession.dsSiteChannels.Tables(0).Select("channelID=" & nChNo).Length > 0) Then
                ' A DBNull or missing channel flag means the plain layout without line discounts.
                bDisplayLineDiscount = IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & nChNo)(0)("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & nChNo)(0)("bDisplayInvoiceDiscount"))
            Else
                bDisplayLineDiscount = False
            End If
            Dim Par() As CrystalDecisions.Shared.ParameterDiscreteValue
            ' Format 5 needs an eleventh parameter slot, index 10, for the bLogoNotRequired field;
            ' the other formats use ten, indexes 0 to 9.
            If (nPrintFormat = 5) Then
                ReDim Par(10)
            Else
                ReDim Par(9)
            End If
            ' The three string variables are read after this call, so it is relied on to fill the
            ' company name, code and address.
            GetComapnyDetails(sComName, sComCode, sComAdd)
            ' Zero copies is treated as one for the built-in layout.
            If (iNumberofCopies = 0) Then iNumberofCopies = 1

            Dim sVATRegNo As String = ""
            Dim sCompanyRegNo As String = ""

            If (cSession.CompanyData.Tables(0).Rows.Count > 0) Then
                With cSession.CompanyData.Tables(0).Rows(0)
                    sCompanyRegNo = IIf(IsDBNull(.Item("CompanyRegNumber")), "", .Item("CompanyRegNumber"))
                    ' When sites are treated as companies, the VAT number comes from the logged-in
                    ' site rather than the company row. The company registration number always
                    ' comes from the company row.
                    If ConsiderSiteAsCompany() Then
                        sVATRegNo = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                    Else
                        sVATRegNo = IIf(IsDBNull(.Item("VatRegNumber")), "", .Item("VatRegNumber"))
                    End If
                End With
            Else
                sCompanyRegNo = ""
                sVATRegNo = ""
            End If
            Par(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Par(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Par(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Par(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Par(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Par(5) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Par(6) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Par(7) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Par(8) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Par(9) = New CrystalDecisions.Shared.ParameterDiscreteValue
            If (nPrintFormat = 5) Then Par(10) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Par(0).Value = sComName
            Par(1).Value = sComCode
            ' This read needs at least one invoice row; with none it throws and the Catch returns
            ' False.
            Dim sClientAddress As String = IIf(IsDBNull(dsInvprint.Tables(0).Rows(0).Item("SiteAddress")), "", dsInvprint.Tables(0).Rows(0).Item("SiteAddress"))
            ' Setting 63 is read without an existence check. If the setting is missing, indexing
            ' the empty result throws and the call returns False.
            Dim bClientAddress As Boolean = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=63")(0)("Value")
            ' Format 2 with setting 63 on shows the client's site address in the
            ' CompanyRegistration field; every other case shows the company code there.
            If (nPrintFormat = 2 And bClientAddress) Then
                Par(2).Value = sClientAddress
            Else
                Par(2).Value = sComCode
            End If
            Par(3).Value = cSession.LogedInSiteName
            Par(4).Value = "calritro connect"

            ' Matches the conversion above: converted invoices show their own currency symbol,
            ' others the session's.
            If Not (nNonMarkedupCurrencyID.Equals(cSession.CurrencyID)) Then
                Par(5).Value = nNonMarkedupCurrencySymBol
            Else
                Par(5).Value = cSession.CurrencySymbol
            End If
            Par(6).Value = sVATRegNo
            Par(7).Value = sCompanyRegNo
            Par(8).Value = sVATText
            Par(9).Value = bPrintDiscountedPriceOnly
            If (nPrintFormat = 5) Then Par(10).Value = bVatIncluded

            ' Formats 1, 2 and 5 pick the discount variant when the channel flag is set. Format 4
            ' picks a credit note layout for any invoice type other than 1. Format 3 and format 6
            ' each use a single layout.
            Select Case nPrintFormat
                Case 1
                    If Not (bDisplayLineDiscount) Then
                        rpt = New rptInvoice
                    Else
                        rpt = New rptInvoiceWithDiscount
                    End If
                    Dim boxRestocking As BoxObject = rpt.Section2.ReportObjects.Item("boxRestocking")
                    Dim txtRestocking As TextObject = rpt.Section2.ReportObjects.Item("txtRestocking")
                    boxRestocking.ObjectFormat.EnableSuppress = True
                    txtRestocking.ObjectFormat.EnableSuppress = True
                    ' Restocking elements start hidden and are shown only if some line has a
                    ' negative quantity. For example, a returned item with Quantity -2 makes them
                    ' visible.
                    Dim drNegatives() As DataRow = dsInvprint.Tables(0).Select("Quantity < 0")
                    If drNegatives.Length > 0 Then
                        boxRestocking.ObjectFormat.EnableSuppress = False
                        txtRestocking.ObjectFormat.EnableSuppress = False
                    End If
                Case 2
                    If Not (bDisplayLineDiscount) Then
                        rpt = New rptInvoiceAlternateFormat1
                    Else
                        rpt = New rptInvoiceWithDiscountAlternateFormat1
                    End If
                    Dim oLineRestock1 As LineObject = rpt.Section2.ReportObjects.Item("lnRestok1")
                    Dim oLineRestock2 As LineObject = rpt.Section2.ReportObjects.Item("lnRestok2")
                    oLineRestock1.ObjectFormat.EnableSuppress = True
                    oLineRestock2.ObjectFormat.EnableSuppress = True
                    ' Same rule as format 1, applied to the two restocking lines of this layout.
                    Dim drNegatives() As DataRow = dsInvprint.Tables(0).Select("Quantity < 0")
                    If drNegatives.Length > 0 Then
                        oLineRestock1.ObjectFormat.EnableSuppress = False
                        oLineRestock2.ObjectFormat.EnableSuppress = False
                    End If
                Case 3
                    rpt = New rptInvoicePrePrinted_01
                Case 4
                    If (nInvoiceType = 1) Then
                        rpt = New rptInvoicePrePrinted_02
                    Else
                        rpt = New crptCreditNotePrePrinted_01
                    End If
                Case 5
                    If Not (bDisplayLineDiscount) Then
                        rpt = New rptInvoiceAlternateFormat2
                    Else
                        rpt = New rptInvoiceWithDiscountAlternateFormat2
                    End If
                    Dim oLineRestock1 As LineObject = rpt.Section2.ReportObjects.Item("lnRestok1")
                    Dim oLineRestock2 As LineObject = rpt.Section2.ReportObjects.Item("lnRestok2")
                    oLineRestock1.ObjectFormat.EnableSuppress = True
                    oLineRestock2.ObjectFormat.EnableSuppress = True
                    ' Same negative-quantity rule as formats 1 and 2.
                    Dim drNegatives() As DataRow = dsInvprint.Tables(0).Select("Quantity < 0")
                    If drNegatives.Length > 0 Then
                        oLineRestock1.ObjectFormat.EnableSuppress = False
                        oLineRestock2.ObjectFormat.EnableSuppress = False
                    End If
                Case 6
                    rpt = New rptInvoiceAlternateFormat4

            End Select

            ' Formats 1, 2, 4 and 5 load the company logo from the company data. Format 6 loads
            ' header and footer logos from the logged-in site. Format 3 gets no logo subreport.
            Select Case nPrintFormat
                Case 1
                    rpt.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 2, 4, 5
                    rpt.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 6
                    rpt.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                    rpt.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
            End Select


            ' The report is bound to the first table, including any currency conversion done
            ' above.
            rpt.SetDataSource(dsInvprint.Tables(0))

            ' Par(1) is filled but not passed to any report field; Par(2) goes to
            ' CompanyRegistration.
            rpt.ParameterFields("CompanyName").CurrentValues.Add(Par(0))

            rpt.ParameterFields("CompanyRegistration").CurrentValues.Add(Par(2))
            rpt.ParameterFields("SiteName").CurrentValues.Add(Par(3))
            rpt.ParameterFields("ApplicationName").CurrentValues.Add(Par(4))
            rpt.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(Par(5))
            rpt.ParameterFields("VatRegNumber").CurrentValues.Add(Par(6))
            rpt.ParameterFields("CompanyRegNumber").CurrentValues.Add(Par(7))
            rpt.ParameterFields("VatText").CurrentValues.Add(Par(8))
            ' Par(9), holding bPrintDiscountedPriceOnly, is bound to this field; Par(10), holding
            ' bVatIncluded, is bound to bLogoNotRequired for format 5.
            rpt.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(Par(9))
            If (nPrintFormat = 5) Then rpt.ParameterFields("bLogoNotRequired").CurrentValues.Add(Par(10))
            SetImageSize(rpt)

            'Get selected customer and check if email address is null


            If Not IsDBNull(drInv("CustomerID")) Then

                Dim auth As New ws.cCalritroAuthentication
                auth.UserName = cSession.UserName
                auth.Password = cSession.Password
                oWS.cCalritroAuthenticationValue = auth
                ' The customer is fetched again here because the template path may not have run;
                ' it is read even when SendingType is 1.
                Dim dsCustomer As DataSet = oWS.CustomerListAll(drInv("CustomerID"), cSession.DealerCode)

                If (SendingType = 0 Or SendingType = 2) Then


                    If IsNumeric(dsCustomer.Tables(0).Rows(0)("SendMethod")) AndAlso (CInt(dsCustomer.Tables(0).Rows(0)("SendMethod")) = 3 AndAlso (Not dsCustomer.Tables(0).Rows(0)("SendAddress").ToString.Trim = "")) Then
                        ' A fixed file name in the application folder is overwritten by each
                        ' export.
                        Dim strFile As String = Application.StartupPath.ToString & "\" & "INV.pdf"
                        rpt.ExportToDisk(ExportFormatType.PortableDocFormat, strFile)

                        If Not IsDBNull(drInv("CustomerID")) Then
                            workInit.ShowProgress("Emailing invoice...")

                            dsCustomer.Merge(dsInvprint.Copy)
                            Dim mClass As New cMail
                            If mClass.Send(cMail.enumMailType.SendInvoice, dsCustomer, False, strFile, dsCustomer.Tables(0).Rows(0)("SendAddress")) Then bSent = True
                            workInit.StopProg()
                            ' Like the template path, this returns whether or not the mail went
                            ' out, so no print follows.
                            Return bSent
                        End If

                    End If

                End If
            End If

            '****If Send setting is set to send to both or send to printer
            If (SendingType = 0 Or SendingType = 1) Then

                workInit.ShowProgress("Printing invoice...")
                rpt.PrintOptions.PrinterName = sPrinterName
                rpt.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
                ' Prints the requested copies collated; start and end pages of 0 print every page.
                ' A4 is forced regardless of the printer's default.
                rpt.PrintToPrinter(iNumberofCopies, True, 0, 0)
                workInit.StopProg()
                bSent = True

            End If

        Catch ex As Exception
            ' Clears the progress display that an interrupted step may have left showing. bSent
            ' keeps whatever value it had before the exception.
            workInit.StopProg()
        Finally
            ' Runs on every exit, including the early returns, so a built-in report is always
            ' closed and disposed. The template path never assigns rpt, so nothing is released
            ' there.
            If Not (rpt Is Nothing) Then
                rpt.Close()
                rpt.Dispose()
            End If
        End Try
        Return bSent
    End Function
#End Region

End Module
