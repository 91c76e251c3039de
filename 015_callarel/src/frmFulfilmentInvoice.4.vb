' Saves pending invoice edits through a web service and prints an invoice, using shared session
' data for settings, company details, site channels and currency. UpdateValues sends only the
' changed rows of mdsMain, replaces mdsMain with what the service returns, then marks it
' unchanged. PrintInvoice reloads the invoice, converts its amounts into the session currency when
' needed, and then takes one of two paths. If the invoice's channel has a customizable template,
' it renders a PDF and shows it in a viewer. Otherwise it picks a Crystal layout from system
' settings, fills its parameters and subreports, and shows it in a report viewer.
Option Compare Text

Imports System.IO
Imports Calritro.View.Common

Partial Public Class frmFulfilmentInvoice
    Inherits frmBase

    ''' <summary>
    ''' GetChanges keeps only added, modified and deleted rows, so the service receives just the
    ''' pending edits. mdsMain is replaced only if InvoiceSave returns without error. AcceptChanges
    ''' then marks every row unchanged, so the next save does not resend them.
    ''' </summary>
    Private Sub UpdateValues()
        Try
            Dim dsChanges = mdsMain.GetChanges()
            mdsMain = Common.oWS.InvoiceSave(dsChanges, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode)
            mdsMain.AcceptChanges()
        Catch ex As Exception
            ' On any failure the error is shown and mdsMain keeps its earlier contents, including
            ' its unsaved changes.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the invoice by the ID in the first row of dsInv's first table, so dsInv must have at
    ''' least one row. If the invoice's channel has a customizable report row with a template ID
    ''' other than 0, the PDF path runs and the method returns. Otherwise a Crystal layout is chosen
    ''' from system settings by invoice type. Errors are passed to the caller.
    ''' </summary>
    Private Sub PrintInvoice(ByVal dsInv As DataSet)
        ' The viewer is created outside the Try so that the Finally block can dispose it on every
        ' exit path.
        Dim frm As New frmReportViewer
        Try
            Dim blnYes As Boolean
            ' The default of 1 selects the invoice-layout setting when the reloaded invoice has no
            ' rows.
            Dim iInvoiceTypeID As Integer = 1
            Dim intCurrencyID As Integer
            Dim sCurrencySympbol As String = ""
            Dim NOLOGO As Boolean = False
            ' Each setting is looked up by its SystemSettingID. When the row is missing, the flag
            ' keeps its default of False.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116").Length > 0 Then
                NOLOGO = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=116")(0)("Value")
            End If

            Dim bDisplayPaymentTerms As Boolean
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120").Length > 0 Then
                bDisplayPaymentTerms = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=120")(0)("Value")
            End If

            Dim CompanyName, CompanyAddress, CompanyRegistrationNumber As String
            ' These three strings later become the CompanyName, CompanyAddress and
            ' CompanyRegistration report parameters.
            GetComapnyDetails(CompanyName, CompanyAddress, CompanyRegistrationNumber)
            Dim CompanyRegNumber As String
            Dim VATReg As String

            ' With no company row, both registration numbers are blank. A DBNull column is also
            ' turned into an empty string.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim drCompanyData As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                CompanyRegNumber = IIf(IsDBNull(drCompanyData("CompanyRegNumber")), "", drCompanyData("CompanyRegNumber"))

                ' When the site is treated as the company, the VAT number comes from the logged-in
                ' site instead of the company row.
                If mCommon.ConsiderSiteAsCompany Then
                    VATReg = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    VATReg = IIf(IsDBNull(drCompanyData("VatRegNumber")), "", drCompanyData("VatRegNumber"))
                End If

            Else
                CompanyRegNumber = ""
                VATReg = ""
            End If

            ' Table 0 of the result has one row per line. Invoice-level fields such as CurrencyID,
            ' CurrenySymBol, ChannelID2 and InvoiceTypeID are read from its first row.
            Dim dsInvoice As DataSet = GetInvoicePrint(dsInv.Tables(0).Rows(0)("invoiceid"))

            If Not dsInvoice Is Nothing Then
                If dsInvoice.Tables.Count > 0 Then
                    If dsInvoice.Tables(0).Rows.Count > 0 Then
                        intCurrencyID = dsInvoice.Tables(0).Rows(0)("CurrencyID")
                        sCurrencySympbol = dsInvoice.Tables(0).Rows(0)("CurrenySymBol")
                        ' If the invoice currency differs from the session currency, each money
                        ' column on every row is multiplied by that row's ExchangeRate. For
                        ' example, a ProductPrice of 10 with an ExchangeRate of 1.2 becomes 12.
                        ' Only the in-memory dataset changes.
                        If Not intCurrencyID.Equals(cSession.CurrencyID) Then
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
            End If

            If Not dsInvoice Is Nothing Then
                If dsInvoice.Tables.Contains("tblInvoice") Then
                    If dsInvoice.Tables("tblInvoice").Rows.Count > 0 Then
                        If Not cSession.dsSiteChannels Is Nothing Then
                            ' A DBNull channel becomes 0. It is then matched against the
                            ' customizable-report channel table.
                            Dim iInvoiceChannelID As Integer = IIf(IsDBNull(dsInvoice.Tables("tblInvoice").Rows(0)("ChannelID2")), 0, dsInvoice.Tables("tblInvoice").Rows(0)("ChannelID2"))

                            ' Only rows with CustomizableReportTypeID 1 count, and only the first
                            ' match is used.
                            Dim drSiteChannels() As DataRow = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & iInvoiceChannelID & " and CustomizableReportTypeID = " & 1)
                            If drSiteChannels.Length > 0 Then

                                Dim iCustomizableReportTemplateID = Int32.Parse(IIf(IsDBNull(drSiteChannels(0)("CustomizableReportTemplateID")), 0, drSiteChannels(0)("CustomizableReportTemplateID")))
                                Dim iCustomizableReportTypeID = Int32.Parse(IIf(IsDBNull(drSiteChannels(0)("CustomizableReportTypeID")), 0, drSiteChannels(0)("CustomizableReportTypeID")))

                                If iCustomizableReportTemplateID <> 0 Then

                                    ' After the first Merge, dsMain's table is named tblInvoice,
                                    ' so table 0 of dsInvoice must carry that name. The table is
                                    ' renamed tblMain, and the second Merge adds a fresh
                                    ' tblInvoice. dsMain then holds the same invoice rows under
                                    ' both names.
                                    Dim dsMain As New DataSet
                                    Dim table1 As DataTable = dsInvoice.Tables(0)
                                    Dim table2 As DataTable = dsInvoice.Tables(0)
                                    dsMain.Merge(table1)
                                    dsMain.Tables("tblInvoice").TableName = "tblMain"
                                    dsMain.Merge(table2)
                                    Dim sFilePath As String = ""
                                    ' sFilePath starts empty and is read after this call as the
                                    ' PDF file to show and then delete.
                                    Common.PrintCustomizableReport(dsMain, iCustomizableReportTemplateID, iCustomizableReportTypeID, dsInvoice.Tables("tblInvoice").Rows(0)("ChannelID2"), 0, True, sFilePath, "", False, "", False)
                                    Dim oPdf As New frmPDFViewer
                                    oPdf.FilePath = sFilePath
                                    oPdf.StartPosition = FormStartPosition.CenterParent
                                    oPdf.ShowDialog()
                                    oPdf.Dispose()
                                    ' The PDF file is removed only after the modal viewer closes.
                                    ' Exit Sub skips the Crystal path, while Finally still
                                    ' disposes frm.
                                    File.Delete(sFilePath)
                                    Exit Sub
                                End If

                                ' When the template ID is 0, the Crystal layouts below are
                                ' used instead.
                            End If
                        End If
                    End If
                End If
            End If

            ' iReportID stays 0 if the invoice type is neither 1 nor 2.
            Dim iReportID As Integer
            Dim intChannelID As Integer = 0
            If Not dsInvoice Is Nothing Then
                If dsInvoice.Tables(0).Rows.Count > 0 Then
                    intChannelID = IIf(IsDBNull(dsInvoice.Tables(0).Rows(0)("ChannelID2")), 0, dsInvoice.Tables(0).Rows(0)("ChannelID2"))
                    iInvoiceTypeID = dsInvoice.Tables(0).Rows(0)("InvoiceTypeID")
                End If
            End If
            ' Invoices read setting 48 and credit notes read setting 81. A missing setting falls
            ' back to layout 1.
            If iInvoiceTypeID = 1 Then 'Invoice
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48").Length > 0 Then
                    iReportID = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value") 'Invoice Report to Print
                Else
                    iReportID = 1
                End If
            ElseIf iInvoiceTypeID = 2 Then 'Credit
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81").Length > 0 Then
                    iReportID = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=81")(0)("Value") 'Credit Note Report to Print
                Else
                    iReportID = 1
                End If
            End If
            Dim prm() As CrystalDecisions.Shared.ParameterField
            Dim val() As CrystalDecisions.Shared.ParameterDiscreteValue
            ' Layout 5 takes an eleventh parameter, so its arrays are sized with upper bound 10
            ' (11 slots) instead of 9 (10 slots). The same iReportID = 5 test guards every use of
            ' index 10.
            If iReportID = 5 Then
                ReDim prm(10)
                ReDim val(10)
            Else
                ReDim prm(9)
                ReDim val(9)
            End If

            Dim CParamFlds As New CrystalDecisions.Shared.ParameterFields
            prm(0) = New CrystalDecisions.Shared.ParameterField
            val(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            prm(1) = New CrystalDecisions.Shared.ParameterField
            val(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            prm(2) = New CrystalDecisions.Shared.ParameterField
            val(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            prm(3) = New CrystalDecisions.Shared.ParameterField
            val(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            prm(4) = New CrystalDecisions.Shared.ParameterField
            val(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            prm(5) = New CrystalDecisions.Shared.ParameterField
            val(5) = New CrystalDecisions.Shared.ParameterDiscreteValue
            prm(6) = New CrystalDecisions.Shared.ParameterField
            val(6) = New CrystalDecisions.Shared.ParameterDiscreteValue
            prm(7) = New CrystalDecisions.Shared.ParameterField
            val(7) = New CrystalDecisions.Shared.ParameterDiscreteValue
            prm(8) = New CrystalDecisions.Shared.ParameterField
            val(8) = New CrystalDecisions.Shared.ParameterDiscreteValue
            prm(9) = New CrystalDecisions.Shared.ParameterField
            val(9) = New CrystalDecisions.Shared.ParameterDiscreteValue
            If iReportID = 5 Then
                prm(10) = New CrystalDecisions.Shared.ParameterField
                val(10) = New CrystalDecisions.Shared.ParameterDiscreteValue
            End If

            ' Each ParameterFieldName has to match a parameter defined in the chosen report. Each
            ' value is attached through CurrentValues.
            prm(0).ParameterFieldName = "CompanyName"
            val(0).Value = CompanyName
            prm(0).CurrentValues.Add(val(0))

            prm(1).ParameterFieldName = "CompanyAddress"
            val(1).Value = CompanyAddress
            prm(1).CurrentValues.Add(val(1))

            prm(2).ParameterFieldName = "CompanyRegistration"
            val(2).Value = CompanyRegistrationNumber
            prm(2).CurrentValues.Add(val(2))

            prm(3).ParameterFieldName = "SiteName"
            val(3).Value = cSession.LogedInSiteName
            prm(3).CurrentValues.Add(val(3))

            prm(4).ParameterFieldName = "ApplicationName"
            val(4).Value = "calritro connect"
            prm(4).CurrentValues.Add(val(4))

            ' This is provisional. The block further down overwrites it with the invoice's own
            ' symbol when the currencies differ.
            prm(5).ParameterFieldName = "CustomCurrencySymbol"
            val(5).Value = cSession.CurrencySymbol
            prm(5).CurrentValues.Add(val(5))

            prm(6).ParameterFieldName = "VatRegNumber"
            val(6).Value = VATReg
            prm(6).CurrentValues.Add(val(6))

            prm(7).ParameterFieldName = "CompanyRegNumber"
            val(7).Value = CompanyRegNumber
            prm(7).CurrentValues.Add(val(7))

            prm(8).ParameterFieldName = "VatText"
            val(8).Value = mCommon.sVATText
            prm(8).CurrentValues.Add(val(8))

            prm(9).ParameterFieldName = "bDisplayPaymentTermsOnInvoice"
            val(9).Value = bDisplayPaymentTerms
            prm(9).CurrentValues.Add(val(9))

            If iReportID = 5 Then
                prm(10).ParameterFieldName = "bLogoNotRequired"
                val(10).Value = NOLOGO
                prm(10).CurrentValues.Add(val(10))
            End If

            ' This re-reads the first row so the currency symbol matches the invoice. A
            ' foreign-currency invoice shows its own symbol, and a session-currency invoice shows
            ' the session symbol.
            If Not dsInvoice Is Nothing Then
                If dsInvoice.Tables.Count > 0 Then
                    If dsInvoice.Tables(0).Rows.Count > 0 Then
                        intCurrencyID = dsInvoice.Tables(0).Rows(0)("CurrencyID")
                        sCurrencySympbol = dsInvoice.Tables(0).Rows(0)("CurrenySymBol")
                        If Not intCurrencyID.Equals(cSession.CurrencyID) Then
                            val(5).Value = sCurrencySympbol
                        Else
                            val(5).Value = cSession.CurrencySymbol
                        End If
                    End If
                End If
            End If

            ' Parameters are added in index order. prm(10) is added only for layout 5, the only
            ' layout that gets it.
            CParamFlds.Add(prm(0))
            CParamFlds.Add(prm(1))
            CParamFlds.Add(prm(2))
            CParamFlds.Add(prm(3))
            CParamFlds.Add(prm(4))
            CParamFlds.Add(prm(5))
            CParamFlds.Add(prm(6))
            CParamFlds.Add(prm(7))
            CParamFlds.Add(prm(8))
            CParamFlds.Add(prm(9))
            If iReportID = 5 Then
                CParamFlds.Add(prm(10))
            End If

            ' The parameters are attached to the viewer, not to the report object, before the
            ' report source is set.
            frm.crvReport.ParameterFieldInfo = CParamFlds
            Dim Report As Object
            ' blnYes comes from bDisplayInvoiceDiscount on the invoice channel's row in the first
            ' site-channel table. A missing row or DBNull gives False. blnYes chooses between the
            ' plain and WithDiscount variants of layouts 1, 2 and 5.
            If Not cSession.dsSiteChannels Is Nothing AndAlso Not cSession.dsSiteChannels.Tables(0) Is Nothing AndAlso cSession.dsSiteChannels.Tables(0).Select("channelID=" & intChannelID).Length > 0 Then
                blnYes = IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & intChannelID)(0)("bDisplayInvoiceDiscount")), False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & intChannelID)(0)("bDisplayInvoiceDiscount"))
            Else
                blnYes = False
            End If

            ' Report is typed Object, so Section2, OpenSubreport and SetDataSource are resolved at
            ' run time.
            Select Case iReportID
                Case 1
                    If Not blnYes Then
                        Report = New Calritro.Reports.rptInvoice()
                    Else
                        Report = New Calritro.Reports.rptInvoiceWithDiscount()
                    End If

                    ' The restocking box and text start hidden. They appear only if some line has
                    ' a negative Quantity, such as a returned line with Quantity -2.
                    Dim boxRestocking As CrystalDecisions.CrystalReports.Engine.BoxObject = Report.Section2.ReportObjects.Item("boxRestocking")
                    Dim txtRestocking As CrystalDecisions.CrystalReports.Engine.TextObject = Report.Section2.ReportObjects.Item("txtRestocking")
                    boxRestocking.ObjectFormat.EnableSuppress = True
                    txtRestocking.ObjectFormat.EnableSuppress = True
                    Dim dr() As DataRow
                    dr = dsInvoice.Tables(0).Select("Quantity < 0")
                    If dr.Length > 0 Then
                        boxRestocking.ObjectFormat.EnableSuppress = False
                        txtRestocking.ObjectFormat.EnableSuppress = False
                    End If
                Case 2
                    If Not blnYes Then
                        Report = New Calritro.Reports.rptInvoiceAlternateFormat1()
                    Else
                        Report = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat1()
                    End If

                    ' Same rule for layout 2: both restocking lines show only when at least one
                    ' row has Quantity below 0.
                    Dim lnRestok1 As CrystalDecisions.CrystalReports.Engine.LineObject = Report.Section2.ReportObjects.Item("lnRestok1")
                    Dim lnRestok2 As CrystalDecisions.CrystalReports.Engine.LineObject = Report.Section2.ReportObjects.Item("lnRestok2")
                    lnRestok1.ObjectFormat.EnableSuppress = True
                    lnRestok2.ObjectFormat.EnableSuppress = True
                    Dim dr() As DataRow
                    dr = dsInvoice.Tables(0).Select("Quantity < 0")
                    If dr.Length > 0 Then
                        lnRestok1.ObjectFormat.EnableSuppress = False
                        lnRestok2.ObjectFormat.EnableSuppress = False
                    End If
                Case 3
                    Report = New Calritro.Reports.rptInvoicePrePrinted_01()
                ' Layout 4 uses the pre-printed invoice form for type 1 and the pre-printed credit
                ' note for any other type.
                Case 4
                    If iInvoiceTypeID = 1 Then
                        Report = New Calritro.Reports.rptInvoicePrePrinted_02()
                    Else
                        Report = New Calritro.Reports.crptCreditNotePrePrinted_01()
                    End If

                Case 5
                    If Not blnYes Then
                        Report = New Calritro.Reports.rptInvoiceAlternateFormat2()
                    Else
                        Report = New Calritro.Reports.rptInvoiceWithDiscountAlternateFormat2()
                    End If

                    ' Layout 5 repeats the negative-quantity rule for its two restocking lines.
                    Dim lnRestok1 As CrystalDecisions.CrystalReports.Engine.LineObject = Report.Section2.ReportObjects.Item("lnRestok1")
                    Dim lnRestok2 As CrystalDecisions.CrystalReports.Engine.LineObject = Report.Section2.ReportObjects.Item("lnRestok2")
                    lnRestok1.ObjectFormat.EnableSuppress = True
                    lnRestok2.ObjectFormat.EnableSuppress = True
                    Dim dr() As DataRow
                    dr = dsInvoice.Tables(0).Select("Quantity < 0")
                    If dr.Length > 0 Then
                        lnRestok1.ObjectFormat.EnableSuppress = False
                        lnRestok2.ObjectFormat.EnableSuppress = False
                    End If
                Case 6
                    Report = New Calritro.Reports.rptInvoiceAlternateFormat4()

            End Select

            ' Each layout feeds its own subreport by name. Layouts 1, 2, 4 and 5 get the company
            ' row table, layout 3 gets the invoice rows as a VAT code list, and layout 6 gets the
            ' logged-in site table for both header and footer logos.
            Select Case iReportID
                Case 1
                    Report.OpenSubreport("crptInvoiceCompanyLogoSubDefault.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 2, 4
                    Report.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 3
                    Report.OpenSubreport("rptInvoicePrePrinted_01VATCodeList").SetDataSource(dsInvoice.Tables(0))
                Case 5
                    Report.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                Case 6
                    Report.OpenSubreport("crptInvoiceSiteLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
                    Report.OpenSubreport("crptInvoiceSiteFooterLogoSub.rpt").SetDataSource(cSession.LoggedInSite.Tables("tblSite"))
            End Select
            ' The main data source is the converted invoice rows, so the report shows the
            ' exchange-rate-adjusted amounts.
            Report.SetDataSource(dsInvoice.Tables(0))
            frm.crvReport.ReportSource = Report
            ' ShowDialog blocks until the viewer closes. Only then are the report closed and
            ' disposed.
            frm.ShowDialog()
            frm.Dispose()
            Report.Close()
            Report.Dispose()
        Catch ex As Exception
            ' Any failure, including a missing report object or column, is passed back to the
            ' caller after Finally runs.
            Throw ex
        Finally
            frm.Dispose()
        End Try
    End Sub

End Class
