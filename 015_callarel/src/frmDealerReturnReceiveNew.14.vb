' Prints the invoice held in dsInvoice straight to the printer named by sPrinterName, with no
' preview. It first looks for a customizable report template set up for the invoice's channel; if
' one is found, it hands a merged dataset to the common template printer and stops there.
' Otherwise it reads the channel's discount display setting, converts money columns to the session
' currency when the invoice currency differs, builds the Crystal parameter values, and picks a
' report class and its subreports from iInvoiceFormat. It then prints one A4 copy. Any failure
' shows a message and is rethrown to the caller.
Imports Calritro.View.Common

Partial Public Class frmDealerReturnReceiveNew
    Inherits frmBase

    Private Sub PrintInvoiceDirect()
        Try
            ' Setting 120, as the form read it when it loaded.
            Dim bDisplayPaymentTermsOnInvoice As Boolean = Me.bDisplayPaymentTermsOnInvoice
            Dim iCurrency As Integer
            Dim sCurrenySymBol = ""
            ' These defaults stay in force when dsInvoice is missing or empty: channel 0 and
            ' invoice type 1.
            Dim iChannelID As Integer = 0
            Dim iInvoiceTypeID As Integer = 1
            If Not dsInvoice Is Nothing AndAlso dsInvoice.Tables(0).Rows.Count > 0 Then

                ' ChannelID2 overrides ChannelID when present; for example ChannelID 3 with
                ' ChannelID2 null gives 3, but ChannelID2 7 gives 7.
                If dsInvoice.Tables(0).Rows(0)("ChannelID2") Is DBNull.Value Then
                    iChannelID = CInt(dsInvoice.Tables(0).Rows(0)("ChannelID"))
                Else
                    iChannelID = CInt(dsInvoice.Tables(0).Rows(0)("ChannelID2"))
                End If
                ' The invoice type only matters for format 4, where 1 picks the pre-printed
                ' invoice and any other value the pre-printed credit note.
                iInvoiceTypeID = dsInvoice.Tables(0).Rows(0)("InvoiceTypeID")
            End If

            ' The template route needs a table named tblInvoice with rows, plus loaded site
            ' channel data.
            If Not dsInvoice Is Nothing AndAlso dsInvoice.Tables.Contains("tblInvoice") AndAlso dsInvoice.Tables("tblInvoice").Rows.Count > 0 Then
                If Not cSession.dsSiteChannels Is Nothing Then

                    Dim dr = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & iChannelID & " and CustomizableReportTypeID = " & EnumCustomizableType.Invoice)
                    If dr.Length > 0 Then

                        ' A null template ID becomes 0, which skips the template route at the next
                        ' check.
                        Dim iTemplateID As Integer = Integer.Parse(IIf(IsDBNull(dr(0)("CustomizableReportTemplateID")), 0, dr(0)("CustomizableReportTemplateID")))
                        Dim iTypeID As Integer = Integer.Parse(IIf(IsDBNull(dr(0)("CustomizableReportTypeID")), 0, dr(0)("CustomizableReportTypeID")))


                        If iTemplateID <> 0 Then
                            Dim ds As New DataSet
                            ' The table is renamed after the first merge, so Tables(0) is expected
                            ' to be the one named tblInvoice. The second merge adds it again under
                            ' its own name, so the template gets tblMain and tblInvoice with the
                            ' same rows.
                            Dim tblMain As DataTable = dsInvoice.Tables(0)
                            Dim tblMain1 As DataTable = dsInvoice.Tables(0)
                            ds.Merge(tblMain)
                            ds.Tables("tblInvoice").TableName = "tblMain"
                            ds.Merge(tblMain1)
                            ' The method returns right after this call. The currency conversion
                            ' and Crystal setup below never run for template printing, so amounts
                            ' go out in the invoice's own currency.
                            Calritro.View.Common.Common.PrintCustomizableReport(ds, iTemplateID, iTypeID, iChannelID, 0, False, "", "", False, "")

                            Return
                        End If
                    End If
                End If
            End If

            ' The discount flag decides between the plain and the with-discount layouts in formats
            ' 1, 2 and 5. It is False when no site channel row matches or when the column is null.
            If Not cSession.dsSiteChannels Is Nothing AndAlso Not cSession.dsSiteChannels.Tables(0) Is Nothing AndAlso cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannelID).Length > 0 Then
                bDisplayInvoiceDiscount = IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannelID)(0)("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannelID)(0)("bDisplayInvoiceDiscount"))
            Else
                bDisplayInvoiceDiscount = False
            End If

            If Not dsInvoice Is Nothing AndAlso dsInvoice.Tables.Count > 0 Then
                If dsInvoice.Tables(0).Rows.Count > 0 Then
                    iCurrency = CInt(dsInvoice.Tables(0).Rows(0)("CurrencyID"))
                    sCurrenySymBol = CStr(dsInvoice.Tables(0).Rows(0)("CurrenySymBol"))
                    ' Every money column on every row is multiplied by that row's own
                    ' ExchangeRate; for example ProductPrice 10 at rate 1.5 becomes 15. The rows
                    ' in dsInvoice are changed in place and keep the converted values after this
                    ' method ends.
                    If Not iCurrency.Equals(cSession.CurrencyID) Then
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

            Dim cr As Object

            Dim arrParameterField As CrystalDecisions.Shared.ParameterDiscreteValue()

            ' ReDim takes the upper bound, so 10 gives 11 slots (0 to 10). Only format 5 has the
            ' extra bLogoNotRequired parameter.
            If iInvoiceFormat = 5 Then
                ReDim arrParameterField(10)
            Else
                ReDim arrParameterField(9)
            End If

            arrParameterField(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParameterField(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParameterField(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParameterField(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParameterField(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParameterField(5) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParameterField(6) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParameterField(7) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParameterField(8) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParameterField(9) = New CrystalDecisions.Shared.ParameterDiscreteValue

            If iInvoiceFormat = 5 Then
                arrParameterField(10) = New CrystalDecisions.Shared.ParameterDiscreteValue
            End If

            arrParameterField(0).Value = sCompanyName
            arrParameterField(1).Value = sCompanyAddress
            arrParameterField(2).Value = sCompanyAddress
            arrParameterField(3).Value = cSession.LogedInSiteName
            arrParameterField(4).Value = "salestar connect"
            ' The currency symbol follows the invoice's own CurrencyID: its symbol when that
            ' differs from the session currency, the session symbol otherwise.
            If Not iCurrency.Equals(cSession.CurrencyID) Then
                arrParameterField(5).Value = sCurrenySymBol
            Else
                arrParameterField(5).Value = cSession.CurrencySymbol
            End If
            arrParameterField(6).Value = sVatNumber
            arrParameterField(7).Value = sCompanyRegNumber
            arrParameterField(8).Value = mCommon.sVATText
            arrParameterField(9).Value = bDisplayPaymentTermsOnInvoice

            If iInvoiceFormat = 5 Then
                arrParameterField(10).Value = bLogoNotRequired
            End If

            ' For a format outside 1 to 6, cr stays Nothing. The first late-bound call on it below
            ' then throws, which ends in the failure message.
            Select Case iInvoiceFormat
                Case 1
                    If Not bDisplayInvoiceDiscount Then
                        cr = New Calritro.Reports.rptInvoice
                    Else
                        cr = New Calritro.Reports.rptInvoiceWithDiscount
                    End If

                    Dim boxRestocking As CrystalDecisions.CrystalReports.Engine.BoxObject
                    Dim txtRestocking As CrystalDecisions.CrystalReports.Engine.TextObject

                    ' cr is typed Object, so these lookups are late-bound. Each report must have a
                    ' Section2 holding objects with these exact names, or a runtime error is
                    ' raised.
                    boxRestocking = cr.Section2.ReportObjects.Item("boxRestocking")
                    txtRestocking = cr.Section2.ReportObjects.Item("txtRestocking")
                    ' The restocking box and text start hidden and are shown only when at least
                    ' one row has a negative Quantity. For example, rows with quantities 2 and -1
                    ' give one match, so they are shown.
                    boxRestocking.ObjectFormat.EnableSuppress = True
                    txtRestocking.ObjectFormat.EnableSuppress = True

                    Dim drReturn = dsInvoice.Tables(0).Select("Quantity < 0")
                    If drReturn.Length > 0 Then
                        boxRestocking.ObjectFormat.EnableSuppress = False
                        txtRestocking.ObjectFormat.EnableSuppress = False
                    End If
                Case 2
                    If Not bDisplayInvoiceDiscount Then
                        cr = New Calritro.Reports.rptInvoiceAlternateFormat1
                    Else
                        cr = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat1
                    End If

                    Dim lnRestok1 As CrystalDecisions.CrystalReports.Engine.LineObject
                    Dim lnRestok2 As CrystalDecisions.CrystalReports.Engine.LineObject

                    ' Formats 2 and 5 mark the restocking area with two lines instead of a box,
                    ' using the same negative-quantity rule.
                    lnRestok1 = cr.Section2.ReportObjects.Item("lnRestok1")
                    lnRestok2 = cr.Section2.ReportObjects.Item("lnRestok2")
                    lnRestok1.ObjectFormat.EnableSuppress = True
                    lnRestok2.ObjectFormat.EnableSuppress = True

                    Dim drReturn = dsInvoice.Tables(0).Select("Quantity < 0")
                    If drReturn.Length > 0 Then
                        lnRestok1.ObjectFormat.EnableSuppress = False
                        lnRestok2.ObjectFormat.EnableSuppress = False
                    End If
                Case 3
                    cr = New Calritro.Reports.rptInvoicePrePrinted_01
                Case 4
                    If iInvoiceTypeID = 1 Then
                        cr = New Calritro.Reports.rptInvoicePrePrinted_02
                    Else
                        cr = New Calritro.Reports.crptCreditNotePrePrinted_01
                    End If
                Case 5
                    If Not bDisplayInvoiceDiscount Then
                        cr = New Calritro.Reports.rptInvoiceAlternateFormat2
                    Else
                        cr = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat2
                    End If

                    Dim lnRestok1 As CrystalDecisions.CrystalReports.Engine.LineObject
                    Dim lnRestok2 As CrystalDecisions.CrystalReports.Engine.LineObject

                    lnRestok1 = cr.Section2.ReportObjects.Item("lnRestok1")
                    lnRestok2 = cr.Section2.ReportObjects.Item("lnRestok2")
                    lnRestok1.ObjectFormat.EnableSuppress = True
                    lnRestok2.ObjectFormat.EnableSuppress = True

                    Dim drReturn = dsInvoice.Tables(0).Select("Quantity < 0")
                    If drReturn.Length > 0 Then
                        lnRestok1.ObjectFormat.EnableSuppress = False
                        lnRestok2.ObjectFormat.EnableSuppress = False
                    End If
                Case 6
                    cr = New Calritro.Reports.rptInvoiceAlternateFormat4
            End Select
            ' Subreports are bound after the report is created. Formats 1, 2, 4 and 5 take company
            ' data for the logo. Format 3 feeds the invoice rows to its VAT code list. Format 6
            ' takes the logged-in site's table for both header and footer logos.
            Select Case iInvoiceFormat
                Case 1
                    cr.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))

                Case 2, 4
                    cr.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

                Case 3
                    cr.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(dsInvoice.Tables(0))

                Case 5
                    cr.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

                Case 6
                    cr.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                    cr.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
            End Select

            ' The main data source is the first invoice table, so it already holds any currency
            ' conversion done above.
            cr.SetDataSource(dsInvoice.Tables(0))

            ' Parameters are bound by name, so each name must exist in the chosen report. The
            ' CompanyRegistration parameter takes slot 2, which holds sCompanyAddress.
            cr.ParameterFields("CompanyName").CurrentValues.Add(arrParameterField(0))
            cr.ParameterFields("CompanyRegistration").CurrentValues.Add(arrParameterField(2))
            cr.ParameterFields("SiteName").CurrentValues.Add(arrParameterField(3))
            cr.ParameterFields("ApplicationName").CurrentValues.Add(arrParameterField(4))
            cr.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(arrParameterField(5))
            cr.ParameterFields("VatRegNumber").CurrentValues.Add(arrParameterField(6))
            cr.ParameterFields("CompanyRegNumber").CurrentValues.Add(arrParameterField(7))
            cr.ParameterFields("VatText").CurrentValues.Add(arrParameterField(8))
            ' This receives the local copy of the payment terms setting taken at the start of the
            ' method.
            cr.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(arrParameterField(9))

            ' Only format 5 declares bLogoNotRequired, so it is added only for that format.
            If iInvoiceFormat = 5 Then
                cr.ParameterFields("bLogoNotRequired").CurrentValues.Add(arrParameterField(10))
            End If

            ' Called after data and parameters are set, and before the print options.
            Call mCommon.SetImageSize(cr)

            cr.PrintOptions.PrinterName = sPrinterName
            cr.PrintOptions.PaperSize = CrystalDecisions.[Shared].PaperSize.PaperA4

            ' Prints one collated copy. Start and end page 0 mean all pages.
            cr.PrintToPrinter(1, True, 0, 0)
        Catch ex As Exception
            ' The user sees the message, and the exception still goes on to the caller.
            mCommon.MsgBox("Invoice printing failed.", MsgBoxStyle.Critical, "salestar connect")
            Throw ex
        End Try
    End Sub

End Class
