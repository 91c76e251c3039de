' Reprints one sale invoice in a modal Crystal Reports viewer. PrintInvoice loads the invoice rows
' and rescales their money columns by each row's ExchangeRate when the invoice currency differs
' from the session currency. It then builds seven report parameters from company details, system
' settings and session values. It picks the plain or the discount layout from the invoice's
' channel, shows the restocking box only for lines with negative quantity, and displays the
' viewer. Any exception ends in a message box, and the report document and viewer are released in
' Finally.
Imports callarel.frmBase
Imports callarel.mCommon
Imports Calritro.View.Common

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmSaleReprint
    Inherits frmBase

#Region "private routines"
    Private Sub PrintInvoice(ByVal iInvoiceID As Integer)
        ' Both are declared outside the Try so that the Finally block can release them even when
        ' an exception stops the routine partway.
        Dim R As frmReportViewer = Nothing
        Dim objReportDocument As Object = Nothing
        Try
            ' Stays 0 when the invoice query returns no rows, and that value is then compared with
            ' the session currency when the currency symbol is chosen further down.
            Dim iCurrencyID As Integer

            Dim sCompanyName As String
            Dim sCompanyAddress As String
            Dim sCompanyRegistration As String

            '''------------------------------------------------------------------------
            ''' Call the print preview routine
            '''------------------------------------------------------------------------
            R = New frmReportViewer
            Dim sCurrenySymBol As String = ""
            Dim drStockHistory As DataRow
            Dim dsStockHistory As DataSet

            ' The three company strings passed here are the values later bound to the CompanyName,
            ' CompanyAddress and CompanyRegistration parameters.
            GetComapnyDetails(sCompanyName, sCompanyAddress, sCompanyRegistration)
            dsStockHistory = GetInvoicePrint(iInvoiceID)

            If dsStockHistory IsNot Nothing AndAlso dsStockHistory.Tables.Count > 0 Then
                If dsStockHistory.Tables(0).Rows.Count > 0 Then
                    ' Currency and symbol come from the first row only, so every line of the
                    ' invoice is treated as sharing that currency.
                    iCurrencyID = CInt(dsStockHistory.Tables(0).Rows(0)("CurrencyID"))
                    sCurrenySymBol = CStr(dsStockHistory.Tables(0).Rows(0)("CurrenySymBol"))

                    ' The rows are edited in place, so the report is bound to the rescaled values.
                    ' For example, a ProductPrice of 10 with an ExchangeRate of 1.5 is printed as
                    ' 15.
                    If Not iCurrencyID.Equals(cSession.CurrencyID) Then
                        For Each drStockHistory In dsStockHistory.Tables(0).Rows
                            drStockHistory("ProductPrice") = drStockHistory("ProductPrice") * drStockHistory("ExchangeRate")
                            drStockHistory("LineDiscount") = drStockHistory("LineDiscount") * drStockHistory("ExchangeRate")
                            drStockHistory("LineTax") = drStockHistory("LineTax") * drStockHistory("ExchangeRate")
                            drStockHistory("LineAmount") = drStockHistory("LineAmount") * drStockHistory("ExchangeRate")
                            drStockHistory("PaidAmount") = drStockHistory("PaidAmount") * drStockHistory("ExchangeRate")
                            drStockHistory("LineRestockingFee") = drStockHistory("LineRestockingFee") * drStockHistory("ExchangeRate")
                            drStockHistory("CreditLimit") = drStockHistory("CreditLimit") * drStockHistory("ExchangeRate")
                        Next
                    End If
                End If
            End If

            ' A VB array bound of 6 gives seven slots, indices 0 to 6, one for each report
            ' parameter set below.
            Dim crParameterField(6) As ParameterField
            Dim crParameterDSValue(6) As ParameterDiscreteValue
            Dim crParameterFields As New ParameterFields
            crParameterField(0) = New ParameterField
            crParameterDSValue(0) = New ParameterDiscreteValue
            crParameterField(1) = New ParameterField
            crParameterDSValue(1) = New ParameterDiscreteValue

            crParameterField(2) = New ParameterField
            crParameterDSValue(2) = New ParameterDiscreteValue

            crParameterField(3) = New ParameterField
            crParameterDSValue(3) = New ParameterDiscreteValue

            crParameterField(4) = New ParameterField
            crParameterDSValue(4) = New ParameterDiscreteValue

            crParameterField(5) = New ParameterField
            crParameterDSValue(5) = New ParameterDiscreteValue

            crParameterField(6) = New ParameterField
            crParameterDSValue(6) = New ParameterDiscreteValue

            crParameterField(0).ParameterFieldName = "CompanyName"
            crParameterDSValue(0).Value = sCompanyName
            crParameterField(0).CurrentValues.Add(crParameterDSValue(0))

            Dim iP21SiteAddres As Integer
            ' The first row whose SystemSettingID is 48 must exist. Otherwise indexing the empty
            ' Select result raises an exception, which the Catch reports.
            iP21SiteAddres = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=48")(0)("Value"))

            ' Reads row 0 without the row-count check used above. A DBNull site address becomes an
            ' empty string.
            Dim sSiteAddress As String = IIf(IsDBNull(dsStockHistory.Tables(0).Rows(0)("SiteAddress")) = True, "", dsStockHistory.Tables(0).Rows(0)("SiteAddress"))

            ' AndAlso makes a missing setting 63 count as False instead of failing on the index.
            Dim bDispP21Address As Boolean = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=63").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=63")(0)("Value"))
            ' The site address replaces the company address only when setting 48 equals 2 and
            ' setting 63 is true. In every other case the company address is used.
            If iP21SiteAddres = 2 And bDispP21Address = True Then
                crParameterField(1).ParameterFieldName = "CompanyAddress"
                crParameterDSValue(1).Value = sSiteAddress
                crParameterField(1).CurrentValues.Add(crParameterDSValue(1))
            Else
                crParameterField(1).ParameterFieldName = "CompanyAddress"
                crParameterDSValue(1).Value = sCompanyAddress
                crParameterField(1).CurrentValues.Add(crParameterDSValue(1))
            End If


            crParameterField(2).ParameterFieldName = "CompanyRegistration"
            crParameterDSValue(2).Value = sCompanyRegistration

            crParameterField(2).CurrentValues.Add(crParameterDSValue(2))
            crParameterField(3).ParameterFieldName = "SiteName"
            crParameterDSValue(3).Value = cSession.LogedInSiteName
            crParameterField(3).CurrentValues.Add(crParameterDSValue(3))

            crParameterField(4).ParameterFieldName = "ApplicationName"
            crParameterDSValue(4).Value = "calritro connect"
            crParameterField(4).CurrentValues.Add(crParameterDSValue(4))

            crParameterField(5).ParameterFieldName = "CustomCurrencySymbol"
            ' Repeats the currency test used for the conversion, so the symbol always matches the
            ' amounts. With equal currencies the session symbol is used.
            If Not iCurrencyID.Equals(cSession.CurrencyID) Then
                crParameterDSValue(5).Value = sCurrenySymBol
            Else
                crParameterDSValue(5).Value = cSession.CurrencySymbol
            End If

            crParameterField(5).CurrentValues.Add(crParameterDSValue(5))

            crParameterField(6).ParameterFieldName = "VatText"
            crParameterDSValue(6).Value = mCommon.sVATText
            crParameterField(6).CurrentValues.Add(crParameterDSValue(6))


            crParameterFields.Add(crParameterField(0))
            crParameterFields.Add(crParameterField(1))
            crParameterFields.Add(crParameterField(2))
            crParameterFields.Add(crParameterField(3))
            crParameterFields.Add(crParameterField(4))
            crParameterFields.Add(crParameterField(5))
            crParameterFields.Add(crParameterField(6))
            ' The parameters are attached to the viewer rather than to the report document, before
            ' the report source is assigned.
            R.crvReport.ParameterFieldInfo = crParameterFields


            Dim iChannelID As Integer = 0
            Dim bDisplayDiscount As Boolean

            If dsStockHistory IsNot Nothing AndAlso dsStockHistory.Tables(0).Rows.Count > 0 Then
                ' A DBNull ChannelID2 falls back to channel 0.
                iChannelID = CInt(IIf(IsDBNull(dsStockHistory.Tables(0).Rows(0)("ChannelID2")), 0, dsStockHistory.Tables(0).Rows(0)("ChannelID2")))
            End If

            ' The filter is built by concatenation, for example "channelID=5". If no matching
            ' channel row exists, or its flag is DBNull, discounts are not shown.
            If cSession.dsSiteChannels.Tables(0) IsNot Nothing AndAlso cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannelID).Length > 0 Then
                bDisplayDiscount = CBool(IIf(IsDBNull(cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannelID)(0)("bDisplayInvoiceDiscount")) = True, False, cSession.dsSiteChannels.Tables(0).Select("channelID=" & iChannelID)(0)("bDisplayInvoiceDiscount")))
            Else
                bDisplayDiscount = False
            End If


            If bDisplayDiscount = False Then
                ' objReportDocument is typed Object, so the member accesses below are late-bound.
                ' Both layouts must therefore provide Section2 with the boxRestocking and
                ' txtRestocking objects.
                objReportDocument = New Calritro.Reports.rptInvoice()
            Else
                objReportDocument = New Calritro.Reports.rptInvoiceWithDiscount()
            End If
            Dim boxRestocking As BoxObject = objReportDocument.Section2.ReportObjects.Item("boxRestocking")
            Dim txtRestocking As TextObject = objReportDocument.Section2.ReportObjects.Item("txtRestocking")

            ' Hidden by default and shown only when at least one line has a negative quantity.
            ' With no such lines, the restocking box and text stay suppressed.
            boxRestocking.ObjectFormat.EnableSuppress = True
            txtRestocking.ObjectFormat.EnableSuppress = True

            Dim dr() As DataRow = dsStockHistory.Tables(0).Select("Quantity < 0")
            If dr.Length > 0 Then
                boxRestocking.ObjectFormat.EnableSuppress = False
                txtRestocking.ObjectFormat.EnableSuppress = False
            End If

            ' Only the first table of the invoice dataset feeds the main report.
            objReportDocument.SetDataSource(dsStockHistory.Tables(0))
            ' The logo subreport is bound separately, to the first table of the session's company
            ' data.
            objReportDocument.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

            R.crvReport.ReportSource = objReportDocument
            ' ShowDialog blocks until the user closes the viewer. The report is then released in
            ' Finally.
            R.ShowDialog()
            R.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Close is called before Dispose so the report document is released whether the
            ' routine finished or failed.
            If objReportDocument IsNot Nothing Then
                objReportDocument.Close()
                objReportDocument.Dispose()
            End If
            ' Reached on both success and failure, so the viewer is disposed even if an exception
            ' happened before ShowDialog.
            If R IsNot Nothing Then R.Dispose()
        End Try
    End Sub
#End Region

End Class
