' Backs a dealer form's account-transaction toolbar and its network grid check: each print,
' preview, summary, details and email handler reads the current row of dvSearchData through its
' CurrencyManager. The handlers then choose a document from PaymentTypeID, PaymentMethodID and
' InvoiceID or PaymentID. Emailing runs in two phases: a dialog collects addresses and text, and
' the form's sEmail field must be non-blank afterwards for anything to be sent. Self bills then go
' through ExportAndEmail, which builds a CSV, exports PDFs to files named in
' mSelfBillInvoiceFileName and mSelfBillInvoiceDetailFileName, mails them and deletes them. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Data.OleDb
Imports calritro.cardtransaction
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports Calritro.View.Common


Partial Public Class frmDealer
    Inherits callarel.frmBase

    ''' <summary>
    ''' Returns False when two or more live rows share the same NetworkID and ConnectionTypeID, or
    ''' when any compared value is null. Each live row counts the live rows matching it, itself
    ''' included, so a count of 1 means unique. For example, with (N1,C1), (N1,C2), (N1,C1), the
    ''' first row counts 2 and the loop stops with False. An empty table skips the loop and returns
    ''' True. Any exception shows a message and returns False.
    ''' </summary>
    Private Function ValidateDealerNetWorkGrid() As Boolean
        Dim drow1 As DataRow
        Dim drow2 As DataRow
        Dim iCount As Integer
        Try
            iCount = 0

            ' Rows.Count includes rows marked Deleted, so a lone row passes here even if it is
            ' deleted or has null keys.
            If mdsDealerNerwork.Tables(0).Rows.Count = 1 Then Return True


            ValidateDealerNetWorkGrid = True
            For Each drow1 In mdsDealerNerwork.Tables(0).Rows
                ' A deleted row's field values cannot be read, so deleted rows are skipped on both
                ' sides of the comparison.
                If drow1.RowState <> DataRowState.Deleted Then
                    For Each drow2 In mdsDealerNerwork.Tables(0).Rows
                        If drow2.RowState <> DataRowState.Deleted Then
                            If IsDBNull(drow2("NetworkID")) OrElse IsDBNull(drow1("NetworkID")) OrElse IsDBNull(drow2("ConnectionTypeID")) OrElse IsDBNull(drow1("ConnectionTypeID")) Then
                                Return False
                            End If
                            ' With late-bound object comparison under Option Compare Text, string
                            ' IDs differing only in case count as equal.
                            If drow2("NetworkID") = drow1("NetworkID") And drow2("ConnectionTypeID") = drow1("ConnectionTypeID") Then
                                iCount = iCount + 1
                            End If
                        End If
                    Next
                End If

                ' The counter is reset only after a live outer row, so a deleted outer row leaves
                ' it at zero for the next row.
                If iCount >= 2 Then
                    ValidateDealerNetWorkGrid = False
                    Exit For
                Else
                    iCount = 0
                End If
            Next
        Catch ex As Exception
            ValidateDealerNetWorkGrid = False
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Prints the selected transaction: a remittance advice when there is no invoice and the
    ''' payment is type 4 with method 6, otherwise a self bill for type 6, an invoice for type 1, or
    ''' a credit note for anything else. Server printers are checked first and system printers only
    ''' as a fallback.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPrint.Click
        ''Used for Invoice ,Collection,etc. Reports.

        Try

            Me.lblMsg.ForeColor = System.Drawing.Color.Black

            If CheckServerPrinters() = False Then
                CheckSysPrinters()
            End If

            If Me.dgvAccDetail.RowCount = 0 Then
                Exit Sub
            End If

            Dim cm As CurrencyManager
            cm = Me.BindingContext(Me.dvSearchData)

            Dim InvoiceID As Integer
            Dim PaymentTypeID As Integer
            Dim PaymentMethodID As Integer
            Dim Reference As String
            InvoiceID = Val(CType(cm.Current, DataRowView)("InvoiceID"))
            PaymentTypeID = Val(CType(cm.Current, DataRowView)("PaymentTypeID"))
            PaymentMethodID = Val(CType(cm.Current, DataRowView)("PaymentMethodID"))
            Reference = CType(cm.Current, DataRowView)("Reference")

            Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("Printing...", "")
            Me.Cursor = Cursors.WaitCursor
            tsbPrint.Enabled = False

            ' With InvoiceID 0 and any other type or method combination, nothing is printed and
            ' the label keeps showing "Printing...".
            If InvoiceID = 0 Then
                If PaymentTypeID = 4 And PaymentMethodID = 6 Then
                    'Remittance Advice
                    PrintRemmitenceAdvice(False)
                    Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("Remittance Advice printed.", "")
                End If

            Else
                If PaymentTypeID = 6 Then
                    'for self bill

                    PrintSelfBill(InvoiceID, ReportOption.Both)

                    Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("Self Bill", "") & " " & Reference & " " & Calritro.View.Common.mCommon.TranslateText("printed", "")
                ElseIf PaymentTypeID = 1 Then
                    'Print Invoice
                    PrintInvoiceDirect(oWS.InvoiceList(InvoiceID, cSession.DealerCode), 2, False, 1, "", False)
                    Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("Invoice", "") & " " & Reference & " " & Calritro.View.Common.mCommon.TranslateText("printed", "")

                Else
                    'Credit Note
                    PrintInvoiceDirect(oWS.InvoiceList(InvoiceID, cSession.DealerCode), 2, False, 1, "", False)
                    Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("Credit Note", "") & " " & Reference & " " & Calritro.View.Common.mCommon.TranslateText("printed", "")
                End If

            End If

            tsbPrint.Enabled = True
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' Failures whose message mentions the RPC server get a network-printer hint instead of
            ' the raw text. Both paths clear the label and restore the button and cursor, because
            ' the success path's reset at the end of the Try is skipped.
            If ex.Message.Contains("RPC server") Then
                mCommon.MsgBox("Printing process generated an error.If you are using a network printer please check it is connected properly", vbInformation + vbApplicationModal, "calritro connect")

            Else
                mCommon.MsgBox(ex.Message, vbCritical + vbApplicationModal, "calritro connect")

            End If
            Me.lblMsg.Text = ""
            tsbPrint.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Previews rather than prints. It has no error handler, so exceptions from the lookups or
    ''' reports leave this method.
    ''' </summary>
    Private Sub tsView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsView.Click

        Me.lblMsg.ForeColor = System.Drawing.Color.Black

        If Me.dgvAccDetail.RowCount = 0 Then
            Exit Sub
        End If

        Dim cm As CurrencyManager
        cm = Me.BindingContext(Me.dvSearchData)
        Dim InvoiceID As Integer
        Dim PaymentTypeID As Integer
        Dim PaymentMethodID As Integer
        InvoiceID = Val(CType(cm.Current, DataRowView)("InvoiceID"))
        PaymentTypeID = Val(CType(cm.Current, DataRowView)("PaymentTypeID"))
        PaymentMethodID = Val(CType(cm.Current, DataRowView)("PaymentMethodID"))

        ' Types 1 and 3 need a non-zero InvoiceID. The remittance preview needs type 4 with method
        ' 6, and any other combination does nothing.
        If PaymentTypeID = 1 Or PaymentTypeID = 3 Then
            If InvoiceID = 0 Then Exit Sub
            PrintInvoiceDirect(oWS.InvoiceList(InvoiceID, cSession.DealerCode), 1, False, 1, "", False)

        ElseIf PaymentTypeID = 4 And PaymentMethodID = 6 Then
            PreviewRemmitenceAdvice()
        End If
    End Sub
    ''' <summary>
    ''' Always uses the system printer list and clears the status label before reading the
    ''' selection.
    ''' </summary>
    Private Sub tsSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSummary.Click
        Try
            Me.lblMsg.ForeColor = System.Drawing.Color.Black

            CheckSysPrinters()
            Me.lblMsg.Text = ""
            If Me.dgvAccDetail.RowCount = 0 Then
                Exit Sub
            End If

            Dim cm As CurrencyManager
            cm = Me.BindingContext(Me.dvSearchData)

            Dim InvoiceID As Integer
            ' The summary report is keyed on the invoice, while the details handler below keys the
            ' same report routine on PaymentID.
            InvoiceID = Val(CType(cm.Current, DataRowView)("InvoiceID"))

            If InvoiceID = 0 Then Exit Sub
            PrintSelfBill(InvoiceID, ReportOption.Summary)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbApplicationModal, "calritro connect")

        End Try
    End Sub
    Private Sub tsDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsDetails.Click
        Try

            Me.lblMsg.ForeColor = System.Drawing.Color.Black

            CheckSysPrinters()
            Me.lblMsg.Text = ""
            If Me.dgvAccDetail.RowCount = 0 Then
                Exit Sub
            End If

            Dim cm As CurrencyManager
            cm = Me.BindingContext(Me.dvSearchData)

            Dim PaymentID As Integer
            PaymentID = Val(CType(cm.Current, DataRowView)("PaymentID"))

            If PaymentID = 0 Then Exit Sub
            PrintSelfBill(PaymentID, ReportOption.Details)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbApplicationModal, "calritro connect")

        End Try
    End Sub
    ''' <summary>
    ''' Emails the selected transaction. A customizable template dialog is used when a template
    ''' exists for this payment type, and a plain address dialog with a pre-built subject and
    ''' message is used otherwise. Sending then branches on the same type and method rules as
    ''' printing.
    ''' </summary>
    Private Sub tsEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsEmail.Click
        Try

            If Me.dgvAccDetail.RowCount = 0 Then
                Exit Sub
            End If

            Dim cm As CurrencyManager
            cm = Me.BindingContext(Me.dvSearchData)
            Dim PaymentTypeID As Integer
            Dim PaymentMethodID As Integer
            Dim InvoiceNo As Integer
            Dim InvoiceRef As String
            Dim IsCustomizableEmailActive As Boolean = False
            Dim effectiveDate As DateTime
            Dim attachedDoc As DataSet

            PaymentTypeID = Val(CType(cm.Current, DataRowView)("PaymentTypeID"))
            PaymentMethodID = Val(CType(cm.Current, DataRowView)("PaymentMethodID"))
            ' Cleared before the dialog so that a blank value afterwards means no address was
            ' given and nothing is sent.
            sEmail = ""

            InvoiceNo = Val(CType(cm.Current, DataRowView)("InvoiceID"))

            InvoiceRef = CType(cm.Current, DataRowView)("Reference")
            Me.lblMsg.ForeColor = System.Drawing.Color.Black

            'Getting effective date
            effectiveDate = New Date
            ' If the Date value does not parse, TryParse leaves effectiveDate at the minimum date
            ' rather than failing.
            Date.TryParse(CType(cm.Current, DataRowView)("Date"), effectiveDate)

            Dim templateType = mCommon.GetEmailTemplateTypeForCustomerTransactions(PaymentTypeID)

            ' The existence check is made with the fixed arguments 0, "en" and 0 for the template
            ' type derived from PaymentTypeID.
            IsCustomizableEmailActive = mCommon.IsEmailTemplateExists(templateType, 0, "en", 0)

            If IsCustomizableEmailActive Then
                Dim frmNew = New frmCustomizableEmailSend()

                frmNew.CalritroOwner = Me
                frmNew.StartPosition = FormStartPosition.CenterParent

                frmNew.SendAddress = CType(cm.Current, DataRowView)("SelfBillSendAddress")
                frmNew.EmailType = templateType
                frmNew.MainPerson = Trim(txtOrganisationName.Text)
                frmNew.Reference = InvoiceRef
                frmNew.EffectiveDate = effectiveDate

                ' Only template types 7 and 9 load invoice data with sales-order details. For
                ' other types attachedDoc stays Nothing, and that is what EmailData and the later
                ' customizable invoice calls receive.
                If (templateType = 7 OrElse templateType = 9) Then
                    attachedDoc = oWS.InvoiceListWithSODetails(InvoiceNo, cSession.DealerCode)
                End If
                frmNew.EmailData = attachedDoc
                frmNew.ShowDialog()
                ' Cancelling the template dialog exits without sending. Completing it copies the
                ' chosen addresses, subject and message onto this form for the send step.
                If frmNew.IsComplete Then
                    Me.EmailAdd = frmNew.EmailSendAdd
                    Me.EmailAddCC = frmNew.EmailSendAddCC
                    Me.Subject = frmNew.Subject
                    Me.Message = frmNew.Message
                    frmNew.Dispose()
                Else
                    frmNew.Dispose()
                    Exit Sub
                End If

            Else
                Dim frmNew = New frmEmailAddress()
                frmNew.CalritroOwner = Me
                frmNew.StartPosition = FormStartPosition.CenterParent

                frmNew.SelfBillSendAddress = CType(cm.Current, DataRowView)("SelfBillSendAddress")
                ' Subject wording follows the same type checks as printing, so type 4 with a
                ' method other than 6 falls through to the credit note wording.
                If PaymentTypeID = 6 Then
                    frmNew.Subject = Calritro.View.Common.mCommon.TranslateText("Emailing Self Bill", "") & " " & InvoiceRef
                ElseIf PaymentTypeID = 1 Then
                    frmNew.Subject = Calritro.View.Common.mCommon.TranslateText("Emailing Invoice", "") & " " & InvoiceRef
                ElseIf PaymentTypeID = 4 And PaymentMethodID = 6 Then
                    frmNew.Subject = Calritro.View.Common.mCommon.TranslateText("Emailing Remittance Advice", "") & " " & InvoiceRef
                Else
                    'credit note
                    frmNew.Subject = Calritro.View.Common.mCommon.TranslateText("Emailing Credit Note", "") & " " & InvoiceRef

                End If

                ' Default body addressed to the organisation name and signed with the session
                ' user's full name.
                frmNew.Message = Calritro.View.Common.mCommon.TranslateText("Dear", "") & " " & Trim(txtOrganisationName.Text) & "," & vbCrLf & vbCrLf & Calritro.View.Common.mCommon.TranslateText("Please see attached", "") & " " & InvoiceRef & " " & Calritro.View.Common.mCommon.TranslateText("as per request.", "") & " " & vbCrLf & vbCrLf & Calritro.View.Common.mCommon.TranslateText("Regards,", "") & " " & vbCrLf & cSession.UserFullName & "."
                frmNew.ShowDialog()
                frmNew.Dispose()
            End If

            If sEmail.Trim.Equals("") Then
                Exit Sub
            End If

            Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("Emailing...", "")
            tsbPrint.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            If PaymentTypeID = 6 Then
                If ExportAndEmail(IsCustomizableEmailActive) = True Then
                    Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("Self Bill", "") & " " & InvoiceRef & " " & Calritro.View.Common.mCommon.TranslateText("Emailed.", "")
                Else
                    Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("An error occurred. Unable to send Emails.", "")
                    Me.lblMsg.ForeColor = Color.Red
                End If
            ElseIf PaymentTypeID = 4 And PaymentMethodID = 6 Then
                Dim isAutoOpenEmail As Boolean = False
                ' Passing True makes the remittance routine email rather than print, and its
                ' Boolean result drives the status text.
                If PrintRemmitenceAdvice(True) = True Then
                    Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("Remittance Advice", "") & " " & InvoiceRef & " " & Calritro.View.Common.mCommon.TranslateText("Emailed.", "")
                Else
                    Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("An error occurred. Unable to send Emails.", "")
                    Me.lblMsg.ForeColor = Color.Red
                End If
            ElseIf PaymentTypeID = 1 Then
                Dim IsSent As Boolean = False
                ' With a customizable template, the data loaded for the dialog is reused instead
                ' of fetching the invoice list again. The status shown depends on IsSent after the
                ' call.
                If IsCustomizableEmailActive Then
                    PrintInvoiceDirect(attachedDoc, 3, IsSent, 1, InvoiceRef, True)
                Else
                    PrintInvoiceDirect(oWS.InvoiceList(InvoiceNo, cSession.DealerCode), 3, IsSent, 1, InvoiceRef, False)
                End If

                If IsSent Then
                    Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("Invoice", "") & " " & InvoiceRef & " " & Calritro.View.Common.mCommon.TranslateText("Emailed.", "")
                Else
                    Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("An error occurred. Unable to send Emails.", "")
                    Me.lblMsg.ForeColor = Color.Red
                End If
            Else
                'Credit note
                Dim IsSent As Boolean = False
                If IsCustomizableEmailActive Then
                    ' Same as the invoice branch except that the fourth argument is 3 instead of
                    ' 1.
                    PrintInvoiceDirect(attachedDoc, 3, IsSent, 3, InvoiceRef, True)
                Else
                    PrintInvoiceDirect(oWS.InvoiceList(InvoiceNo, cSession.DealerCode), 3, IsSent, 3, InvoiceRef, False)
                End If
                If IsSent Then
                    Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("Credit Note", "") & " " & InvoiceRef & " " & Calritro.View.Common.mCommon.TranslateText("Emailed.", "")
                Else
                    Me.lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("An error occurred. Unable to send Emails.", "")
                    Me.lblMsg.ForeColor = Color.Red
                End If

            End If

            tsbPrint.Enabled = True
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbApplicationModal, "calritro connect")
            Me.lblMsg.Text = ""
            tsbPrint.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the mail send reports success. No rows, a zero PaymentID, a missing
    ''' export DataSet or an exception all return the default False, the last one after showing a
    ''' message.
    ''' </summary>
    Private Function ExportAndEmail(Optional ByVal IsCustomizable As Boolean = False) As Boolean
        Try
            Dim cm As CurrencyManager
            If dgvAccDetail.RowCount = 0 Then
                Exit Function
            End If

            cm = Me.BindingContext(Me.dvSearchData)
            Dim IsSendOK As Boolean = False
            Dim IsPreviewOk As Boolean = False
            Dim PaymentID As Integer
            Dim InvoiceRef As String = ""


            Dim strCSVData As String

            Dim sMailSubject As String = ""
            PaymentID = Val(CType(cm.Current, DataRowView)("PaymentID"))
            InvoiceRef = CType(cm.Current, DataRowView)("Reference")

            sMailSubject = Me.ssubject

            If PaymentID = 0 Then Exit Function
            strCSVData = ""
            Dim dsSelfBillExport As DataSet
            dsSelfBillExport = oWS.SelfBillExport(cSession.DealerCode, PaymentID)
            If dsSelfBillExport Is Nothing Then Exit Function

            Dim iCount As Integer = 0
            Dim iColCount As Integer = 0
            Dim dr As DataRow

            ' For the first row, the first two columns are written as "name,value" lines and the
            ' remaining column names form a header line. Each row then adds a line with the values
            ' from the third column on. For example, columns A, B, C, D with the row 1, 2, 3, 4
            ' give "A,1", "B,2", "C,D," and "3,4,". iCount keeps growing past the first row, so
            ' the header is written once.
            For Each dr In dsSelfBillExport.Tables(0).Rows
                If iCount = 0 Then
                    For Each dc As DataColumn In dr.Table.Columns
                        If iCount < 2 Then
                            strCSVData = strCSVData & dc.ColumnName.ToString & "," & dr(dc.ColumnName) & vbNewLine
                            iCount = iCount + 1
                        Else
                            strCSVData = strCSVData & dc.ColumnName.ToString & ","
                            iCount = iCount + 1
                        End If
                    Next
                End If

                strCSVData = strCSVData & vbNewLine
                For Each dc As DataColumn In dr.Table.Columns
                    ' Every value line ends with a trailing comma, and the header line does as
                    ' well.
                    If iColCount > 1 Then strCSVData = strCSVData & dr(dc.ColumnName) & ","
                    iColCount = iColCount + 1

                Next

                iColCount = 0
            Next

            Dim MailAttachmentFiles(2) As String
            Dim uWS As ws.cCalritroAuthentication
            uWS = New ws.cCalritroAuthentication
            uWS.UserName = cSession.UserName
            uWS.Password = cSession.Password
            ' Session credentials are attached to the service before the customer list is
            ' requested.
            oWS.cCalritroAuthenticationValue = uWS

            Dim dsCustomerList As DataSet

            dsCustomerList = oWS.CustomerListAll(miDealerID, cSession.DealerCode)

            Dim SendMail As cMail = New cMail
            If mIsFreeText = False Then


                ' The CSV is written to the application folder, and both PDFs are exported before
                ' their file names are read from the shared fields. The order matters because
                ' those fields hold the exported paths.
                SaveTextToFile(strCSVData, App_Path() & "SelfBill.csv")

                PrintSelfBill(PaymentID, ReportOption.ExportInvoiceToPDF)

                PrintSelfBill(PaymentID, ReportOption.ExportInvoiceDetailsToPDF)
                MailAttachmentFiles(0) = mSelfBillInvoiceFileName
                MailAttachmentFiles(1) = mSelfBillInvoiceDetailFileName

                ' Three attachment slots are declared, but only the first two are filled.
                IsSendOK = SendMail.Send(cMail.enumMailType.SelfBill, dsCustomerList, False, App_Path() & "SelfBill.csv", sEmail, MailAttachmentFiles, sMailSubject, sEmailCC, sMsg, False, False, "", IsCustomizable)

                ' The temporary CSV is deleted right after the send attempt, whatever the outcome.
                DeleteFile(App_Path() & "SelfBill.csv")
            Else
                PrintSelfBill(PaymentID, ReportOption.ExportInvoiceToPDF)

                ' In free-text mode only the invoice PDF is exported, and its path goes in the
                ' argument that otherwise carries the CSV path, with no attachment array.
                IsSendOK = SendMail.Send(cMail.enumMailType.SelfBill, dsCustomerList, False, mSelfBillInvoiceFileName, sEmail, Nothing, sMailSubject, sEmailCC, sMsg, False, False, "", IsCustomizable)

            End If

            ' Removes whichever exported files have non-empty names, so no PDFs are left in the
            ' export location after sending.
            If mSelfBillInvoiceFileName.Length > 0 Then
                DeleteFile(mSelfBillInvoiceFileName)
            End If
            If mSelfBillInvoiceDetailFileName.Length > 0 Then
                DeleteFile(mSelfBillInvoiceDetailFileName)
            End If

            If IsSendOK = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbApplicationModal, "calritro connect")

        End Try

    End Function
    'Function to return the path 

    Public Function App_Path() As String


        ' Callers append file names directly, relying on the base directory ending with a path
        ' separator.
        Return System.AppDomain.CurrentDomain.BaseDirectory


    End Function


    ''' <summary>
    ''' Errors from Kill, such as a missing or locked file, are swallowed, so cleanup never
    ''' interrupts sending.
    ''' </summary>
    Private Sub DeleteFile(ByVal filename As String)

        Try
            Kill(filename)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Overwrites any existing file because the append flag is False. On failure it shows the error
    ''' and returns False, a result that ExportAndEmail does not check.
    ''' </summary>
    Public Shared Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String) As Boolean
        Dim bAns As Boolean = False
        Try
            Using objReader As New StreamWriter(FullPath, False)
                objReader.Write(strData)
                objReader.Close()
            End Using
            bAns = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical + vbApplicationModal, "calritro connect")

        End Try
        Return bAns
    End Function
End Class
