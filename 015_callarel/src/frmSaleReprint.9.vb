' Previews a despatch note for a sale and keeps print options from staying ticked when no report
' printer is set. PreviewDespatchNote loads the despatch data from the web service. It then either
' builds a one-row parameter table for a channel's customizable template, which produces a
' temporary PDF shown in a viewer, or falls back to the standard Crystal report with subreports
' and parameters. The checkbox handlers offer the system settings form when no report printer is
' configured and untick the box if one is still missing. The cashback reprint button enables its
' checkbox only after a rights check. Option Compare Text makes the string comparisons below
' case-insensitive.
Option Compare Text

Imports Calritro.Reports
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports Calritro.View.Common
Imports calritro.View.Common.mCommon

Partial Public Class frmSaleReprint
    Inherits frmBase

#Region "Private Methods"

    ''' <summary>
    ''' Shows one despatch note as a modal preview and returns once the viewer is closed. The
    ''' customizable template path runs first; the standard report runs only when that path does not
    ''' exit early.
    ''' </summary>
    Private Sub PreviewDespatchNote(ByVal DespatchID As Integer)
        Try
            Dim dsSale As DataSet
            Dim dt As DataTable
            Dim oSiteChannelDespatchTrackable As Boolean
            Dim l_dtSiteChannel As DataTable
            Dim txtReportHeader As TextObject
            ' Report-language translation and the session's dealer code go with the despatch ID,
            ' so the returned tables carry text ready for printing.
            dsSale = Common.oWS.DespatchPrintSelect(DespatchID, Translation.Report, cSession.DealerCode)
            ' Without the despatch data neither the custom template nor the standard report has
            ' anything to show.
            If dsSale Is Nothing OrElse dsSale.Tables.Count = 0 Then
                MsgBox("There's no despatch details to print.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' A missing tblDespatch table or no rows skips the custom template path and falls
            ' through to the standard report.
            If Not (dsSale Is Nothing OrElse dsSale.Tables.Contains("tblDespatch") = False OrElse dsSale.Tables("tblDespatch").Rows.Count <= 0) Then

                ' Without cached site channel data no template lookup is possible, so the standard
                ' report is used.
                If Not cSession.dsSiteChannels Is Nothing Then
                    Dim ChannelId As Integer
                    ' A DBNull ChannelID becomes 0, so the lookup below searches for channel 0
                    ' rather than failing.
                    ChannelId = CInt(IIf(IsDBNull(dsSale.Tables("tblDespatch").Rows(0)("ChannelID")), 0, dsSale.Tables("tblDespatch").Rows(0)("ChannelID")))
                    ' Matches rows for this channel whose report type is the despatch note; only
                    ' the first match is used.
                    Dim selectedReportRowsSiteChannel() As DataRow = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = " & ChannelId & "and CustomizableReportTypeID=" & CInt(Common.CustomizableReportType.DespatchNote))
                    If selectedReportRowsSiteChannel.Length > 0 Then
                        Dim ReportTemplateID, ReportTypeID As Integer
                        ' DBNull becomes 0 through CStr and Integer.Parse; a template ID of 0
                        ' means no template, and the standard report then follows.
                        ReportTemplateID = Integer.Parse(CStr(IIf(Convert.IsDBNull(selectedReportRowsSiteChannel(0)("CustomizableReportTemplateID")), 0, selectedReportRowsSiteChannel(0)("CustomizableReportTemplateID"))))
                        ReportTypeID = Integer.Parse(CStr(IIf(Convert.IsDBNull(selectedReportRowsSiteChannel(0)("CustomizableReportTypeID")), 0, selectedReportRowsSiteChannel(0)("CustomizableReportTypeID"))))
                        If ReportTemplateID <> 0 Then
                            Dim dsSaleRefund As DataSet
                            Dim dt1, dt2 As DataTable
                            Dim dr As DataRow
                            Dim CompanyRegistrationName, CompanyAddress As String
                            ' Built as a single-row table of header values; it is renamed
                            ' tblParameters once merged into the dataset for the template.
                            dt2 = New DataTable("Parameters")

                            ' Registered name and full address come from the first company row;
                            ' with no company rows both are empty strings.
                            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                                Dim drCopmany As DataRow = cSession.CompanyData.Tables(0).Rows(0)

                                CompanyRegistrationName = CStr(IIf(IsDBNull(drCopmany("RegisteredName")), "", drCopmany("RegisteredName")))
                                CompanyAddress = CStr(IIf(IsDBNull(drCopmany("FullAddress")), "", drCopmany("FullAddress")))
                            Else
                                CompanyRegistrationName = ""
                                CompanyAddress = ""
                            End If

                            ' These columns are created without a type, so they default to String
                            ' and each value assigned below is stored as text.
                            dt2.Columns.Add(New DataColumn("DespatchNo"))
                            dt2.Columns.Add(New DataColumn("DespatchDate"))
                            dt2.Columns.Add(New DataColumn("PurchaseNo"))
                            dt2.Columns.Add(New DataColumn("DispatchAddress"))
                            dt2.Columns.Add(New DataColumn("DeliveryAddress"))
                            dt2.Columns.Add(New DataColumn("DespatchStatus"))

                            dt2.Columns.Add(New DataColumn("DespatchedBy"))
                            dt2.Columns.Add(New DataColumn("Note"))

                            dt2.Columns.Add(New DataColumn("Courier"))
                            dt2.Columns.Add(New DataColumn("CourierTrackingNumber"))
                            dt2.Columns.Add(New DataColumn("Weight"))
                            dt2.Columns.Add(New DataColumn("TotalQuantity"))
                            dt2.Columns.Add(New DataColumn("VatRegNumber"))
                            dt2.Columns.Add(New DataColumn("CustomerVatNo"))
                            dt2.Columns.Add(New DataColumn("CompanyRegistrationName"))
                            dt2.Columns.Add(New DataColumn("CompanyAddress"))
                            dt2.Columns.Add(New DataColumn("PrintedOn"))

                            dr = dt2.NewRow

                            ' Every header field comes from the first row of the first returned
                            ' table, with DBNull replaced by an empty string so the template never
                            ' receives nulls.
                            dr("DespatchNo") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("DespatchNo")), "", dsSale.Tables(0).Rows(0)("DespatchNo"))
                            dr("DespatchDate") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("DespatchDate")), "", dsSale.Tables(0).Rows(0)("DespatchDate"))
                            dr("PurchaseNo") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("PurchaseNo")), "", dsSale.Tables(0).Rows(0)("PurchaseNo"))
                            dr("DispatchAddress") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("DispatchAddress")), "", dsSale.Tables(0).Rows(0)("DispatchAddress"))
                            dr("DeliveryAddress") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("DeliveryAddress")), "", dsSale.Tables(0).Rows(0)("DeliveryAddress"))
                            dr("DespatchStatus") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("DespatchStatus")), "", dsSale.Tables(0).Rows(0)("DespatchStatus"))
                            dr("DespatchedBy") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("DespatchedBy")), "", dsSale.Tables(0).Rows(0)("DespatchedBy"))
                            dr("Note") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("Note")), "", dsSale.Tables(0).Rows(0)("Note"))
                            dr("Courier") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("Courier")), "", dsSale.Tables(0).Rows(0)("Courier"))
                            dr("CourierTrackingNumber") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("CourierTrackingNumber")), "", dsSale.Tables(0).Rows(0)("CourierTrackingNumber"))
                            dr("Weight") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("Weight")), "", dsSale.Tables(0).Rows(0)("Weight"))
                            dr("TotalQuantity") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("TotalQuantity")), "", dsSale.Tables(0).Rows(0)("TotalQuantity"))
                            dr("VatRegNumber") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("VatRegNumber")), "", dsSale.Tables(0).Rows(0)("VatRegNumber"))
                            dr("CustomerVatNo") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("CustomerVatNo")), "", dsSale.Tables(0).Rows(0)("CustomerVatNo"))

                            dr("CompanyRegistrationName") = CompanyRegistrationName
                            dr("CompanyAddress") = CompanyAddress
                            ' PrintedOn is taken from the returned despatch data, not from the
                            ' local clock.
                            dr("PrintedOn") = IIf(IsDBNull(dsSale.Tables(0).Rows(0)("PrintedOn")), "", dsSale.Tables(0).Rows(0)("PrintedOn"))

                            dt2.Rows.Add(dr)
                            ' The template receives a fresh dataset holding the parameter row plus
                            ' a merged copy of the first despatch table.
                            dsSaleRefund = New DataSet()
                            dt1 = dt2
                            dt = dsSale.Tables(0)
                            dsSaleRefund.Merge(dt1)
                            ' Merge keeps the source table name, so the rename must come after the
                            ' merge and before the template call looks for tblParameters.
                            dsSaleRefund.Tables("Parameters").TableName = "tblParameters"

                            dsSaleRefund.Merge(dt)
                            Dim outputFile As String = ""
                            ' The code after this call treats outputFile as the path of the
                            ' generated PDF; the channel passed is the raw value from the row, not
                            ' the 0-defaulted ChannelId.
                            Common.PrintCustomizableReportForDespatchNote(dsSaleRefund, ReportTemplateID, ReportTypeID, dsSale.Tables("tblDespatch").Rows(0)("ChannelID"), 0, True, outputFile, "", False, "")
                            Dim fPdfViewer As New frmPDFViewer()
                            fPdfViewer.FilePath = outputFile
                            fPdfViewer.StartPosition = FormStartPosition.CenterParent
                            fPdfViewer.ShowDialog()
                            fPdfViewer.Dispose()
                            ' ShowDialog blocks until the viewer closes, so the PDF is deleted
                            ' only after it has been viewed and never stays on disk.
                            File.Delete(outputFile)
                            ' A custom template ends the method here. The standard report below
                            ' runs when no template is set, no row matched or the despatch data was empty.
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Standard path, used when the despatch table is missing or empty, when no channel
            ' data or template row exists, or when the template ID is 0.
            Dim rptDocument As New rptDespatchNote
            Dim rptParameterValues(9) As ParameterDiscreteValue
            Dim strCompanyName, strCompanyAddress, strCompanyRegID As String
            ' Supplies the company name, address and registration ID that feed parameter values 0
            ' to 2.
            GetComapnyDetails(strCompanyName, strCompanyAddress, strCompanyRegID)
            Dim bSiteAsCompany As Boolean = False
            ' When there is no company row, no site logo, or bUseSiteLogo is false, the logo
            ' fields are cleared on every cached company row, so the logo subreport bound below
            ' shows no site logo; this changes the session's shared company data.
            If cSession.CompanyData.Tables(0).Rows.Count = 0 OrElse IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("SiteLogo")) OrElse CType(cSession.CompanyData.Tables(0).Rows(0)("bUseSiteLogo"), Boolean) = False Then
                For Each SiteRow As DataRow In cSession.CompanyData.Tables(0).Rows
                    SiteRow("bUseSiteLogo") = False
                    SiteRow("SiteLogo") = DBNull.Value
                Next
            Else
                bSiteAsCompany = True
            End If
            Dim strCompanyRegNo, strVATRegistrationNumber As String
            ' When the site is treated as the company, the VAT number comes from the logged-in
            ' site; otherwise it comes from the company row. With no company row both numbers are
            ' empty.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim drCopmany As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                strCompanyRegNo = CStr(IIf(IsDBNull(drCopmany("CompanyRegNumber")), "", drCopmany("CompanyRegNumber")))
                If ConsiderSiteAsCompany() Then
                    strVATRegistrationNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    strVATRegistrationNumber = CStr(IIf(IsDBNull(drCopmany("VatRegNumber")), "", drCopmany("VatRegNumber")))
                End If
            Else
                strCompanyRegNo = ""
                strVATRegistrationNumber = ""
            End If

            ' l_dtSiteChannel stays Nothing when no site channel data is cached, and the
            ' hide-trackable flag then keeps its default of False.
            If cSession.dsSiteChannels IsNot Nothing Then l_dtSiteChannel = cSession.dsSiteChannels.Tables("tblSiteChannel")
            If l_dtSiteChannel IsNot Nothing AndAlso l_dtSiteChannel.Rows.Count > 0 Then
                ' The lookup uses the form's mintSOChannelID rather than the despatch row's
                ' ChannelID; only the first matching row is read, and a DBNull flag counts as
                ' False.
                Dim selectedSiteChannelRows() As DataRow = l_dtSiteChannel.Select("ChannelID=" & mintSOChannelID)
                If selectedSiteChannelRows.Length > 0 Then
                    oSiteChannelDespatchTrackable = CBool(IIf(IsDBNull(selectedSiteChannelRows(0)("bHideTrackableDataonDespatch")), False, selectedSiteChannelRows(0)("bHideTrackableDataonDespatch")))
                End If
            End If

            rptParameterValues(0) = New ParameterDiscreteValue
            rptParameterValues(1) = New ParameterDiscreteValue
            rptParameterValues(2) = New ParameterDiscreteValue
            rptParameterValues(3) = New ParameterDiscreteValue
            rptParameterValues(4) = New ParameterDiscreteValue
            rptParameterValues(5) = New ParameterDiscreteValue
            rptParameterValues(6) = New ParameterDiscreteValue
            rptParameterValues(7) = New ParameterDiscreteValue
            rptParameterValues(8) = New ParameterDiscreteValue
            rptParameterValues(0).Value = strCompanyName
            rptParameterValues(1).Value = strCompanyAddress
            rptParameterValues(2).Value = strCompanyRegID
            rptParameterValues(3).Value = cSession.LogedInSiteName
            ' The version text joins a fixed product label to the running assembly's
            ' ProductVersion.
            rptParameterValues(4).Value = "calritro connect " & Application.ProductVersion.ToString
            rptParameterValues(5).Value = cSession.CurrencySymbol
            rptParameterValues(6).Value = strVATRegistrationNumber
            rptParameterValues(7).Value = strCompanyRegNo
            rptParameterValues(8).Value = oSiteChannelDespatchTrackable

            ' Replaces the Text4 header label in Section2 with its translated text before the
            ' report is bound.
            txtReportHeader = CType(rptDocument.Section2.ReportObjects("Text4"), TextObject)
            txtReportHeader.Text = Calritro.View.Common.mCommon.TranslateText("Sale Reference No :", "")
            ' The main report and the two subreports are bound separately: despatch lines from the
            ' first table, trackable numbers from tblDespatchTrackableNumber, and the logo from
            ' the company rows after the logo clearing above.
            rptDocument.SetDataSource(dsSale.Tables(0))

            Dim rptDocDespatchTracNum As ReportDocument = rptDocument.OpenSubreport("rptDespatchNoteDetail.rpt")
            rptDocDespatchTracNum.SetDataSource(dsSale.Tables("tblDespatchTrackableNumber"))

            Dim rptDocCompanyLogo As ReportDocument = rptDocument.OpenSubreport("crptInvoiceCompanyLogoSub.rpt")
            rptDocCompanyLogo.SetDataSource(cSession.CompanyData.Tables(0))

            ' Each parameter is bound by its name in the report, so a name change on either side
            ' breaks the binding.
            rptDocument.ParameterFields("CompanyName").CurrentValues.Add(rptParameterValues(0))
            rptDocument.ParameterFields("CompanyAddress").CurrentValues.Add(rptParameterValues(1))
            rptDocument.ParameterFields("CompanyRegistration").CurrentValues.Add(rptParameterValues(2))
            rptDocument.ParameterFields("Version").CurrentValues.Add(rptParameterValues(4))
            rptDocument.ParameterFields("Currency").CurrentValues.Add(rptParameterValues(5))
            ' Passes the site channel flag read above, so a channel set to hide trackable data
            ' gets the tracking detail hidden on the note.
            rptDocument.ParameterFields("bHideTrackable").CurrentValues.Add(rptParameterValues(8))
            SetImageSize(rptDocument)

            Dim f As New frmReportViewer
            f.crvReport.EnableDrillDown = False
            f.crvReport.ReportSource = rptDocument
            f.ShowDialog()
            f.Dispose()
            ' The report is closed and disposed only after the modal viewer returns, so the viewer
            ' never shows a disposed document.
            rptDocument.Close()
            rptDocument.Dispose()
        Catch ex As Exception
            ' Errors from either print path go to the caller; nothing is shown to the user here.
            Throw ex
        End Try
    End Sub

#End Region

    Private Sub chkReceipt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If chkReceipt.Checked = True Then
        End If
    End Sub

    ''' <summary>
    ''' Ticking the cashback voucher box needs a report printer. Declining the settings form, or
    ''' leaving it with no printer set, unticks the box.
    ''' </summary>
    Private Sub chkCashbackVoucher_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If chkCashbackVoucher.Checked = True Then
            ' Nothing, empty and whitespace-only printer names all count as not configured.
            If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim = "" Then
                If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                    Dim f As New frmSystem
                    f.CalritroOwner = Me
                    f.StartPosition = FormStartPosition.CenterParent
                    f.ShowDialog()
                    f.Dispose()
                    ' Rechecked after the settings form closes, because the user may close it
                    ' without choosing a printer.
                    If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim = "" Then
                        chkCashbackVoucher.Checked = False
                    End If
                Else

                    chkCashbackVoucher.Checked = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same printer guard as the cashback checkbox, but the box is reached through sender, so the
    ''' handler acts on whichever checkbox raised the click.
    ''' </summary>
    Private Sub chkPrintInsuranceApplication_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintInsuranceApplication.Click
        If DirectCast(sender, System.Windows.Forms.CheckBox).Checked = True Then
            If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim = "" Then
                If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                    Dim f As New frmSystem
                    f.CalritroOwner = Me
                    f.StartPosition = FormStartPosition.CenterParent
                    f.ShowDialog()
                    f.Dispose()
                    If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim = "" Then
                        DirectCast(sender, System.Windows.Forms.CheckBox).Checked = False
                    End If
                Else

                    DirectCast(sender, System.Windows.Forms.CheckBox).Checked = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reprinting cashback vouchers needs full access to the reprint right for the logged-in
    ''' employee; on success the voucher checkbox is enabled, and nothing here disables it again.
    ''' </summary>
    Private Sub btnRePrintCashback_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRePrintCashback.Click
        Try
            Dim l_bResult As Boolean
            ' A failed check leaves the checkbox as it was, and any exception is swallowed with no
            ' message.
            l_bResult = frmUserRightsValidate.VerifyUserRight(UserRights.CashBackVoucherReprint, Common.EnumAccessRights.FullAccess, cSession.LogedInEmployeeID, True)

            If l_bResult = True Then
                chkCashbackVoucher.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
