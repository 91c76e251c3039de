' Runs the reprint and re-email jobs ticked on a sale reprint form, and builds despatch letters
' from stored mail-merge templates. The print button handler first checks that at least one job is
' ticked, that a sale order and invoice are chosen, and that a template is picked when a despatch
' letter is wanted. It then runs each ticked job in a fixed order, using the form's sale order ID
' and reference and its comma-separated invoice and despatch ID lists. Email jobs either queue a
' pending email through the external utility service when a matching template exists, or export
' the document and send it directly. The despatch letter routines write the chosen template's
' stored document to a fixed temp file and pass it, with the sale order row, to a print or preview
' routine.
Option Compare Text
Option Strict Off
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.wsExternalUtilityServiceAPI
Imports System.Text.RegularExpressions
Partial Public Class frmSaleReprint
    Inherits callarel.frmBase

    ''' <summary>
    ''' Runs every ticked job in the order written below, not in the order the boxes were ticked. An
    ''' exception in any job skips all later jobs and leaves the form open. Only a full run reaches
    ''' the Close call.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' All sixteen boxes must be unticked for this guard to fire. Non-short-circuit And is
            ' harmless here because reading Checked has no side effects.
            If chkReceipt.Checked = False And _
                chkInvoice.Checked = False And _
                chkEmailWelcomeLetter.Checked = False And _
                chkPrintWelcomeLetter.Checked = False And _
                chkCashbackVoucher.Checked = False And _
                chkTermsConditions.Checked = False And _
                chkPrintInsuranceApplication.Checked = False And _
                chkConnectionList.Checked = False And _
                chkConnectionproof.Checked = False And _
                chkDespatchNote.Checked = False And _
                chkETopupVoucher.Checked = False And _
                chkDespatchLetter.Checked = False And _
                chkEmailInvoice.Checked = False And _
                chkEmailReceipt.Checked = False And _
                chkEmailContractAgreement.Checked = False And _
                chkbxVoucher.Checked = False Then
                MsgBox("Please select print job(s)", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' Both a sale order ID and an invoice ID are required, even for jobs such as the
            ' welcome letter that use only the sale order ID.
            If mintSOID = 0 Or mintInvoiceID = 0 Then
                MsgBox("Please select a sales order", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' A despatch letter needs both non-blank combo text and a real selection, because
            ' SelectedValue is later passed as the template ID.
            If chkDespatchLetter.Checked = True Then
                If cboTemplates.Text.Trim = "" Or cboTemplates.SelectedIndex < 0 Then
                    MsgBox("Please select a despatch letter template.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If
            ' Sets the shared invoice ID before any job runs. The email-receipt loop below later
            ' overwrites it with each invoice in turn.
            g_InvoiceID = mintInvoiceID
            ' Spooled printing needs a named receipt printer, while direct printing needs a COM
            ' port. If the needed setting is blank, the user may open the system settings dialog.
            ' Otherwise the receipt job is dropped by unticking its box.
            If chkReceipt.Checked = True Then
                If cSession.bIsDirectPrinting = False Then
                    If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "" Then
                        If MsgBox(GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                            Dim frm As New frmSystem()
                            frm.CalritroOwner = Me
                            frm.StartPosition = FormStartPosition.CenterParent
                            frm.ShowDialog()
                            frm.Dispose()
                            If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "" Then
                                chkReceipt.Checked = False
                            End If
                        Else
                            chkReceipt.Checked = False
                        End If
                    End If
                Else
                    ' This is the direct-printing branch, so the COM port setting is checked
                    ' instead of the printer name.
                    If cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim = "" Then
                        If MsgBox(GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                            Dim frm As New frmSystem()
                            frm.CalritroOwner = Me
                            frm.ShowDialog()
                            frm.Dispose()
                            ' The mode is re-read after the dialog closes, because the user may
                            ' have switched between spooled and direct printing. The setting for
                            ' whichever mode is now active decides whether the receipt stays
                            ' ticked.
                            If cSession.bIsDirectPrinting = False Then
                                If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "" Then chkReceipt.Checked = False
                            ElseIf cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim = "" Then
                                chkReceipt.Checked = False
                            End If
                        Else
                            chkReceipt.Checked = False
                        End If
                    End If
                End If
                ' The box is re-read here because the checks above may have unticked it, in which
                ' case the receipt is skipped silently.
                If chkReceipt.Checked = True Then PrintReceipt(False, -1, Nothing, Nothing)
            End If
            Dim bStatus As Boolean = True
            ' A False result from VoucherPrint only produces a message. Processing still goes on
            ' to the later jobs.
            If chkbxVoucher.Checked Then
                bStatus = VoucherPrint(mintSOID, False)
                If bStatus = False Then
                    MsgBox("There's no voucher details to print.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
            Dim i As Integer
            If chkInvoice.Checked = True Then
                ' This parses as (msInvoiceIDs = "") = False, so the branch runs only when the ID
                ' list is non-empty. With Option Compare Text, the comparison is case-insensitive.
                If msInvoiceIDs = "" = False Then
                    ' The list is split on commas. For example, "101,102" gives two elements, so
                    ' PrintInvoiceDirect is called with "101" and then "102".
                    Dim arr() As String = Split(msInvoiceIDs.Trim, ",", , CompareMethod.Text)
                    For iInvoice As Integer = 0 To arr.Length - 1
                        PrintInvoiceDirect(arr(iInvoice))
                    Next
                Else
                    MsgBox("There's no invoice details to print.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
            If chkCashbackVoucher.Checked = True Then
                PrintCashBackVoucher(mintSOID, False, Nothing, False, 1)
            End If
            If chkTermsConditions.Checked = True Then
                PrintTermsAndConditions(mintSOChannelID, dsCompanyData, Nothing)
            End If
            If chkPrintInsuranceApplication.Checked = True Then
                PrintInsuranceApplication(mintSOID)
            End If
            If chkConnectionList.Checked = True Then
                PrintConnectionList(mintSOID, Nothing, Nothing)
            End If
            If chkConnectionproof.Checked = True Then
                PrintConnectionApplication(mintSOID, 0, True, False, 1, 0, -1)
            End If
            ' Despatch notes use their own comma-separated ID list, in the same way invoices do.
            If chkDespatchNote.Checked = True Then
                If msDespatchIDs = "" = False Then
                    Dim arr() As String = Split(msDespatchIDs.Trim, ",", , CompareMethod.Text)
                    For j As Integer = 0 To arr.Length - 1
                        PrintDespatchNote(arr(j))
                    Next
                Else
                    MsgBox("There's no despatch details to print.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
            If chkETopupVoucher.Checked = True Then
                ' The e-topup rows come back from the service for this sale order and dealer. Each
                ' row is handled on its own, so one order can print several vouchers.
                Dim dsET As DataSet = oWS.EPaymentIntegrationGet(mintSOID, cSession.DealerCode)
                For Each dr As DataRow In dsET.Tables("tblEtopup").Rows
                    ' A row without receipt text raises its own message, so three such rows
                    ' produce three message boxes.
                    If Not IsDBNull(dr("Receipt")) Then
                        ' A null ItemStatusID is treated as 0. Only rows whose status is exactly 3
                        ' are printed, and any other status is skipped without a message.
                        If IIf(IsDBNull(dr("ItemStatusID")), 0, dr("ItemStatusID")) = 3 Then
                            If cSession.bIsDirectPrinting = False Then
                                ' For the non-direct path, each literal "%n%n" becomes an HTML
                                ' double line break, and &lt; and &gt; are turned back into angle
                                ' brackets so the receipt text renders as markup. The port path
                                ' gets the raw text.
                                PrintETopupVoucherDirect(Regex.Replace(dr("Receipt"), "\%n\%n", "</br> </br>").Replace("&lt;", "<").Replace("&gt;", ">"), mintSORef)
                            Else
                                ' The port path gets the receipt text with no HTML conversion.
                                PrintEtopupVoucherPort(dr("Receipt"), mintSORef)
                            End If
                        End If
                    Else
                        MessageBox.Show("e-Topup Voucher not found", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Next
            End If
            If chkEmailInvoice.Checked = True Then
                If msInvoiceIDs = "" = False Then
                    Dim arr() As String = Split(msInvoiceIDs.Trim, ",", , CompareMethod.Text)
                    If arr.Length = 0 Then
                        MsgBox("There's no invoice details to print.", MsgBoxStyle.Information, "calritro connect")
                    Else
                        ' If email template 7 exists for application 9 in "en", each invoice email
                        ' is queued through the utility service. Otherwise each invoice is
                        ' exported and emailed directly.
                        If IsEmailTemplateExists(7, 9, "en", 0) Then
                            ' Each invoice is first exported to disk. The sale order is then
                            ' fetched again to read its SiteID, which stays 0 when the sale order
                            ' table is empty.
                            For i = 0 To arr.Length - 1
                                ExportInvoiceToDisk(arr(i))
                                Dim dsSo As DataSet = oWS.SaleOrderList(mintSOID, cSession.DealerCode)
                                Dim intSiteID As Integer = 0
                                If dsSo.Tables(0).Rows.Count > 0 Then
                                    intSiteID = dsSo.Tables("tblSaleOrder").Rows(0).Item("SiteID")
                                End If
                                ' The criteria string is a comma-separated list of name|value
                                ' pairs. For site 12, it reads "siteID|12,EmailAddress|" followed
                                ' by the text in the email box, then ",isPDF|1".
                                Dim sEmailInvciteParams As String = "siteID|" & intSiteID & ",EmailAddress|" & txtEmail.Text & ",isPDF|1"
                                ' The owner of this queued email is the invoice ID. CInt throws on
                                ' a non-numeric element, and the outer Catch then stops every
                                ' later job.
                                Dim oRes As wsExternalUtilityServiceAPI.BusinessObjectOutOfPendingEmail = oWsExternalUtilityAPI.EmailPendingInsert(New PendingEmail() With {.EmailTypeID = 7, .OwnerID = CInt(arr(i)), .ProccessingStatusID = 1, .ApplicationID = 9, .LangCode = "en", .Criteria = sEmailInvciteParams}, Auth_wsExternalUtilityServiceAPI)

                                ' A service error is shown, but the loop goes on to the next
                                ' invoice.
                                If oRes.IsError Then
                                    MsgBox(oRes.ErrorMessage, MsgBoxStyle.Critical, "calritro connect")
                                End If
                            Next
                        Else
                            ' With no template, each invoice is exported to disk and then emailed
                            ' directly for this sale order.
                            For i = 0 To arr.Length - 1
                                ExportInvoiceToDisk(arr(i))
                                EmailInvoice(mintSOID, arr(i))
                            Next
                        End If
                    End If
                Else
                    MsgBox("There's no invoice details to print.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
            If chkEmailReceipt.Checked = True Then
                If msInvoiceIDs = "" = False Then
                    Dim arr() As String = Split(msInvoiceIDs.Trim, ",", , CompareMethod.Text)
                    If arr.Length = 0 Then
                        MsgBox("There's no invoice details to print.", MsgBoxStyle.Information, "calritro connect")
                    Else
                        For i = 0 To arr.Length - 1
                            ' The shared invoice ID is moved to the current invoice, so the
                            ' receipt export and email below work on that invoice.
                            g_InvoiceID = arr(i)
                            ' The template check is repeated for every invoice, so each invoice
                            ' chooses between the queued path and the direct path on its own.
                            If IsEmailTemplateExists(17, 9, "en", 0) Then
                                Dim dsSo As DataSet = oWS.SaleOrderList(mintSOID, cSession.DealerCode)
                                Dim intSiteID As Integer = 0
                                If dsSo.Tables(0).Rows.Count > 0 Then
                                    intSiteID = dsSo.Tables("tblSaleOrder").Rows(0).Item("SiteID")
                                End If
                                ' The receipt criteria carry only the site and email address.
                                ' Unlike the invoice email, they have no isPDF pair.
                                Dim sEmailInvciteParams As String = "siteID|" & intSiteID & ",EmailAddress|" & txtEmail.Text
                                Dim oRes As wsExternalUtilityServiceAPI.BusinessObjectOutOfPendingEmail = oWsExternalUtilityAPI.EmailPendingInsert(New PendingEmail() With {.EmailTypeID = 17, .OwnerID = CInt(arr(i)), .ProccessingStatusID = 1, .ApplicationID = 9, .LangCode = "en", .Criteria = sEmailInvciteParams}, Auth_wsExternalUtilityServiceAPI)

                                If oRes.IsError Then
                                    MsgBox(oRes.ErrorMessage, MsgBoxStyle.Critical, "calritro connect")
                                End If
                            Else
                                Dim ds As DataSet
                                ' In the fallback path, the receipt is exported first, and then
                                ' the dataset variable is passed with the sale order and invoice
                                ' to EmailReciept.
                                ExportReceiptToDisk(True, 1, ds, Nothing, True)
                                EmailReciept(mintSOID, arr(i), ds)
                            End If
                        Next
                    End If
                Else
                    MsgBox("There's no invoice details to print.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
            If chkPrintWelcomeLetter.Checked = True Then
                PrintWelcomeLetter(mintSOID, 1)
            End If
            If chkEmailWelcomeLetter.Checked = True Then
                ' The welcome letter email needs a non-empty invoice list, yet it is queued only
                ' once per sale order, whatever the number of invoices.
                If msInvoiceIDs = "" = False Then
                    Dim arr() As String = Split(msInvoiceIDs.Trim, ",", , CompareMethod.Text)
                    If arr.Length = 0 Then
                        MsgBox("There's no invoice details to print.", MsgBoxStyle.Information, "calritro connect")
                    Else
                        Dim ds As DataSet = oWS.SaleOrderList(mintSOID, cSession.DealerCode)
                        Dim iSiteID As Integer = 0
                        If ds.Tables(0).Rows.Count > 0 Then
                            iSiteID = ds.Tables("tblSaleOrder").Rows(0).Item("SiteID")
                        End If
                        Dim sEmailInvciteParams As String = "siteID|" & iSiteID & ",EmailAddress|" & txtEmail.Text
                        ' If the utility service client has not been created yet, this branch
                        ' creates it before use.
                        If oWsExternalUtilityAPI Is Nothing Then SetAPIServiceURL(APIServices.Utility)
                        ' Email type 18 is owned by the sale order ID rather than an invoice ID,
                        ' so one pending email covers the whole order.
                        Dim oRes As wsExternalUtilityServiceAPI.BusinessObjectOutOfPendingEmail = oWsExternalUtilityAPI.EmailPendingInsert(New PendingEmail() With {.EmailTypeID = 18, .OwnerID = mintSOID, .ProccessingStatusID = 1, .ApplicationID = 9, .LangCode = "en", .Criteria = sEmailInvciteParams}, Auth_wsExternalUtilityServiceAPI)

                        If oRes.IsError Then
                            MsgBox(oRes.ErrorMessage, MsgBoxStyle.Critical, "calritro connect")
                        End If
                    End If
                Else
                    MsgBox("There's no invoice details to print.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
            If chkDespatchLetter.Checked = True Then
                ' Under Option Strict Off, SelectedValue is converted implicitly to the Integer
                ' template ID. The guard near the top makes sure a selection exists.
                PrintDespatchLetter(mintSORef, cboTemplates.SelectedValue)
            End If
            If chkEmailContractAgreement.Checked Then
                ' The connection application email is sent first, followed by the contract
                ' agreement email for the same sale order.
                mCommon.EmailConnectionApplication(mintSOID, 0, True, False, 1, 0, -1)
                EmailContractAgreement(mintSOID)
            End If
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Finds the sale order by its reference and takes ChannelID and CustomerTypeID from the first
    ''' match. It loads the templates for that pair and writes the chosen template to a temp file.
    ''' It then passes the file and the matching sale order row to PrintDespatchDocument. Errors are
    ''' shown here and not rethrown, so the calling handler goes on to its later jobs.
    ''' </summary>
    Public Sub PrintDespatchLetter(ByVal strSalesOrderRef As String, ByVal iTemplateID As Integer)
        ' The temp file path is fixed and is also used by PreviewDespatchLetter, so each call
        ' replaces the file left by the last one.
        Dim Temp As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\MailMerge.Doc"
        Dim dsSO As DataSet
        Dim SaleOrderID As Integer
        Dim dsTemplates As DataSet
        Dim ChannelID As Integer
        Dim CustomerTypeID As Integer
        Dim fs As System.IO.FileStream
        Dim rowTemplates() As DataRow
        Dim content() As Byte
        Dim rows() As DataRow

        Try
            ' The date range runs from 1 January 1800 to tomorrow, so in practice only the
            ' reference and the flags narrow the search.
            dsSO = oWS.SaleOrderSearchForChannelReturnableOnly(strSalesOrderRef.ToString, "", 0, 0, New DateTime(1800, 1, 1), DateTime.Now.AddDays(1), "", "", "", 0, "", 0, "", "", False, True, True, True, True, cSession.DealerCode)
            ' An unknown reference exits silently, with no message.
            If dsSO.Tables(0).Rows.Count = 0 Then Exit Sub
            ChannelID = dsSO.Tables(0).Rows(0).Item("ChannelID")
            CustomerTypeID = dsSO.Tables(0).Rows(0).Item("CustomerTypeID")

            ' The template list is filtered by the sale order's channel and customer type. A
            ' template that exists for another channel will therefore not be found.
            dsTemplates = oWS.MailMergeTemplateSearchForChannelCustomerTypeList(ChannelID, CustomerTypeID, 3, cSession.DealerCode)
            If dsSO.Tables(0).Rows.Count = 0 Then Exit Sub
            SaleOrderID = dsSO.Tables(0).Rows(0).Item("SaleOrderID")
            Dim dsCompanyDetails As DataSet = oWS.CompanyList(cSession.DealerCode)
            Dim col, col1, col2, col3, col4, Column5 As DataColumn
            ' Six company address columns are added to the freshly fetched sale order table, so
            ' the merge can fill company fields from the same row.
            col = New DataColumn("CompanyPostCode")
            col.DataType = System.Type.GetType("System.String")

            dsSO.Tables(0).Columns.Add(col)

            col1 = New DataColumn("CompanyAddressLine1")
            col1.DataType = System.Type.GetType("System.String")
            dsSO.Tables(0).Columns.Add(col1)

            col2 = New DataColumn("CompanyAddressLine2")
            col2.DataType = System.Type.GetType("System.String")
            dsSO.Tables(0).Columns.Add(col2)

            col3 = New DataColumn("CompanyAddressLine3")
            col3.DataType = System.Type.GetType("System.String")
            dsSO.Tables(0).Columns.Add(col3)

            col4 = New DataColumn("CompanyAddressLine4")
            col4.DataType = System.Type.GetType("System.String")
            dsSO.Tables(0).Columns.Add(col4)

            Column5 = New DataColumn("CompanyAddressLine5")
            Column5.DataType = System.Type.GetType("System.String")
            dsSO.Tables(0).Columns.Add(Column5)

            ' Only the first company row is used, and its values are copied onto every sale order
            ' row. With no company row, the columns are set to empty strings instead of being left
            ' null.
            If dsCompanyDetails.Tables(0).Rows.Count > 0 Then
                For Each dr As DataRow In dsSO.Tables(0).Rows
                    dr.Item("CompanyPostCode") = dsCompanyDetails.Tables(0).Rows(0).Item("PostCode").ToString
                    dr.Item("CompanyAddressLine1") = dsCompanyDetails.Tables(0).Rows(0).Item("AddressLine1").ToString
                    dr.Item("CompanyAddressLine2") = dsCompanyDetails.Tables(0).Rows(0).Item("AddressLine2").ToString
                    dr.Item("CompanyAddressLine3") = dsCompanyDetails.Tables(0).Rows(0).Item("AddressLine3").ToString
                    dr.Item("CompanyAddressLine4") = dsCompanyDetails.Tables(0).Rows(0).Item("AddressLine4").ToString
                    dr.Item("CompanyAddressLine5") = dsCompanyDetails.Tables(0).Rows(0).Item("AddressLine5").ToString
                Next
            Else
                For Each dr As DataRow In dsSO.Tables(0).Rows
                    dr.Item("CompanyPostCode") = ""
                    dr.Item("CompanyAddressLine1") = ""
                    dr.Item("CompanyAddressLine2") = ""
                    dr.Item("CompanyAddressLine3") = ""
                    dr.Item("CompanyAddressLine4") = ""
                    dr.Item("CompanyAddressLine5") = ""
                Next
            End If
            ' Any earlier merge file is deleted before the template bytes are written.
            If My.Computer.FileSystem.FileExists(Temp) Then My.Computer.FileSystem.DeleteFile(Temp)
            If My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.SpecialDirectories.Temp) Then
                ' The chosen template is matched by MailMergeTemplateID. If no row matches,
                ' nothing is printed and no message is shown.
                rowTemplates = dsTemplates.Tables("tblMailMergeTemplateSearchForChannelCustomerTypeList").Select("MailMergeTemplateID=" & iTemplateID)
                If rowTemplates.Length > 0 Then
                    ' MergeDocument holds the template's raw document bytes, which are written
                    ' unchanged to the temp file.
                    content = rowTemplates(0)("MergeDocument")
                    fs = New System.IO.FileStream(Temp, System.IO.FileMode.Create)
                    fs.Write(content, 0, content.Length)
                    fs.Close()
                    If My.Computer.FileSystem.FileExists(Temp) Then
                        If Not dsSO Is Nothing AndAlso Not dsSO.Tables(0) Is Nothing Then
                            ' The row is selected by the SaleOrderID taken from the first search
                            ' result, so the merge always uses that sale order even if the search
                            ' matched several.
                            rows = dsSO.Tables(0).Select("SaleOrderID =" & SaleOrderID, Nothing, DataViewRowState.CurrentRows)
                            If rows.Length > 0 Then
                                ' A Nothing result from PrintDespatchDocument is reported as
                                ' having no despatch details.
                                Dim objDoc() As Byte = PrintDespatchDocument(Temp, rows(0))
                                If objDoc Is Nothing Then
                                    MsgBox("There's no despatch details to print.", MsgBoxStyle.Information, "calritro connect")
                                    Exit Sub
                                End If

                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' The error is shown in its own box, and control then returns normally to the caller.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)

        End Try
    End Sub
    ''' <summary>
    ''' Follows the same lookup, template and temp-file steps as PrintDespatchLetter, but hands the
    ''' file to PreviewDespatchDocument. It does not add the company address columns to the sale
    ''' order row.
    ''' </summary>
    Public Sub PreviewDespatchLetter(ByVal strSalesOrderRef As String, ByVal iTemplateID As Integer)
        Dim Temp As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\MailMerge.Doc"
        Dim dsSO As DataSet
        Dim SaleOrderID As Integer
        Dim dsTemplates As DataSet
        Dim ChannelID As Integer
        Dim CustomerTypeID As Integer
        Dim fs As System.IO.FileStream
        Dim rowTemplates() As DataRow
        Dim content() As Byte
        Dim rows() As DataRow
        Try
            dsSO = oWS.SaleOrderSearchForChannelReturnableOnly(strSalesOrderRef.ToString, "", 0, 0, New DateTime(1800, 1, 1), DateTime.Now.AddDays(1), "", "", "", 0, "", 0, "", "", False, True, True, True, True, cSession.DealerCode)
            If dsSO.Tables(0).Rows.Count = 0 Then Exit Sub
            ChannelID = dsSO.Tables(0).Rows(0).Item("ChannelID")
            CustomerTypeID = dsSO.Tables(0).Rows(0).Item("CustomerTypeID")
            ' This template lookup uses the same channel, customer type and filter arguments as
            ' the print routine, so preview and print choose from the same template list.
            dsTemplates = oWS.MailMergeTemplateSearchForChannelCustomerTypeList(ChannelID, CustomerTypeID, 3, cSession.DealerCode)
            If dsSO.Tables(0).Rows.Count = 0 Then Exit Sub
            SaleOrderID = dsSO.Tables(0).Rows(0).Item("SaleOrderID")
            ' Preview reuses the print routine's temp file name, so a preview replaces a file
            ' written for printing and the other way round.
            If My.Computer.FileSystem.FileExists(Temp) Then My.Computer.FileSystem.DeleteFile(Temp)
            If My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.SpecialDirectories.Temp) Then
                rowTemplates = dsTemplates.Tables("tblMailMergeTemplateSearchForChannelCustomerTypeList").Select("MailMergeTemplateID=" & iTemplateID)
                If rowTemplates.Length > 0 Then
                    content = rowTemplates(0)("MergeDocument")
                    fs = New System.IO.FileStream(Temp, System.IO.FileMode.Create)
                    fs.Write(content, 0, content.Length)
                    fs.Close()
                    If My.Computer.FileSystem.FileExists(Temp) Then
                        If Not dsSO Is Nothing AndAlso Not dsSO.Tables(0) Is Nothing Then
                            rows = dsSO.Tables(0).Select("SaleOrderID =" & SaleOrderID, Nothing, DataViewRowState.CurrentRows)
                            If rows.Length > 0 Then
                                ' Preview passes the merge file and the row selected for this
                                ' SaleOrderID to PreviewDespatchDocument.
                                Dim objDoc() As Byte = PreviewDespatchDocument(Temp, rows(0))
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' As in printing, exceptions are shown here and are not passed back to the caller.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)

        End Try
    End Sub
End Class
