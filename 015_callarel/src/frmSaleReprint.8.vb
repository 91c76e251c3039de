' Prints a despatch note for one despatch ID, fetching its data from the web service through
' Common.oWS.DespatchPrintSelect. When the despatch's channel has a customizable report template
' of type 5, a one-row parameter table and the despatch table are merged into a new DataSet and
' handed to Common.PrintCustomizableReportForDespatchNote. Otherwise the Crystal rptDespatchNote
' report is filled with company details, VAT data, a hide-trackable flag and subreport data, then
' printed. Both paths read shared session state: site channels, company data, the report printer
' and mintSOChannelID. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Utility
Imports Calritro.View.Presenter
Imports Calritro.View.UserControls
Imports Calritro.View.ViewInterfaces
Imports CRM_Inventory_Business
Imports Calritro.View
Imports Guifreaks.NavigationBar
Imports Calritro.View.Sale
Imports Calritro.View.StaffCommission
Imports Calritro.View.Commission
Imports Calritro.View.Repair
Imports Calritro.View.Stock

Partial Public Class frmSaleReprint
    Inherits frmBase

#Region "Variables"

#End Region

#Region "Print DespatchNote"
    ''' <summary>
    ''' Takes one of two print routes and returns after either; any exception is passed to the
    ''' caller rather than shown here.
    ''' </summary>
    Private Sub PrintDespatchNote(ByVal DespatchID As Integer)
        Try
            Dim objOBJNAME As Calritro.Reports.rptDespatchNote
            Dim dsDespatch As DataSet
            Dim iParam(9) As CrystalDecisions.Shared.ParameterDiscreteValue

            Dim crObject As CrystalDecisions.CrystalReports.Engine.TextObject


            'call the DespatchPrintSelect procedure
            dsDespatch = Calritro.View.Common.Common.oWS.DespatchPrintSelect(DespatchID, 2, cSession.DealerCode)
            ' Without the despatch data neither the template nor the standard report has anything
            ' to print.
            If dsDespatch Is Nothing OrElse dsDespatch.Tables.Count = 0 Then
                ' A Nothing result or a DataSet with no tables stops here with a message, before
                ' any report object is created.
                MsgBox("There's no despatch details to print.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' With no tblDespatch table or no rows, the template lookup is skipped and the standard
            ' report path is used.
            If Not dsDespatch Is Nothing AndAlso dsDespatch.Tables.Contains("tblDespatch") _
                AndAlso dsDespatch.Tables("tblDespatch").Rows.Count > 0 Then

                ' The template lookup needs the session's site channel data; if it is Nothing,
                ' control drops to the standard report.
                If Not cSession.dsSiteChannels Is Nothing Then


                    ' A DBNull ChannelID becomes 0, so the lookup then searches for channel 0.
                    ' Only rows for this channel whose report type is 5 are selected, and only the
                    ' first match is used.
                    Dim nCHID As Integer = IIf(IsDBNull(dsDespatch.Tables("tblDespatch").Rows(0)("ChannelID")), 0, dsDespatch.Tables("tblDespatch").Rows(0)("ChannelID"))
                    Dim drChannel() As DataRow = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & nCHID & "and CustomizableReportTypeID=" & 5)


                    If drChannel.Length > 0 Then
                        ' IIf returns an Object that is converted to a string for Integer.Parse,
                        ' so a DBNull template ID parses as 0. An ID of 0 skips the template and
                        ' prints the standard report.
                        Dim ntemplateID As Integer = Integer.Parse(IIf(IsDBNull(drChannel(0)("CustomizableReportTemplateID")), 0, drChannel(0)("CustomizableReportTemplateID")))
                        Dim reoprtType As Integer = Integer.Parse(IIf(IsDBNull(drChannel(0)("CustomizableReportTypeID")), 0, drChannel(0)("CustomizableReportTypeID")))
                        If ntemplateID <> 0 Then

                            ' New DataColumns default to String, so every parameter value is
                            ' stored as text. Each DBNull source field is written as an empty
                            ' string.
                            Dim dt As DataTable = New DataTable("Parameters")
                            Dim strCompanyName As String = ""
                            Dim strCompanyAddress As String = ""

                            ' An empty company table leaves the name and address blank rather than
                            ' failing.
                            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                                Dim row = cSession.CompanyData.Tables(0).Rows(0)
                                strCompanyName = IIf(IsDBNull(row("RegisteredName")), "", row("RegisteredName"))
                                strCompanyAddress = IIf(IsDBNull(row("FullAddress")), "", row("FullAddress"))
                            Else
                                strCompanyName = ""
                                strCompanyAddress = ""
                            End If
                            dt.Columns.Add(New DataColumn("DespatchNo"))
                            dt.Columns.Add(New DataColumn("DespatchDate"))
                            dt.Columns.Add(New DataColumn("PurchaseNo"))
                            dt.Columns.Add(New DataColumn("DispatchAddress"))
                            dt.Columns.Add(New DataColumn("DeliveryAddress"))
                            dt.Columns.Add(New DataColumn("DespatchStatus"))
                            dt.Columns.Add(New DataColumn("DespatchedBy"))
                            dt.Columns.Add(New DataColumn("Note"))
                            dt.Columns.Add(New DataColumn("Courier"))
                            dt.Columns.Add(New DataColumn("CourierTrackingNumber"))
                            dt.Columns.Add(New DataColumn("Weight"))
                            dt.Columns.Add(New DataColumn("TotalQuantity"))
                            dt.Columns.Add(New DataColumn("VatRegNumber"))
                            dt.Columns.Add(New DataColumn("CustomerVatNo"))
                            dt.Columns.Add(New DataColumn("CompanyRegistrationName"))
                            dt.Columns.Add(New DataColumn("CompanyAddress"))
                            dt.Columns.Add(New DataColumn("PrintedOn"))
                            Dim dr As DataRow = dt.NewRow()
                            ' The field values come from the first row of the first table, not
                            ' from the tblDespatch table tested above.
                            dr("DespatchNo") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("DespatchNo")), "", dsDespatch.Tables(0).Rows(0)("DespatchNo"))
                            dr("DespatchDate") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("DespatchDate")), "", dsDespatch.Tables(0).Rows(0)("DespatchDate"))
                            dr("PurchaseNo") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("PurchaseNo")), "", dsDespatch.Tables(0).Rows(0)("PurchaseNo"))
                            dr("DispatchAddress") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("DispatchAddress")), "", dsDespatch.Tables(0).Rows(0)("DispatchAddress"))
                            dr("DeliveryAddress") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("DeliveryAddress")), "", dsDespatch.Tables(0).Rows(0)("DeliveryAddress"))
                            dr("DespatchStatus") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("DespatchStatus")), "", dsDespatch.Tables(0).Rows(0)("DespatchStatus"))
                            dr("DespatchedBy") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("DespatchedBy")), "", dsDespatch.Tables(0).Rows(0)("DespatchedBy"))
                            dr("Note") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("Note")), "", dsDespatch.Tables(0).Rows(0)("Note"))
                            dr("Courier") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("Courier")), "", dsDespatch.Tables(0).Rows(0)("Courier"))
                            dr("CourierTrackingNumber") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("CourierTrackingNumber")), "", dsDespatch.Tables(0).Rows(0)("CourierTrackingNumber"))
                            dr("Weight") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("Weight")), "", dsDespatch.Tables(0).Rows(0)("Weight"))
                            dr("TotalQuantity") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("TotalQuantity")), "", dsDespatch.Tables(0).Rows(0)("TotalQuantity"))
                            dr("VatRegNumber") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("VatRegNumber")), "", dsDespatch.Tables(0).Rows(0)("VatRegNumber"))
                            dr("CustomerVatNo") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("CustomerVatNo")), "", dsDespatch.Tables(0).Rows(0)("CustomerVatNo"))

                            dr("CompanyRegistrationName") = strCompanyName
                            dr("CompanyAddress") = strCompanyAddress
                            dr("PrintedOn") = IIf(IsDBNull(dsDespatch.Tables(0).Rows(0)("PrintedOn")), "", dsDespatch.Tables(0).Rows(0)("PrintedOn"))
                            dt.Rows.Add(dr)
                            Dim ds As New DataSet
                            Dim dtable As DataTable = dsDespatch.Tables(0)

                            ' The Parameters table is renamed to tblParameters before the despatch
                            ' table is merged. The template therefore receives tblParameters plus
                            ' the despatch table under its own name.
                            ds.Merge(dt)
                            ds.Tables("Parameters").TableName = "tblParameters"
                            ds.Merge(dtable)



                            Dim BarOutPath As String = ""
                            Dim ServerImageDirectory As String = ""

                            ' The raw ChannelID from the first tblDespatch row is passed along
                            ' with the template and type IDs, empty barcode and image paths, and
                            ' False flags.
                            Calritro.View.Common.Common.PrintCustomizableReportForDespatchNote(ds, ntemplateID, reoprtType, dsDespatch.Tables("tblDespatch").Rows(0)("ChannelID"), 0, False, BarOutPath, "", False, ServerImageDirectory)

                            ' A custom template ends the method here; with template ID 0 the
                            ' standard report below is printed.
                            Exit Sub
                        End If
                    End If
                End If
            End If


            ' This standard report is reached when no channel data, no matching channel row or a
            ' zero template ID was found.
            objOBJNAME = New Calritro.Reports.rptDespatchNote

            Dim CompanyName As String
            Dim CompanyAddress As String
            Dim CompanyRegistration As String
            Dim UseSiteLogo As Boolean = False

            Dim VatNumber As String
            Dim CompanyRegNumber As String


            ' The three company strings passed here become report parameters 0 to 2 further down.
            GetComapnyDetails(CompanyName, CompanyAddress, CompanyRegistration)

            ' The logo is used only if the first company row has a logo and its bUseSiteLogo flag
            ' is true. Otherwise every row of the session's CompanyData has its flag set to False
            ' and its logo set to DBNull. That change stays in the session and leaves the logo
            ' subreport with no image.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("SiteLogo")) AndAlso CBool(cSession.CompanyData.Tables(0).Rows(0)("bUseSiteLogo")) = True Then
                UseSiteLogo = True
            Else
                For Each drSite As DataRow In cSession.CompanyData.Tables(0).Rows
                    drSite.Item("bUseSiteLogo") = False
                    drSite.Item("SiteLogo") = DBNull.Value
                Next
            End If
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim row = cSession.CompanyData.Tables(0).Rows(0)
                CompanyRegNumber = IIf(IsDBNull(row("CompanyRegNumber")), "", row("CompanyRegNumber"))
                ' With ConsiderSiteAsCompany set, the VAT number comes from the logged-in site
                ' instead of the company row.
                If mCommon.ConsiderSiteAsCompany Then
                    VatNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    VatNumber = IIf(IsDBNull(row("VatRegNumber")), "", row("VatRegNumber"))
                End If

            Else
                CompanyRegNumber = ""
                VatNumber = ""
            End If



            '------------------------------------------------------------------------
            'bHideTrackable add variable
            Dim bHideTrackable As Boolean
            Dim dtChannel As DataTable = Nothing
            If cSession.dsSiteChannels IsNot Nothing Then dtChannel = cSession.dsSiteChannels.Tables("tblSiteChannel")
            ' bHideTrackable stays False when there is no channel table, it is empty or no row
            ' matches mintSOChannelID.
            If dtChannel IsNot Nothing AndAlso dtChannel.Rows.Count > 0 Then
                ' The filter uses mintSOChannelID, not the despatch's own ChannelID. For example,
                ' a value of 3 selects rows with ChannelID=3, and the first row's
                ' bHideTrackableDataonDespatch is used. A DBNull flag is read as False.
                Dim drChannels = dtChannel.Select("ChannelID=" & mintSOChannelID)
                If drChannels.Length > 0 Then
                    bHideTrackable = IIf(IsDBNull(drChannels(0)("bHideTrackableDataonDespatch")), False, drChannels(0)("bHideTrackableDataonDespatch"))
                End If
            End If
            '------------------------------------------------------------------------

            iParam(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            iParam(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            iParam(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            iParam(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            iParam(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            iParam(5) = New CrystalDecisions.Shared.ParameterDiscreteValue
            iParam(6) = New CrystalDecisions.Shared.ParameterDiscreteValue
            iParam(7) = New CrystalDecisions.Shared.ParameterDiscreteValue
            iParam(8) = New CrystalDecisions.Shared.ParameterDiscreteValue

            ' Values are set for indices 0 to 8. Only indices 0, 1, 2, 4, 5 and 8 are bound to
            ' report parameter fields below.
            iParam(0).Value = CompanyName
            iParam(1).Value = CompanyAddress
            iParam(2).Value = CompanyRegistration
            iParam(3).Value = cSession.LogedInSiteName
            iParam(4).Value = "salestar connect " & Application.ProductVersion.ToString()
            iParam(5).Value = cSession.CurrencySymbol
            iParam(6).Value = VatNumber
            iParam(7).Value = CompanyRegNumber

            '------------------------------------------------------------
            'bHideTrackable add variable
            iParam(8).Value = bHideTrackable
            '------------------------------------------------------------

            'give direct sale reference no
            crObject = objOBJNAME.Section2.ReportObjects("Text4")
            crObject.Text = mCommon.TranslateText("Sale Reference No :", "")


            ' The main report reads the first despatch table and the detail subreport reads
            ' tblDespatchTrackableNumber. The logo subreport reads the session company table after
            ' the logo clearing above, so that clearing has to run first.
            objOBJNAME.SetDataSource(dsDespatch.Tables(0))
            objOBJNAME.OpenSubreport("rptDespatchNoteDetail.rpt").SetDataSource(dsDespatch.Tables("tblDespatchTrackableNumber"))
            objOBJNAME.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

            ' Each value is attached to the parameter field of that exact name in the report
            ' definition.
            objOBJNAME.ParameterFields("CompanyName").CurrentValues.Add(iParam(0))
            objOBJNAME.ParameterFields("CompanyAddress").CurrentValues.Add(iParam(1))
            objOBJNAME.ParameterFields("CompanyRegistration").CurrentValues.Add(iParam(2))
            objOBJNAME.ParameterFields("Version").CurrentValues.Add(iParam(4))
            objOBJNAME.ParameterFields("Currency").CurrentValues.Add(iParam(5))
            '-------------------------------------------------------------------------------------
            'bhideTrackable add parameter
            objOBJNAME.ParameterFields("bHideTrackable").CurrentValues.Add(iParam(8))
            '-------------------------------------------------------------------------------------


            mCommon.SetImageSize(objOBJNAME)

            ' The report goes to the session's configured printer on A4 paper. PrintToPrinter(1,
            ' True, 0, 0) prints one collated copy, and the page range 0 to 0 means all pages.
            objOBJNAME.PrintOptions.PrinterName = cSession.ReportPrinter
            objOBJNAME.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
            objOBJNAME.PrintToPrinter(1, True, 0, 0)
            ' The report object is closed and disposed once printing has been sent.
            objOBJNAME.Close()
            objOBJNAME.Dispose()
        Catch ex As Exception
            ' The caught exception is rethrown unchanged in type, so callers must handle print
            ' failures themselves.
            Throw ex
        End Try
    End Sub

#End Region

End Class
