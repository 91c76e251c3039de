' Prints the current dealer return invoice or credit note straight to a printer, after first
' marking it as printed and saving it through the web service. The routine reads system settings
' and site channel data held on cSession to decide whether a customizable template takes over, or
' else which built-in Crystal Reports layout, printer and parameter set to use. When the invoice
' currency differs from the session currency, line amounts are converted first. Return lines with
' a negative quantity make the layout's restocking elements visible. The report object is closed
' and disposed in Finally whenever one was created, and failures show a message and are rethrown
' to the caller.
Imports Calritro.View.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.Reports
Imports CrystalDecisions.Shared
Imports BarTender

Partial Public Class frmDealerReturnReceive
    Inherits frmBase

#Region "Functions"

    ''' <summary>
    ''' Works only from the mdsInvoice field. If it is Nothing, the method returns at once without
    ''' saving or printing anything.
    ''' </summary>
    Private Sub PrintInvoiceDirect()
        ' Declared as Object outside the Try so that Finally can close it. Late binding lets any
        ' of the report classes be assigned here, with members such as Section2 and OpenSubreport
        ' resolved at run time.
        Dim oReport As Object = Nothing
        Try

            ' Starts at 1 and is replaced by the row's InvoiceTypeID. The value 1 takes the
            ' invoice settings branch below and 2 takes the credit note branch.
            Dim InvoiceTypePrintID As Integer = 1
            Dim ReportPrinter As String
            Dim CurrenyConvertion As Boolean
            Dim s As String = ""
            Dim NoOfCurrencyDecimalPlaces As Integer
            Dim InvoicePrintOutFormat As Integer
            Dim CRPTPArameter() As ParameterDiscreteValue

            ' Stays False when setting 116 is absent. It reaches the report only in format 5,
            ' where it is bound to the extra parameter slot.
            Dim IncludeGiftVoucherAmountInInvoicePayment As Boolean = False

            ' Select returns an array of matching rows, so the Length check guards the (0) index.
            ' The same pattern is used for every setting lookup in this method.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
                IncludeGiftVoucherAmountInInvoicePayment = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0)("Value"))
            End If

            ' Keeps the Boolean default of False when setting 120 is missing. It is later bound to
            ' the bDisplayPaymentTermsOnInvoice report parameter.
            Dim DisplayPaymentMethodSplits As Boolean

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
                DisplayPaymentMethodSplits = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0)("Value"))
            End If

            Dim dsInvoice As DataSet

            If Not mdsInvoice Is Nothing Then
                If mdsInvoice.Tables(0).Rows.Count > 0 Then

                    Dim lInvoiceID As Integer = mdsInvoice.Tables("tblInvoice").Rows(0).Item("invoiceID")
                    ' The status is changed before GetChanges so that the modified row is part of
                    ' the delta sent to InvoiceSave. The dataset that comes back replaces
                    ' mdsInvoice.
                    mdsInvoice.Tables("tblInvoice").Rows(0)("InvoiceStatusID") = 2 'Printed
                    mdsInvoice = oWS.InvoiceSave(mdsInvoice.GetChanges, cSession.LogedInSiteID, cSession.LogedInEmployeeID _
                            , cSession.DealerCode)
                    ' The ID is captured before the save replaces mdsInvoice. The print data is
                    ' then fetched fresh by that ID rather than taken from the edited dataset.
                    dsInvoice = GetInvoicePrint(lInvoiceID)
                End If
            Else
                Exit Sub
            End If

            If dsInvoice IsNot Nothing AndAlso dsInvoice.Tables.Contains("tblInvoice") AndAlso dsInvoice.Tables("tblInvoice").Rows.Count > 0 Then

                If Not cSession.dsSiteChannels Is Nothing Then
                    'Custmizable report      
                    Dim drTemplates() As DataRow = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & dsInvoice.Tables("tblInvoice").Rows(0)("ChannelID2") & " and CustomizableReportTypeID = " & 1)
                    ' Only the first template row matching the invoice's ChannelID2 and report
                    ' type 1 is used.
                    If drTemplates.Length > 0 Then
                        ' DBNull becomes 0, and a template ID of 0 means the built-in layouts
                        ' below are used instead.
                        Dim lTemptateID As Integer = Integer.Parse(IIf(IsDBNull(drTemplates(0).Item("CustomizableReportTemplateID")), 0, drTemplates(0).Item("CustomizableReportTemplateID")))
                        Dim lTypeID As Integer = Integer.Parse(IIf(IsDBNull(drTemplates(0).Item("CustomizableReportTypeID")), 0, drTemplates(0).Item("CustomizableReportTypeID")))
                        If lTemptateID <> 0 Then
                            Dim dsReport As New DataSet
                            Dim dtMain As DataTable = dsInvoice.Tables(0)
                            ' Both variables refer to the same invoice table. The two merges below
                            ' therefore copy the same rows twice.
                            Dim dtParm As DataTable = dsInvoice.Tables(0)
                            dsReport.Merge(dtMain)
                            ' Renaming after the first merge means the second Merge adds a new
                            ' tblInvoice table instead of folding rows into the existing one. The
                            ' resulting dataset holds tblMain and tblInvoice with identical rows.
                            dsReport.Tables("tblInvoice").TableName = "tblMain"
                            dsReport.Merge(dtParm)
                            PrintCustomizableReport(dsReport, lTemptateID, lTypeID, dsInvoice.Tables("tblInvoice").Rows(0)("ChannelID2"), 0, False, "", "", False, "", False)
                            ' Leaving here skips the built-in printing. Finally still runs, but
                            ' oReport is still Nothing, so nothing is closed.
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Stays 0 when there are no invoice rows. It is used below to find the site channel
            ' row that selects the discount variants.
            Dim ChannelID As Integer = 0
            If Not dsInvoice Is Nothing AndAlso dsInvoice.Tables(0).Rows.Count > 0 Then
                ChannelID = dsInvoice.Tables(0).Rows(0)("ChannelID2")
                InvoiceTypePrintID = dsInvoice.Tables(0).Rows(0)("InvoiceTypeID")
            End If

            Dim CurrenyID As Integer

            If Not dsInvoice Is Nothing AndAlso dsInvoice.Tables.Count > 0 Then

                If dsInvoice.Tables(0).Rows.Count > 0 Then

                    CurrenyID = dsInvoice.Tables(0).Rows(0)("CurrencyID")
                    s = dsInvoice.Tables(0).Rows(0)("CurrenySymBol")

                    ' CurrenyID holds 0 when no row was read. Any mismatch with the session
                    ' currency triggers the in-place conversion below.
                    If Not CurrenyID.Equals(cSession.CurrencyID) Then

                        ' Each money column is multiplied by that row's own ExchangeRate. For
                        ' example, a ProductPrice of 10 with an ExchangeRate of 1.5 becomes 15.
                        ' The edits touch only dsInvoice, which is not passed to InvoiceSave.
                        For Each oprow As DataRow In dsInvoice.Tables(0).Rows
                            oprow("ProductPrice") = oprow("ProductPrice") * oprow("ExchangeRate")
                            oprow("LineDiscount") = oprow("LineDiscount") * oprow("ExchangeRate")
                            oprow("LineTax") = oprow("LineTax") * oprow("ExchangeRate")
                            oprow("LineAmount") = oprow("LineAmount") * oprow("ExchangeRate")
                            oprow("PaidAmount") = oprow("PaidAmount") * oprow("ExchangeRate")
                            oprow("LineRestockingFee") = oprow("LineRestockingFee") * oprow("ExchangeRate")
                            oprow("CreditLimit") = oprow("CreditLimit") * oprow("ExchangeRate")
                        Next


                    End If
                End If
            End If

            ' Type 1 reads settings 48 and 82, and type 2 reads settings 81 and 83. Both branches
            ' fall back to layout format 1 and the session report printer.
            If InvoiceTypePrintID = 1 Then

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                    'Invoice printout
                    InvoicePrintOutFormat = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value")
                Else
                    InvoicePrintOutFormat = 1
                End If

                ' The configured printer is used only when the setting row exists, its value is
                ' not DBNull, and the session is not set to use the default printer.
                If _
                cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82").Length > 0 AndAlso _
                    Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")) AndAlso _
                            Not cSession.UseDefaultPrinter Then
                    'Invoice Printer
                    ReportPrinter = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")
                Else
                    ReportPrinter = cSession.ReportPrinter
                End If


            ElseIf InvoiceTypePrintID = 2 Then

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0 Then
                    'Credit Note printout
                    InvoicePrintOutFormat = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0)("Value")
                Else
                    InvoicePrintOutFormat = 1
                End If

                If _
                cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83").Length > 0 AndAlso _
                    Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value")) AndAlso _
                            Not cSession.UseDefaultPrinter Then
                    'Credit Note Printer
                    ReportPrinter = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value")
                Else
                    ReportPrinter = cSession.ReportPrinter
                End If

            End If

            ' The channel row's bDisplayInvoiceDiscount flag, with DBNull treated as False,
            ' decides whether formats 1, 2 and 5 load their WithDiscount report variants.
            If cSession.dsSiteChannels IsNot Nothing AndAlso cSession.dsSiteChannels.Tables(0) IsNot Nothing AndAlso cSession.dsSiteChannels.Tables(0).Select("channelID=" & ChannelID).Length > 0 Then
                CurrenyConvertion = CBool(IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & ChannelID)(0)("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & ChannelID)(0)("bDisplayInvoiceDiscount")))
            Else
                CurrenyConvertion = False
            End If

            Dim strEDTDealerName As String
            Dim strEDTSiteName As String
            Dim strCmbCustomerSearch As String

            ' The three strings are passed to GetComapnyDetails before being used as report
            ' parameters.
            GetComapnyDetails(strEDTDealerName, strEDTSiteName, strCmbCustomerSearch)

            Dim VatRegNumber As String
            Dim CompanyRegNumber As String
            ' Only the first company row is read, and DBNull values become empty strings. When
            ' ConsiderSiteAsCompany returns True, the VAT number comes from the logged-in site
            ' instead of the company row.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim CurrencyRow As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                CompanyRegNumber = IIf(IsDBNull(CurrencyRow("CompanyRegNumber")), "", CurrencyRow("CompanyRegNumber"))
                If ConsiderSiteAsCompany() = True Then
                    VatRegNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    VatRegNumber = IIf(IsDBNull(CurrencyRow("VatRegNumber")), "", CurrencyRow("VatRegNumber"))
                End If
            Else
                CompanyRegNumber = ""
                VatRegNumber = ""
            End If

            ' VB array bounds are inclusive. New ParameterDiscreteValue(10) {} gives 11 slots (0
            ' to 10) for format 5, and (9) gives 10 slots (0 to 9) for all other formats.
            If InvoicePrintOutFormat = 5 Then
                CRPTPArameter = New ParameterDiscreteValue(10) {}
            Else
                CRPTPArameter = New ParameterDiscreteValue(9) {}
            End If

            CRPTPArameter(0) = New ParameterDiscreteValue
            CRPTPArameter(1) = New ParameterDiscreteValue
            CRPTPArameter(2) = New ParameterDiscreteValue
            CRPTPArameter(3) = New ParameterDiscreteValue
            CRPTPArameter(4) = New ParameterDiscreteValue
            CRPTPArameter(5) = New ParameterDiscreteValue
            CRPTPArameter(6) = New ParameterDiscreteValue
            CRPTPArameter(7) = New ParameterDiscreteValue
            CRPTPArameter(8) = New ParameterDiscreteValue
            CRPTPArameter(9) = New ParameterDiscreteValue


            If InvoicePrintOutFormat = 5 Then
                CRPTPArameter(10) = New ParameterDiscreteValue
            End If

            CRPTPArameter(0).Value = strEDTDealerName
            CRPTPArameter(1).Value = strEDTSiteName
            CRPTPArameter(2).Value = strEDTSiteName
            CRPTPArameter(3).Value = Calritro.View.Common.cSession.LogedInSiteName
            CRPTPArameter(4).Value = "calritro connect"
            ' When the currency IDs differ, the symbol comes from the invoice row's CurrenySymBol
            ' column held in s. Otherwise the session symbol is used.
            If Not CurrenyID.Equals(cSession.CurrencyID) Then
                CRPTPArameter(5).Value = s
            Else
                CRPTPArameter(5).Value = cSession.CurrencySymbol
            End If
            CRPTPArameter(6).Value = VatRegNumber
            CRPTPArameter(7).Value = CompanyRegNumber
            CRPTPArameter(8).Value = sVATText
            CRPTPArameter(9).Value = DisplayPaymentMethodSplits
            If InvoicePrintOutFormat = 5 Then
                CRPTPArameter(10).Value = IncludeGiftVoucherAmountInInvoicePayment
            End If

            ' Formats 1, 2 and 5 first suppress their restocking objects, then unsuppress them if
            ' any line has a negative Quantity. For example, a return line with Quantity -2 makes
            ' them visible.
            Select Case InvoicePrintOutFormat
                Case 1
                    If CurrenyConvertion = False Then
                        oReport = New Calritro.Reports.rptInvoice
                    Else
                        oReport = New Calritro.Reports.rptInvoiceWithDiscount
                    End If
                    Dim boxRestocking As BoxObject = oReport.Section2.ReportObjects.Item("boxRestocking")
                    Dim txtRestocking As TextObject = oReport.Section2.ReportObjects.Item("txtRestocking")

                    boxRestocking.ObjectFormat.EnableSuppress = True
                    txtRestocking.ObjectFormat.EnableSuppress = True

                    Dim qry() As DataRow = dsInvoice.Tables(0).Select("Quantity < 0")
                    If qry.Length > 0 Then
                        boxRestocking.ObjectFormat.EnableSuppress = False
                        txtRestocking.ObjectFormat.EnableSuppress = False
                    End If
                Case 2
                    If CurrenyConvertion = False Then
                        oReport = New Calritro.Reports.rptInvoiceAlternateFormat1
                    Else
                        oReport = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat1
                    End If
                    Dim lnRestok1 As LineObject = oReport.Section2.ReportObjects.Item("lnRestok1")
                    Dim lnRestok2 As LineObject = oReport.Section2.ReportObjects.Item("lnRestok2")

                    lnRestok1.ObjectFormat.EnableSuppress = True
                    lnRestok2.ObjectFormat.EnableSuppress = True

                    Dim qry() As DataRow = dsInvoice.Tables(0).Select("Quantity < 0")
                    If qry.Length > 0 Then
                        lnRestok1.ObjectFormat.EnableSuppress = False
                        lnRestok2.ObjectFormat.EnableSuppress = False
                    End If
                Case 3
                    oReport = New Calritro.Reports.rptInvoicePrePrinted_01
                Case 4
                    ' For format 4, any type other than 1 loads the pre-printed credit note
                    ' layout.
                    If InvoiceTypePrintID = 1 Then
                        oReport = New Calritro.Reports.rptInvoicePrePrinted_02
                    Else '2: Credit :1: Invoice printing 
                        oReport = New Calritro.Reports.crptCreditNotePrePrinted_01()
                    End If
                Case 5
                    If CurrenyConvertion = False Then
                        oReport = New Calritro.Reports.rptInvoiceAlternateFormat2
                    Else
                        oReport = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat2
                    End If
                    Dim lnRestok1 As LineObject = oReport.Section2.ReportObjects.Item("lnRestok1")
                    Dim lnRestok2 As LineObject = oReport.Section2.ReportObjects.Item("lnRestok2")

                    lnRestok1.ObjectFormat.EnableSuppress = True
                    lnRestok2.ObjectFormat.EnableSuppress = True

                    Dim qry() As DataRow = dsInvoice.Tables(0).Select("Quantity < 0")
                    If qry.Length > 0 Then
                        lnRestok1.ObjectFormat.EnableSuppress = False
                        lnRestok2.ObjectFormat.EnableSuppress = False
                    End If
                Case 6
                    oReport = New Calritro.Reports.rptInvoiceAlternateFormat4
            End Select

            ' Subreport names must match those embedded in each report class. Format 3 feeds the
            ' invoice lines to its VAT code list, and format 6 feeds the logged-in site table to
            ' both header and footer logos.
            Select Case InvoicePrintOutFormat
                Case 1
                    oReport.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 2, 4
                    oReport.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 3
                    oReport.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(dsInvoice.Tables(0))
                Case 5
                    oReport.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 6
                    oReport.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                    oReport.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
            End Select

            ' Parameters are bound by name from the array. Slot 1 is never bound, and
            ' CompanyRegistration receives slot 2, which holds the site name.
            oReport.SetDataSource(dsInvoice.Tables(0))
            oReport.ParameterFields("CompanyName").CurrentValues.Add(CRPTPArameter(0))
            oReport.ParameterFields("CompanyRegistration").CurrentValues.Add(CRPTPArameter(2))
            oReport.ParameterFields("SiteName").CurrentValues.Add(CRPTPArameter(3))
            oReport.ParameterFields("ApplicationName").CurrentValues.Add(CRPTPArameter(4))
            oReport.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(CRPTPArameter(5))
            oReport.ParameterFields("VatRegNumber").CurrentValues.Add(CRPTPArameter(6))
            oReport.ParameterFields("CompanyRegNumber").CurrentValues.Add(CRPTPArameter(7))
            oReport.ParameterFields("VatText").CurrentValues.Add(CRPTPArameter(8))
            oReport.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(CRPTPArameter(9))
            ' bLogoNotRequired is bound only in format 5, because slot 10 exists only in that
            ' case.
            If InvoicePrintOutFormat = 5 Then
                oReport.ParameterFields("bLogoNotRequired").CurrentValues.Add(CRPTPArameter(10))
            End If

            ' The report is passed to mCommon.SetImageSize before the print options are set.
            mCommon.SetImageSize(oReport)

            ' The printer comes from the settings branch chosen by invoice type, and the paper
            ' size is fixed to A4 for every layout.
            oReport.PrintOptions.PrinterName = ReportPrinter
            oReport.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4

            ' The arguments request one copy, collated, with start and end page 0, which Crystal
            ' treats as all pages.
            oReport.PrintToPrinter(1, True, 0, 0)


        Catch ex As Exception

            ' The user sees the message, then the exception is rethrown so the caller also learns
            ' of the failure. Finally still disposes the report.
            mCommon.MsgBox("Invoice printing failed.", MsgBoxStyle.Critical, "calritro connect")
            Throw ex

        Finally
            ' This guard is needed because the early exits and the template path leave oReport as
            ' Nothing.
            If oReport IsNot Nothing Then
                oReport.Close()
                oReport.Dispose()
            End If
        End Try
    End Sub
#End Region

End Class
