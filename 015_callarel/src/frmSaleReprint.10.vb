' Handles the sale reprint preview: the button handler checks that at least one document type is
' ticked and that a sale order and invoice are loaded, then runs each ticked preview in a fixed
' order under a busy cursor. The connection proof preview fetches print data through the web
' service and sorts its rows into four tables by agreement format. It adjusts the direct debit
' fields and cleans address and tariff text, then shows each non-empty table in its own modal
' report viewer. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Text.RegularExpressions

Partial Public Class frmSaleReprint
    Inherits callarel.frmBase

    ''' <summary>
    ''' Previews run one after another in the order of the checks below. An exception from any of
    ''' them skips all later previews, restores the cursor and shows the message, while
    ''' previewConnection catches its own errors, so later previews still run after it fails.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            ' Eleven check boxes are tested; only when every one is unchecked does the user get
            ' the prompt and nothing runs. And is not short-circuiting, so all eleven are always
            ' read.
            If chkReceipt.Checked = False And _
                chkInvoice.Checked = False And _
                chkCashbackVoucher.Checked = False And _
                chkTermsConditions.Checked = False And _
                chkPrintInsuranceApplication.Checked = False And _
                chkConnectionList.Checked = False And _
                chkConnectionproof.Checked = False And _
                chkDespatchNote.Checked = False And _
                chkETopupVoucher.Checked = False And _
                chkDespatchLetter.Checked = False And chkbxVoucher.Checked = False Then
                MsgBox("Please select preview job(s)", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If


            ' Both the sale order ID and the invoice ID must be nonzero; a zero in either stops
            ' before any preview or cursor change.
            If mintSOID = 0 Or mintInvoiceID = 0 Then
                MsgBox("Please select a sales order", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' The busy cursor set here is reset both after the last preview and in the Catch
            ' block, so an error never leaves it busy.
            Cursor = cSession.BusyMousePointer
            If chkReceipt.Checked Then
                PreviewReceipt(False)
            End If
            If chkInvoice.Checked Then
                ' In VB a Nothing string compares equal to "", so an unset ID list also takes the
                ' no-invoice message branch.
                If msInvoiceIDs <> "" Then
                    Dim aryInvoiceIDs() As String
                    ' The comma-separated list is split and each piece is previewed in turn; for
                    ' example "12,15" gives two invoice previews, 12 then 15. Trim only removes
                    ' whitespace at the two ends of the whole string.
                    aryInvoiceIDs = Split(msInvoiceIDs.Trim(), ",")
                    If aryInvoiceIDs.Length = 0 Then
                        MsgBox("There's no invoice details to print.", MsgBoxStyle.Information, "calritro connect")
                    Else
                        Dim i As Integer
                        For i = 0 To aryInvoiceIDs.Length - 1
                            PreviewInvoice(aryInvoiceIDs(i))
                        Next
                    End If
                Else
                    MsgBox("There's no invoice details to print.", MsgBoxStyle.Information, "calritro connect")
                End If

            End If

            If chkCashbackVoucher.Checked Then
                PreviewCashBackVoucher(mintSOID, False)
            End If

            ' Starts as True so the no-voucher message appears only when the voucher box is ticked
            ' and VoucherPrint returns False.
            Dim strvouchers As Boolean = True
            If chkbxVoucher.Checked Then
                strvouchers = VoucherPrint(mintSOID, True)
                If strvouchers = False Then
                    MsgBox("There's no voucher details to print.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If


            If chkTermsConditions.Checked Then
                PreviewTermsAndConditions(mintSOChannelID)
            End If


            If chkConnectionList.Checked Then
                PreviewConnectionList(mintSOID)
            End If

            If chkPrintInsuranceApplication.Checked Then
                PreviewInsuranceApplication(mintSOID)
            End If

            If chkConnectionproof.Checked Then
                ' Connection ID 0 and bFromSale True are passed, so previewConnection reads system
                ' setting 9 rather than defaulting to 1.
                previewConnection(mintSOID, 0, True)
            End If

            If chkDespatchNote.Checked Then
                ' Works like the invoice list: "7,8" produces two despatch note previews in that
                ' order, and an empty or Nothing list gives the message.
                If msDespatchIDs <> "" Then
                    Dim aryDespatchIDs() As String
                    aryDespatchIDs = Split(msDespatchIDs.Trim(), ",")
                    Dim i As Integer
                    For i = 0 To aryDespatchIDs.Length - 1
                        PreviewDespatchNote(aryDespatchIDs(i))
                    Next
                Else
                    MsgBox("There's no despatch details to print.", MsgBoxStyle.Information, "calritro connect")
                End If

            End If
            If chkETopupVoucher.Checked Then
                ' One row per e-topup item comes back in tblEtopup. A row is printed only when
                ' Receipt is present and ItemStatusID equals 3, with a null status read as 0 and
                ' so skipped.
                Dim dsPayment As DataSet = oWS.EPaymentIntegrationGet(mintSOID, cSession.DealerCode)
                For Each oRow As DataRow In dsPayment.Tables("tblEtopup").Rows
                    If Not IsDBNull(oRow("Receipt")) Then
                        If IIf(IsDBNull(oRow("ItemStatusID")), 0, oRow("ItemStatusID")) = 3 Then
                            ' Paired "%n" markers become HTML line breaks, and escaped angle
                            ' brackets are restored. For example "Code%n%n&lt;b&gt;" becomes
                            ' "Code</br> </br><b>".
                            PrintETopupVoucherPreview(Regex.Replace(oRow("Receipt"), "\%n\%n", "</br> </br>").Replace("&lt;", "<").Replace("&gt;", ">"), mintSORef)
                        End If
                    Else
                        ' Shown once for each row with a null Receipt, so several such rows give
                        ' several message boxes.
                        MessageBox.Show("e-Topup Voucher not found", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If
                Next
            End If
            If chkDespatchLetter.Checked Then
                ' The despatch letter uses the template currently selected in cboTemplates,
                ' together with the sale order reference.
                PreviewDespatchLetter(mintSORef, cboTemplates.SelectedValue)
            End If

            Cursor = cSession.NormalMousePointer

        Catch ex As Exception
            Cursor = cSession.NormalMousePointer
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Every connection row of the order goes into one of four report layouts, picked by
    ''' ConnectionAgreementFormatID, and each non-empty layout is shown modally in the order formats
    ''' 1, 2, 3, 4. No data, or an empty tblCreditCheck, returns without any message.
    ''' </summary>
    Sub previewConnection(ByVal SaleOrderID As Integer, ByVal ConnectionID As Integer, Optional ByVal bFromSale As Boolean = False)

        Try
            Dim DS As DataSet = GetConnectionPrintData(SaleOrderID, ConnectionID)
            If DS Is Nothing OrElse DS.Tables("tblCreditCheck").Rows.Count = 0 Then Return
            ' bShowDD must exist before the Clone calls below, so the cloned tables carry the
            ' column and format 3 rows keep the flag when imported.
            If Not DS.Tables("tblCreditCheck").Columns.Contains("bShowDD") Then
                DS.Tables("tblCreditCheck").Columns.Add("bShowDD", Type.GetType("System.Int32"))
            End If
            Dim strCompanyNo As String
            Dim strCompanyName As String
            Dim strVatNumber As String
            Call GetComapnyDetails(strCompanyName, strCompanyNo, strVatNumber)

            ' Clone copies only the schema, giving four empty tables with the same columns that
            ' ImportRow then fills with copies of the source rows.
            Dim dtNewFormat As DataTable = DS.Tables("tblCreditCheck").Clone
            Dim dtNewFormat2 As DataTable = DS.Tables("tblCreditCheck").Clone
            Dim dtNewFormat3 As DataTable = DS.Tables("tblCreditCheck").Clone
            Dim dtNewFormat4 As DataTable = DS.Tables("tblCreditCheck").Clone
            Dim dtDirectDebitDetails As DataTable
            ' If the details table is absent, dtDirectDebitDetails stays Nothing and the format 3
            ' and 4 branches fall back to an empty match array.
            If DS.Tables.Contains("tblConnectionAditionalDetails") Then
                dtDirectDebitDetails = DS.Tables("tblConnectionAditionalDetails").Copy
            End If

            For Each drpadding As DataRow In DS.Tables("tblCreditCheck").Rows
                ' A null format ID is read as 0 and lands in Case Else, so it goes into the same
                ' table as format 1, as does any unlisted value such as 5.
                Select Case IIf(IsDBNull(drpadding("ConnectionAgreementFormatID")), 0, drpadding("ConnectionAgreementFormatID"))
                    Case 1
                        dtNewFormat.ImportRow(drpadding)
                    Case 2
                        dtNewFormat2.ImportRow(drpadding)
                    Case 3
                        ' The filter is built as text, e.g. "ConnectionID =42", and only the first
                        ' matching details row is used. The source row is edited before ImportRow,
                        ' so the imported copy holds the new bShowDD and AccountNumber values.
                        Dim drddarray As DataRow() = If(dtDirectDebitDetails Is Nothing, New DataRow() {}, dtDirectDebitDetails.Select("ConnectionID =" & drpadding("ConnectionID")))
                        drpadding("bShowDD") = 1
                        If drddarray.Length > 0 Then
                            ' The alternative reference is appended after a backslash, e.g.
                            ' "12345678" and "REF9" give "12345678 \ REF9". Because the source row
                            ' itself is changed, the change is also in DS.
                            drpadding("AccountNumber") = drpadding("AccountNumber") + " \ " + drddarray(0)("AlternativeReference")
                            Dim ConnectionTypeID As Integer = IIf(IsDBNull(drddarray(0)("ConnectionTypeID")), 0, drddarray(0)("ConnectionTypeID"))
                            ' bShowDD is cleared when the connection type is 2 and the stack ID is
                            ' "N" (or "n", under Option Compare Text). It is also cleared when
                            ' bShowDDSection is false or null. Without a matching details row it
                            ' stays 1.
                            If ConnectionTypeID = 2 Then
                                Dim strStackID As String = IIf(IsDBNull(drddarray(0)("CurrentStackId")), "", drddarray(0)("CurrentStackId"))
                                If strStackID = "N" Then
                                    drpadding("bShowDD") = 0
                                End If
                            End If
                            Dim bShowDDSection As Boolean = IIf(IsDBNull(drddarray(0)("bShowDDSection")), False, drddarray(0)("bShowDDSection"))
                            If Not bShowDDSection Then
                                drpadding("bShowDD") = 0
                            End If
                        End If
                        dtNewFormat3.ImportRow(drpadding)
                    Case 4
                        ' Format 4 gets the same account number suffix as format 3 but never
                        ' touches bShowDD, which stays at whatever the source data holds.
                        Dim drddarray As DataRow() = If(dtDirectDebitDetails Is Nothing, New DataRow() {}, dtDirectDebitDetails.Select("ConnectionID =" & drpadding("ConnectionID")))
                        If drddarray.Length > 0 Then
                            drpadding("AccountNumber") = drpadding("AccountNumber") + " \ " + drddarray(0)("AlternativeReference")
                        End If
                        dtNewFormat4.ImportRow(drpadding)
                    Case Else
                        dtNewFormat.ImportRow(drpadding)
                End Select

            Next
            Dim intDirectDebitApplicable As Integer
            ' When called from the sale the value comes from system setting 9, or 1 if that
            ' setting is missing. Otherwise it is 1, and a zero value is then raised to 1.
            If bFromSale Then
                If Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=9").Length > 0 Then
                    intDirectDebitApplicable = Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=9")(0)("Value")
                Else
                    intDirectDebitApplicable = 1
                End If

            Else
                intDirectDebitApplicable = 1
            End If
            If intDirectDebitApplicable = 0 Then intDirectDebitApplicable = 1

            Dim strRegNumber As String
            Dim strVatRegNumber As String

            ' Both numbers fall back to "" when no company row exists. When the site is treated as
            ' the company, the VAT number comes from the logged-in site instead of the company
            ' row.
            If Calritro.View.Common.cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim dr As DataRow = Calritro.View.Common.cSession.CompanyData.Tables(0).Rows(0)
                strRegNumber = IIf(IsDBNull(dr("CompanyRegNumber")), "", dr("CompanyRegNumber"))
                If ConsiderSiteAsCompany() Then
                    strVatRegNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    strVatRegNumber = IIf(IsDBNull(dr("VatRegNumber")), "", dr("VatRegNumber"))
                End If
            Else
                strRegNumber = ""
                strVatRegNumber = ""
            End If


            ' ShowDialog blocks, so the next format's report appears only after this viewer is
            ' closed. The viewer and the report are disposed right after.
            If dtNewFormat.Rows.Count > 0 Then
                Dim frmReport1 As New frmReportViewer
                Dim rptConnectionAgent As New rptConnectionAgent
                Dim pvalues(2) As ParameterDiscreteValue
                pvalues(0) = New ParameterDiscreteValue
                pvalues(1) = New ParameterDiscreteValue
                pvalues(0).Value = cSession.CurrencySymbol
                pvalues(1).Value = cSession.DealerCode
                rptConnectionAgent.SetDataSource(dtNewFormat)
                rptConnectionAgent.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(pvalues(0))
                rptConnectionAgent.ParameterFields("DealerCode").CurrentValues.Add(pvalues(1))

                frmReport1.crvReport.ReportSource = rptConnectionAgent
                frmReport1.ShowDialog()
                frmReport1.Dispose()
                rptConnectionAgent.Close()
                rptConnectionAgent.Dispose()
            End If


            If dtNewFormat2.Rows.Count > 0 Then

                ' Address line breaks become ", " so each address prints on one line. In
                ' PreviousAddress, "|" then becomes a line break, e.g. "1 High St\r\nTown|2 Low
                ' Rd" prints "1 High St, Town" and "2 Low Rd" on two lines.
                For Each dr As DataRow In dtNewFormat2.Rows
                    'CurrentAddress, PreviousAddress, Tariff
                    If Not IsDBNull(dr("CurrentAddress")) Then
                        dr("CurrentAddress") = dr("CurrentAddress").ToString().Replace(vbCrLf, ", ")
                    End If
                    If Not IsDBNull(dr("PreviousAddress")) Then
                        dr("PreviousAddress") = dr("PreviousAddress").ToString().Replace(vbCrLf, ", ")
                        dr("PreviousAddress") = dr("PreviousAddress").ToString().Replace("|", vbCrLf)
                    End If
                    If Not IsDBNull(dr("Tariff")) Then
                        Dim strTariff As String = dr("Tariff").ToString()
                        ' Removes each ",£" amount from the tariff text, e.g. "Plan
                        ' A,£25.00,Extra" becomes "Plan A,Extra" and "Plan,£10" becomes "Plan".
                        strTariff = Regex.Replace(strTariff, ",£[0-9]+(?:\.[0-9]*)?", "")
                        dr("Tariff") = strTariff
                    End If
                Next
                ' Format 2 rows are bound to the rptConnectionAgentFormat3 report with only the
                ' currency and dealer parameters.
                Dim frmReport2 As New frmReportViewer
                Dim rptConnectionAgent As New rptConnectionAgentFormat3
                Dim pvalues(2) As ParameterDiscreteValue
                pvalues(0) = New ParameterDiscreteValue
                pvalues(1) = New ParameterDiscreteValue
                pvalues(0).Value = cSession.CurrencySymbol
                pvalues(1).Value = cSession.DealerCode
                rptConnectionAgent.SetDataSource(dtNewFormat2)
                rptConnectionAgent.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(pvalues(0))
                rptConnectionAgent.ParameterFields("DealerCode").CurrentValues.Add(pvalues(1))

                frmReport2.crvReport.ReportSource = rptConnectionAgent
                frmReport2.ShowDialog()
                frmReport2.Dispose()
                rptConnectionAgent.Close()
                rptConnectionAgent.Dispose()
            End If

            If dtNewFormat3.Rows.Count > 0 Then
                Dim strAdditionalsettingValue As String = String.Empty
                ' The paper charge and dynamic text are kept in form-level fields and fetched only
                ' while still Nothing. If the settings table returns no rows, the field stays
                ' Nothing and the call is repeated on the next preview.
                If strAdditionalSettingPaperCharge Is Nothing Then
                    Dim dsPaperCharge As DataSet = oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, 14, 7)
                    If dsPaperCharge.Tables("tblEBusinessProcessAdditionalSetting").Rows.Count > 0 Then
                        strAdditionalSettingPaperCharge = dsPaperCharge.Tables("tblEBusinessProcessAdditionalSetting").Rows(0)(0)
                    End If
                End If
                If strAdditionalSettingDynamicText1 Is Nothing Then
                    Dim dsDynamicText = oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, 14, 8)
                    If dsDynamicText.Tables("tblEBusinessProcessAdditionalSetting").Rows.Count > 0 Then
                        strAdditionalSettingDynamicText1 = dsDynamicText.Tables("tblEBusinessProcessAdditionalSetting").Rows(0)(0)
                    End If
                End If

                ' Same address and tariff cleanup as for format 2, done after the settings lookup
                ' and before binding.
                For Each dr As DataRow In dtNewFormat3.Rows
                    'CurrentAddress, PreviousAddress, Tariff
                    If Not IsDBNull(dr("CurrentAddress")) Then
                        dr("CurrentAddress") = dr("CurrentAddress").ToString().Replace(vbCrLf, ", ")
                    End If
                    If Not IsDBNull(dr("PreviousAddress")) Then
                        dr("PreviousAddress") = dr("PreviousAddress").ToString().Replace(vbCrLf, ", ")
                        dr("PreviousAddress") = dr("PreviousAddress").ToString().Replace("|", vbCrLf)
                    End If
                    If Not IsDBNull(dr("Tariff")) Then
                        Dim strTariff As String = dr("Tariff").ToString()
                        strTariff = Regex.Replace(strTariff, ",£[0-9]+(?:\.[0-9]*)?", "")
                        dr("Tariff") = strTariff
                    End If
                Next
                Dim frmReport3 As New frmReportViewer
                ' Format 3 rows are bound to the rptConnectionAgentFormat2 report, which takes six
                ' parameters, more than any other layout here.
                Dim rptConnectionAgent As New rptConnectionAgentFormat2
                Dim pvalues(5) As ParameterDiscreteValue
                pvalues(0) = New ParameterDiscreteValue
                pvalues(1) = New ParameterDiscreteValue
                pvalues(2) = New ParameterDiscreteValue
                pvalues(3) = New ParameterDiscreteValue
                pvalues(4) = New ParameterDiscreteValue
                pvalues(5) = New ParameterDiscreteValue
                pvalues(0).Value = cSession.CurrencySymbol
                pvalues(1).Value = cSession.DealerCode
                pvalues(2).Value = 123456789
                If Not dtDirectDebitDetails Is Nothing AndAlso dtDirectDebitDetails.Rows.Count > 0 Then
                    ' SaleBranch is built from the first direct debit details row only, e.g.
                    ' dealer "D1" and site "S2" give "D1/S2". It is "" when there are no details.
                    pvalues(3).Value = dtDirectDebitDetails.Rows(0)("DealarCode") & "/" & dtDirectDebitDetails.Rows(0)("SupplierSiteCode")
                Else
                    pvalues(3).Value = ""
                End If
                ' A setting that was never found is passed as "" so the report parameter always
                ' gets a value.
                pvalues(4).Value = IIf(strAdditionalSettingPaperCharge Is Nothing, "", strAdditionalSettingPaperCharge)
                pvalues(5).Value = IIf(strAdditionalSettingDynamicText1 Is Nothing, "", strAdditionalSettingDynamicText1)
                rptConnectionAgent.SetDataSource(dtNewFormat3)
                rptConnectionAgent.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(pvalues(0))
                rptConnectionAgent.ParameterFields("DealerCode").CurrentValues.Add(pvalues(1))
                rptConnectionAgent.ParameterFields("URN").CurrentValues.Add(pvalues(2))
                rptConnectionAgent.ParameterFields("SaleBranch").CurrentValues.Add(pvalues(3))
                rptConnectionAgent.ParameterFields("PaperCharge").CurrentValues.Add(pvalues(4))
                rptConnectionAgent.ParameterFields("DynamicText1").CurrentValues.Add(pvalues(5))
                frmReport3.crvReport.ReportSource = rptConnectionAgent
                frmReport3.crvReport.Zoom(1)
                frmReport3.WindowState = FormWindowState.Maximized
                frmReport3.ShowDialog()
                frmReport3.Dispose()
                rptConnectionAgent.Close()
                rptConnectionAgent.Dispose()

            End If

            ' Format 4 repeats the text cleanup and the URN and SaleBranch parameters but passes
            ' no paper charge or dynamic text.
            If dtNewFormat4.Rows.Count > 0 Then

                For Each dr As DataRow In dtNewFormat4.Rows
                    'CurrentAddress, PreviousAddress, Tariff
                    If Not IsDBNull(dr("CurrentAddress")) Then
                        dr("CurrentAddress") = dr("CurrentAddress").ToString().Replace(vbCrLf, ", ")
                    End If
                    If Not IsDBNull(dr("PreviousAddress")) Then
                        dr("PreviousAddress") = dr("PreviousAddress").ToString().Replace(vbCrLf, ", ")
                        dr("PreviousAddress") = dr("PreviousAddress").ToString().Replace("|", vbCrLf)
                    End If
                    If Not IsDBNull(dr("Tariff")) Then
                        Dim strTariff As String = dr("Tariff").ToString()
                        strTariff = Regex.Replace(strTariff, ",£[0-9]+(?:\.[0-9]*)?", "")
                        dr("Tariff") = strTariff
                    End If
                Next
                Dim frmReport4 As New frmReportViewer
                Dim rptConnectionAgent As New rptConnectionAgentFormat4
                Dim pvalues(3) As ParameterDiscreteValue
                pvalues(0) = New ParameterDiscreteValue
                pvalues(1) = New ParameterDiscreteValue
                pvalues(2) = New ParameterDiscreteValue
                pvalues(3) = New ParameterDiscreteValue
                pvalues(0).Value = cSession.CurrencySymbol
                pvalues(1).Value = cSession.DealerCode
                pvalues(2).Value = 123456789
                If Not dtDirectDebitDetails Is Nothing AndAlso dtDirectDebitDetails.Rows.Count > 0 Then
                    pvalues(3).Value = dtDirectDebitDetails.Rows(0)("DealarCode") & "/" & dtDirectDebitDetails.Rows(0)("SupplierSiteCode")
                Else
                    pvalues(3).Value = ""
                End If
                rptConnectionAgent.SetDataSource(dtNewFormat4)
                rptConnectionAgent.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(pvalues(0))
                rptConnectionAgent.ParameterFields("DealerCode").CurrentValues.Add(pvalues(1))
                rptConnectionAgent.ParameterFields("URN").CurrentValues.Add(pvalues(2))
                rptConnectionAgent.ParameterFields("SaleBranch").CurrentValues.Add(pvalues(3))

                frmReport4.crvReport.ReportSource = rptConnectionAgent
                frmReport4.ShowDialog()
                frmReport4.Dispose()
                rptConnectionAgent.Close()
                rptConnectionAgent.Dispose()
            End If

        Catch ex As Exception
            ' The error is shown and not rethrown, so btnPreview_Click goes on with its remaining
            ' previews.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Fetches connection proof print data for the order, connection and session dealer code; any
    ''' failure goes to the caller's Catch.
    ''' </summary>
    Private Function GetConnectionPrintData(ByVal SaleOrderID As Integer, ByVal ConnectionID As Integer) As DataSet
        Try
            Return oWS.ConnectionProofApplicationPrintSelect(SaleOrderID, ConnectionID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
