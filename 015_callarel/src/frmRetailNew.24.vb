' Prints a retail invoice or credit note straight to a printer through Crystal Reports, as part of
' the frmRetailNew form. PrintInvoiceDirect uses the caller's invoice DataSet, or loads one with
' GetInvoicePrint. It reads the session's tblSystemSetting rows to choose a report format, a
' printer and a copy count. When the invoice currency differs from the session currency, it
' converts the money columns. It then picks a report class by format and discount setting, binds
' subreports, the main data source and parameter values, and prints on A4. Option Compare Text
' makes string comparisons in this file ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View
Imports Calritro.View.Presenter
Imports Calritro.View.Common
Imports Calritro.Communication.EDI
Imports System.Web
Imports System.Drawing.Printing
Imports calritro.cardtransaction.Common
Imports calritro.cardtransaction.TransDAL
Imports calritro.cardtransaction.PinPad
Imports Jacksonsoft


Partial Public Class frmRetailNew
    Inherits frmBase
#Region "PrintInvoice"

    ''' <summary>
    ''' The optional pDS is used as the invoice data when it is given. Because it is passed by
    ''' reference and assigned to dsInv, the exchange-rate conversion below changes the caller's
    ''' rows in place. Any exception is shown to the user as a message box and then thrown again to
    ''' the caller.
    ''' </summary>
    Private Sub PrintInvoiceDirect(Optional ByRef pDS As DataSet = Nothing)
        Try
            ' Defaults to 1, so an invoice DataSet with no rows is treated as invoice type 1 when
            ' the format and printer settings are chosen.
            Dim iInvoiceType As Integer = 1
            Dim strCurrencySymbol As String = ""

            Dim iRptFormatID As Integer
            Dim iRptPrinterID As String

            Dim iCopies As Integer
            Dim iChannelID As Integer
            'Code modification for bRestockingFee
            Dim bRestockingFee As Boolean = False
            ' Declared as Object, so every report member used below (Section2, OpenSubreport,
            ' ParameterFields, PrintOptions) is resolved at run time. A report class lacking one
            ' of them throws into the Catch block.
            Dim objCreditNote As Object
            ' Setting 116 supplies the restocking-fee flag, which reaches the report only for
            ' format 5.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
                bRestockingFee = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0)("Value")
            End If
            Dim bCustomCurrencySymbol As Boolean
            ' Setting 120 is converted with CBool when present; when it is absent the flag stays
            ' False.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
                bCustomCurrencySymbol = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0)("Value"))
            End If
            Dim sDestination As String
            Dim sDCc As String
            Dim sDVatCc As String
            ' The values left in sDestination and sDCc after this call become report parameters 0,
            ' 1 and 2.
            Call GetComapnyDetails(sDestination, sDCc, sDVatCc)

            ' The copy count comes from the form's text box only when setting 6 exists. An empty
            ' box becomes 0 and then 1 below, and non-numeric text makes CInt throw into the Catch
            ' block.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                If Me.txtNoOfInvoice.Text = String.Empty Then
                    Me.txtNoOfInvoice.Text = "0"
                End If
                iCopies = CInt(Me.txtNoOfInvoice.Text)
            Else
                iCopies = 1
            End If

            ' Zero copies is raised to one, so an empty txtNoOfInvoice still prints a single copy.
            If iCopies = 0 Then
                iCopies = 1
            End If

            Dim dr As DataRow
            Dim sCompanyRegistration As String
            Dim sVatRegistration As String
            ' Registration numbers come from the first company row, with DBNull read as an empty
            ' string. With no company rows, both are empty.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                dr = cSession.CompanyData.Tables(0).Rows(0)
                sCompanyRegistration = IIf(IsDBNull(dr("CompanyRegNumber")), "", dr("CompanyRegNumber"))
                ' When sites are treated as companies, the VAT number is the logged-in site's
                ' number, not the company's.
                If ConsiderSiteAsCompany() Then
                    sVatRegistration = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    sVatRegistration = IIf(IsDBNull(dr("VatRegNumber")), "", dr("VatRegNumber"))
                End If
            Else
                sCompanyRegistration = ""
                sVatRegistration = ""
            End If

            Dim dsInv As DataSet
            ' The caller's DataSet is used as is, not copied, so later edits to dsInv rows also
            ' reach pDS.
            If Not (pDS Is Nothing) Then
                dsInv = pDS
            Else
                dsInv = GetInvoicePrint()
            End If

            '-----------Set parameters for Format and Printer----------'

            Dim intCurrencyID As Integer

            ' Channel and invoice type come from the first invoice row only. With no rows, the
            ' channel stays 0 and the type stays 1.
            iChannelID = 0
            If Not dsInv Is Nothing Then
                If dsInv.Tables(0).Rows.Count > 0 Then
                    iChannelID = dsInv.Tables(0).Rows(0)("ChannelID2")
                    iInvoiceType = dsInv.Tables(0).Rows(0)("InvoiceTypeID")
                End If
            End If

            ' Type 1 reads format setting 48 and printer setting 82; type 2 reads settings 81 and
            ' 83. The format defaults to 1 when its setting row is missing. The session report
            ' printer is used when the printer setting is missing or DBNull, or when the session
            ' prefers the default printer.
            If iInvoiceType = 1 Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                    iRptFormatID = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value")
                Else
                    iRptFormatID = 1
                End If

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")) AndAlso Not cSession.UseDefaultPrinter Then
                    iRptPrinterID = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")
                Else
                    iRptPrinterID = cSession.ReportPrinter
                End If

            ElseIf iInvoiceType = 2 Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0 Then
                    iRptFormatID = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0)("Value")
                Else
                    iRptFormatID = 1
                End If

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value")) AndAlso Not cSession.UseDefaultPrinter Then
                    iRptPrinterID = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value")
                Else
                    iRptPrinterID = cSession.ReportPrinter
                End If
            End If

            Dim Args() As CrystalDecisions.Shared.ParameterDiscreteValue
            ' Format 5 needs an eleventh parameter value, so the array is sized 0 to 10 instead of
            ' 0 to 9.
            If iRptFormatID = 5 Then
                ReDim Args(10)
            Else
                ReDim Args(9)
            End If

            Args(0) = New CrystalDecisions.Shared.ParameterDiscreteValue 'Div Name
            Args(1) = New CrystalDecisions.Shared.ParameterDiscreteValue 'DCc
            Args(2) = New CrystalDecisions.Shared.ParameterDiscreteValue 'Div Address
            Args(3) = New CrystalDecisions.Shared.ParameterDiscreteValue 'Site Name
            Args(4) = New CrystalDecisions.Shared.ParameterDiscreteValue 'Application Name
            Args(5) = New CrystalDecisions.Shared.ParameterDiscreteValue 'Currency Symbol
            Args(6) = New CrystalDecisions.Shared.ParameterDiscreteValue 'VAT Number
            Args(7) = New CrystalDecisions.Shared.ParameterDiscreteValue 'Registration Number
            Args(8) = New CrystalDecisions.Shared.ParameterDiscreteValue 'VAT text
            Args(9) = New CrystalDecisions.Shared.ParameterDiscreteValue 'Custom currency symbol
            If iRptFormatID = 5 Then
                Args(10) = New CrystalDecisions.Shared.ParameterDiscreteValue
            End If

            ' Args(1) and Args(2) both hold sDCc; only Args(2) is bound below, to the
            ' CompanyRegistration parameter.
            Args(0).Value = sDestination
            Args(1).Value = sDCc
            Args(2).Value = sDCc
            Args(3).Value = cSession.LogedInSiteName
            Args(4).Value = "calritro connect"
            Args(5).Value = cSession.CurrencySymbol
            Args(6).Value = sVatRegistration
            Args(7).Value = sCompanyRegistration
            Args(8).Value = mCommon.sVATText
            ' Args(9) carries the custom currency symbol flag and is bound below to
            ' bDisplayPaymentTermsOnInvoice. Args(10) carries the restocking-fee flag and is bound
            ' to bLogoNotRequired.
            Args(9).Value = bCustomCurrencySymbol
            If iRptFormatID = 5 Then
                Args(10).Value = bRestockingFee
            End If


            Dim bSiteLogoAvailable As Boolean = False
            ' For invoice types 1 and 2, the site logo is kept only when the first company row has
            ' a SiteLogo value and bUseSiteLogo is true. Otherwise every company row has its logo
            ' cleared, inside cSession.CompanyData itself, and nothing here restores it. The logo
            ' subreports of formats 1, 2 and 5 are bound to that same table. Row 0 is read
            ' directly, so an empty company table throws here for types 1 and 2.
            If (iInvoiceType = 1 Or iInvoiceType = 2) _
            AndAlso Not IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("SiteLogo")) _
            AndAlso CBool(cSession.CompanyData.Tables(0).Rows(0)("bUseSiteLogo")) Then
                bSiteLogoAvailable = True
            Else
                For Each dr1 As DataRow In cSession.CompanyData.Tables(0).Rows
                    dr1("bUseSiteLogo") = False
                    dr1("SiteLogo") = DBNull.Value
                Next
            End If

            '-----------Refresh results and do exchange rate calcualtions----------'

            If Not dsInv Is Nothing AndAlso dsInv.Tables.Count > 0 Then
                ' Guarded by the row count, so an invoice without rows leaves intCurrencyID at 0
                ' and strCurrencySymbol at its initial value.
                If dsInv.Tables(0).Rows.Count > 0 Then

                    intCurrencyID = dsInv.Tables(0).Rows(0)("CurrencyID")
                    strCurrencySymbol = dsInv.Tables(0).Rows(0)("CurrenySymBol")

                    '-----Do Exchange rate Calculations - Start
                    If Not intCurrencyID.Equals(cSession.CurrencyID) Then
                        ' Every money column in each row is multiplied by that row's ExchangeRate;
                        ' for example, a ProductPrice of 10 with ExchangeRate 1.5 becomes 15. The
                        ' rows are changed in place, so printing the same DataSet again multiplies
                        ' them again.
                        For Each dr1 As DataRow In dsInv.Tables(0).Rows
                            dr1("ProductPrice") = dr1("ProductPrice") * dr1("ExchangeRate")
                            dr1("LineDiscount") = dr1("LineDiscount") * dr1("ExchangeRate")
                            dr1("LineTax") = dr1("LineTax") * dr1("ExchangeRate")
                            dr1("LineAmount") = dr1("LineAmount") * dr1("ExchangeRate")
                            dr1("PaidAmount") = dr1("PaidAmount") * dr1("ExchangeRate")
                            dr1("LineRestockingFee") = dr1("LineRestockingFee") * dr1("ExchangeRate")
                            dr1("CreditLimit") = dr1("CreditLimit") * dr1("ExchangeRate")
                        Next
                    End If
                    '-----Do Exchange rate Calculations - End

                End If
            End If
            '-----------Refresh results and do exchange rate calcualtions----------'

            If Not intCurrencyID.Equals(cSession.CurrencyID) Then
                ' The currency symbol follows the same currency test: a foreign-currency invoice
                ' shows its own CurrenySymBol, and any other invoice shows the session symbol.
                ' With no invoice rows, intCurrencyID is 0, so this branch runs unless the session
                ' currency ID equals 0.
                Args(5).Value = strCurrencySymbol
            Else
                Args(5).Value = cSession.CurrencySymbol
            End If

            Dim bDis As Boolean
            ' The discount variant depends on the invoice channel's bDisplayInvoiceDiscount. No
            ' matching channel row, or a DBNull value, gives False.
            If Not cSession.dsSiteChannels Is Nothing AndAlso Not cSession.dsSiteChannels.Tables(0) Is Nothing AndAlso cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannelID).Length > 0 Then
                bDis = IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannelID)(0)("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannelID)(0)("bDisplayInvoiceDiscount"))
            Else
                bDis = False
            End If

            '---Preprinted or blank paper
            Select Case iRptFormatID

                ' The restocking box and text start suppressed. They are shown only when at least
                ' one invoice line has a quantity below zero.
                Case 1
                    If bDis = False Then
                        objCreditNote = New Calritro.Reports.rptInvoice
                    Else
                        objCreditNote = New Calritro.Reports.rptInvoiceWithDiscount
                    End If
                    Dim boxRestocking As CrystalDecisions.CrystalReports.Engine.BoxObject = objCreditNote.Section2.ReportObjects.Item("boxRestocking")
                    Dim txtRestocking As CrystalDecisions.CrystalReports.Engine.TextObject = objCreditNote.Section2.ReportObjects.Item("txtRestocking")
                    boxRestocking.ObjectFormat.EnableSuppress = True
                    txtRestocking.ObjectFormat.EnableSuppress = True
                    Dim drInv() As DataRow = dsInv.Tables(0).Select("Quantity < 0")
                    If drInv.Length > 0 Then
                        boxRestocking.ObjectFormat.EnableSuppress = False
                        txtRestocking.ObjectFormat.EnableSuppress = False
                    End If
                ' Formats 2 and 5 apply the same negative-quantity rule to the two restocking
                ' lines in Section2.
                Case 2
                    If bDis = False Then
                        objCreditNote = New Calritro.Reports.rptInvoiceAlternateFormat1
                    Else
                        objCreditNote = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat1
                    End If
                    Dim lnRestok1 As CrystalDecisions.CrystalReports.Engine.LineObject = objCreditNote.Section2.ReportObjects.Item("lnRestok1")
                    Dim lnRestok2 As CrystalDecisions.CrystalReports.Engine.LineObject = objCreditNote.Section2.ReportObjects.Item("lnRestok2")
                    lnRestok1.ObjectFormat.EnableSuppress = True
                    lnRestok2.ObjectFormat.EnableSuppress = True
                    Dim drInv() As DataRow = dsInv.Tables(0).Select("Quantity < 0")
                    If drInv.Length > 0 Then
                        lnRestok1.ObjectFormat.EnableSuppress = False
                        lnRestok2.ObjectFormat.EnableSuppress = False
                    End If
                Case 3
                    objCreditNote = New Calritro.Reports.rptInvoicePrePrinted_01
                ' Format 4 picks the report by invoice type: type 1 prints the pre-printed
                ' invoice, and any other type prints the pre-printed credit note.
                Case 4
                    If iInvoiceType = 1 Then
                        objCreditNote = New Calritro.Reports.rptInvoicePrePrinted_02
                    Else
                        objCreditNote = New Calritro.Reports.crptCreditNotePrePrinted_01
                    End If
                Case 5
                    If bDis = False Then
                        objCreditNote = New Calritro.Reports.rptInvoiceAlternateFormat2
                    Else
                        objCreditNote = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat2
                    End If
                    Dim lnRestok1 As CrystalDecisions.CrystalReports.Engine.LineObject = objCreditNote.Section2.ReportObjects.Item("lnRestok1")
                    Dim lnRestok2 As CrystalDecisions.CrystalReports.Engine.LineObject = objCreditNote.Section2.ReportObjects.Item("lnRestok2")
                    lnRestok1.ObjectFormat.EnableSuppress = True
                    lnRestok2.ObjectFormat.EnableSuppress = True
                    Dim drInv() As DataRow = dsInv.Tables(0).Select("Quantity < 0")
                    If drInv.Length > 0 Then
                        lnRestok1.ObjectFormat.EnableSuppress = False
                        lnRestok2.ObjectFormat.EnableSuppress = False
                    End If
                Case 6 'Please note format 6 is for pre printed 
                    objCreditNote = New Calritro.Reports.rptInvoiceAlternateFormat4
            End Select

            ' Each format binds its own subreports. Formats 1, 2 and 5 get a company logo
            ' subreport from the company data, format 3 gets a VAT code list from the invoice
            ' rows, and format 6 gets site logo and footer subreports from the logged-in site.
            ' Format 4 binds none.
            Select Case iRptFormatID 'sub report based on report formats
                Case 1
                    objCreditNote.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 2
                    objCreditNote.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 3
                    objCreditNote.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(dsInv.Tables(0))
                Case 5
                    objCreditNote.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 6
                    objCreditNote.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                    objCreditNote.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
            End Select

            ' The main report receives only the first table of the invoice DataSet, after any
            ' currency conversion above.
            Call objCreditNote.SetDataSource(dsInv.Tables(0)) '-Dataset'

            objCreditNote.ParameterFields("CompanyName").CurrentValues.Add(Args(0))
            objCreditNote.ParameterFields("CompanyRegistration").CurrentValues.Add(Args(2))
            objCreditNote.ParameterFields("SiteName").CurrentValues.Add(Args(3))
            objCreditNote.ParameterFields("ApplicationName").CurrentValues.Add(Args(4))
            objCreditNote.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(Args(5))
            objCreditNote.ParameterFields("VatRegNumber").CurrentValues.Add(Args(6))
            objCreditNote.ParameterFields("CompanyRegNumber").CurrentValues.Add(Args(7))
            objCreditNote.ParameterFields("VatText").CurrentValues.Add(Args(8))
            objCreditNote.ParameterFields("bDisplayPaymentTermsOnInvoice").CurrentValues.Add(Args(9))
            ' Args(10) exists only when the format is 5, so binding it is limited to the same
            ' condition that sized the array.
            If iRptFormatID = 5 Then
                objCreditNote.ParameterFields("bLogoNotRequired").CurrentValues.Add(Args(10))
            End If

            '---------Logo Calculation----------'

            SetImageSize(objCreditNote)

            '---------Logo Calculation----------'

            objCreditNote.PrintOptions.PrinterName = iRptPrinterID
            ' The paper size is set to A4 for every format.
            objCreditNote.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
            ' Prints iCopies collated copies; page bounds of 0 and 0 tell Crystal Reports to print
            ' all pages.
            objCreditNote.PrintToPrinter(iCopies, True, 0, 0)
        Catch ex As Exception
            ' The user sees one fixed failure message whatever the cause, and the exception still
            ' propagates to the caller.
            MsgBox("Invoice printing failed.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
            Throw ex
        End Try

    End Sub

#End Region
End Class
