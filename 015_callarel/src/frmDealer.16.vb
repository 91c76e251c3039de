' Part of the dealer maintenance form: it fills a contact grid, toggles the dealer's stop flag
' after a history note, builds a one-row remittance advice report for preview, printing or email,
' loads dealer data and lookups from the web service, bolds note headers in the comment box, and
' detects unsaved edits. UpdateDealerPayments rebuilds tblRemittanceList from the currently bound
' search row, and PreviewRemmitenceAdvice and PrintRemmitenceAdvice call it first and then report
' from a copy of that table. CheckChangedData compares each working DataSet with a copy that
' FillDataCopy refreshes just before the comparison. Errors are mostly turned into message boxes
' rather than passed to callers.
Option Compare Text

Imports System.Data
Imports System.Windows.Forms
Imports Salestar.Reports
Imports System.Drawing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports Calritro.View.Common

Partial Public Class frmDealer
    Inherits frmBase

#Region "Form Specific Code"
#Region "Data Variables"

#End Region

#Region "Sub procedures"
    ''' <summary>
    ''' Flattens each contact in mdsOtherContact into one display row holding title, full name, job
    ''' title, comments, mobile number and email. Any exception, such as a TitleID with no match in
    ''' mdsTitle, shows a message and stops the loop, and rows added before it stay in the table.
    ''' </summary>
    Private Sub LoadDisplayContact()
        Try
            Dim drContact As DataRow
            Dim drMobile As DataRow
            Dim drEmail As DataRow
            Dim drDisplayContact As DataRow
            Dim sMobile As String
            Dim sEmail As String
            If mdsOtherContact.Tables(0).Rows.Count > 0 Then
                ' Called only when there is at least one contact, and before any display row is
                ' built from mdsDisplayContact.Tables(0).
                FormatDisplayContact()
                For Each drContact In mdsOtherContact.Tables(0).Rows
                    sMobile = ""
                    sEmail = ""
                    drDisplayContact = mdsDisplayContact.Tables(0).NewRow
                    ' Every row built in this loop gets the current value of miContactIncrement,
                    ' because the loop never changes it.
                    drDisplayContact.Item("ContactID") = miContactIncrement
                    ' Select(...)(0) takes the first matching title and throws if none matches,
                    ' which the Catch below handles.
                    drDisplayContact.Item("Title") = mdsTitle.Tables(0).Select("TitleID=" & drContact.Item("TitleID"))(0).Item("TitleName")
                    ' Concatenation puts a single space between first and last name, so "Ann" and
                    ' "Lee" become "Ann Lee".
                    drDisplayContact.Item("Name") = drContact.Item("FirstName") & " " & drContact.Item("LastName")
                    drDisplayContact.Item("JobTitle") = drContact.Item("JobTitle")
                    drDisplayContact.Item("Comments") = drContact.Item("Comments")
                    ' Both checks guard the Select calls below, so a contact with no communication
                    ' data still gets a row with empty mobile and email values.
                    If mdsOtherCommunication.Tables.Count > 0 Then
                        If mdsOtherCommunication.Tables(0).Rows.Count > 0 Then
                            ' Communication rows of type 2 supply the mobile number and rows of
                            ' type 3 the email. When several rows match, only the first is used.
                            If mdsOtherCommunication.Tables(0).Select("ContactID=" & drContact.Item("ContactID") & "AND CommunicationTypeID=2").Length > 0 Then
                                drMobile = mdsOtherCommunication.Tables(0).Select("ContactID=" & drContact.Item("ContactID") & "AND CommunicationTypeID=2")(0)
                                sMobile = drMobile.Item("CommunicationData")
                            End If
                            If mdsOtherCommunication.Tables(0).Select("ContactID=" & drContact.Item("ContactID") & "AND CommunicationTypeID=3").Length > 0 Then
                                drEmail = mdsOtherCommunication.Tables(0).Select("ContactID=" & drContact.Item("ContactID") & "AND CommunicationTypeID=3")(0)
                                sEmail = drEmail.Item("CommunicationData")
                            End If
                        End If
                    End If
                    ' sMobile and sEmail are reset at the top of each pass, so a contact with no
                    ' match never inherits the previous contact's values.
                    drDisplayContact.Item("MobileNumber") = sMobile
                    drDisplayContact.Item("Email") = sEmail
                    mdsDisplayContact.Tables(0).Rows.Add(drDisplayContact)
                Next

            End If


        Catch ex As System.Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Shows the history note dialog modally and flips Onstop only if the dialog leaves a non-blank
    ''' Note.
    ''' </summary>
    Private Sub ShowStopForm()
        Dim frmHistoryNote As New frmDealerHistoryNote
        frmHistoryNote.SalestarOwner = Me
        ' Note is cleared before the dialog opens, so a Note still blank afterwards means nothing
        ' was entered and the stop state is left unchanged.
        Note = ""
        bCancelOnStop = False
        frmHistoryNote.StartPosition = FormStartPosition.CenterScreen
        frmHistoryNote.ShowDialog()
        frmHistoryNote.Dispose()
        REM NOTE was set in the historynote form
        If Note Is Nothing Then
            Exit Sub
        ElseIf Note.Trim = "" Then
            Exit Sub
        End If

        ' By this point Note is known to be non-blank, so each inner test takes its Else branch
        ' and the block toggles Onstop. For example, False with a note "overdue" becomes True, and
        ' True with any note becomes False.
        If Not Onstop Then
            If Note.Trim = "" Then
                Onstop = False
            Else
                Onstop = True
            End If
        Else
            If Note.Trim = "" Then
                Onstop = True
            Else
                Onstop = False
            End If
        End If
    End Sub
#End Region

#Region "Event Procedures"
    ''' <summary>
    ''' Opens the dealer history list modally with this form as its owner and disposes it once it
    ''' closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim frmHistoryList As New frmDealerHistoryList
        frmHistoryList.SalestarOwner = Me
        frmHistoryList.ShowDialog()
        frmHistoryList.Dispose()


    End Sub
#End Region
#End Region

#Region "Form Generic Code"

#Region "Procedures"
#End Region

#End Region

#Region "PreviewRemmitenceAdvice "
    ''' <summary>
    ''' Rebuilds the remittance table and shows the report in a modal viewer. If the table is empty
    ''' it shows the selection prompt instead, and the viewer is disposed in both cases.
    ''' </summary>
    Private Sub PreviewRemmitenceAdvice()
        Dim LoWDataGridViewRow As DataGridViewRow
        Dim dr() As DataRow
        Try
            Dim oRemitAdviceReportview As New Calritro.Reports.rptRemmitenceAdvice
            Dim frmView As frmReportViewer
            Dim tblDetail As New DataTable
            Dim tblSum As New DataTable
            UpdateDealerPayments()
            ' The report is bound to a copy, so later rebuilds of tblRemittanceList do not change
            ' data already handed to the report.
            tblDetail = tblRemittanceList.Copy
            frmView = New frmReportViewer()
            If tblDetail.Rows.Count > 0 Then
                oRemitAdviceReportview.SetDataSource(tblDetail)

                ' The logo subreport is bound to the first table of the session's company data,
                ' and the Currency parameter supplies the symbol used for the amounts.
                oRemitAdviceReportview.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                oRemitAdviceReportview.SetParameterValue("Currency", cSession.CurrencySymbol)
                frmView.crvReport.ReportSource = oRemitAdviceReportview

                frmView.ShowDialog()
            Else
                mCommon.MsgBox("Please select one or more payment(s) to proceed.", MsgBoxStyle.Information, "salestar connect")
            End If
            frmView.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Builds the remittance report into the field rptRemitList, then either emails it as a PDF
    ''' (bEmail True) or prints one copy. It returns True only after a successful send; the print
    ''' and empty-table paths end without a Return, so they yield the Boolean default False.
    ''' </summary>
    Private Function PrintRemmitenceAdvice(Optional ByVal bEmail As Boolean = False) As Boolean
        Dim bPrinterMsg As Boolean
        Dim LoWDataGridViewRow As DataGridViewRow
        Dim dr() As DataRow
        Try
            Me.Cursor = Cursors.WaitCursor
            rptRemitList = New Calritro.Reports.rptRemmitenceAdvice
            Dim tblDetail As New DataTable
            Dim tblSum As New DataTable
            ' UpdateDealerPayments throws if the current search row or the dealer lookup fails,
            ' and the outer Catch reports that and returns False.
            UpdateDealerPayments()
            tblDetail = tblRemittanceList.Copy
            If tblDetail.Rows.Count > 0 Then
                rptRemitList.SetDataSource(tblDetail)
                rptRemitList.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                rptRemitList.SetParameterValue("Currency", cSession.CurrencySymbol)
                mCommon.SetImageSize(rptRemitList)
                If bEmail Then
                    ' Email needs a DealerId on the first row, which feeds CustomerListAll. The
                    ' dealer's customer data comes back as a DataSet that is merged with the
                    ' remittance rows for the mail.
                    If Not IsDBNull(tblDetail.Rows(0).Item("DealerId")) Then
                        Dim oUser As New Calritro.View.Common.ws.cSalestarAuthentication
                        oUser.UserName = cSession.UserName
                        oUser.Password = cSession.Password
                        ' The web service call is authenticated with the session user's name and
                        ' password, set on the proxy just before the request.
                        oWS.cSalestarAuthenticationValue = oUser
                        Dim ds As DataSet
                        ds = oWS.CustomerListAll(CInt(tblDetail.Rows(0).Item("DealerId")), cSession.DealerCode)
                        ' The PDF is written to a fixed name in the application folder and deleted
                        ' after sending, so each email overwrites the same temporary file.
                        Dim sFile As String = Application.StartupPath.ToString & "\" & "RemittanceAdvice.pdf"
                        rptRemitList.SetParameterValue("Currency", cSession.CurrencySymbol)
                        rptRemitList.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, sFile)
                        If Not IsDBNull(tblDetail.Rows(0).Item("DealerId")) Then
                            ds.Merge(tblDetail.Copy)
                            Dim oMail As New cMail
                            ' The mail recipients, subject, CC and message body come from the
                            ' form's sEmail, ssubject, sEmailCC and sMsg fields.
                            oMail.Send(cMail.enumMailType.Remittance, ds, False, sFile, sEmail, Nothing, ssubject, sEmailCC, sMsg, False, False, "", False)
                            DeleteFile(sFile)
                            Me.Cursor = Cursors.Default

                            Return True
                        Else
                            Return False
                        End If
                    End If
                    Return False
                Else
                    ' Print failures are caught here, so they show a message but do not reach the
                    ' outer handler and do not change the result.
                    Try
                        rptRemitList.SetParameterValue("Currency", cSession.CurrencySymbol)
                        ' Output goes to the session's report printer on A4 paper.
                        ' PrintToPrinter(1, False, 0, 0) prints one uncollated copy, and page
                        ' bounds 0 and 0 mean all pages.
                        rptRemitList.PrintOptions.PrinterName = cSession.ReportPrinter
                        rptRemitList.PrintOptions.PaperSize = CrystalDecisions.[Shared].PaperSize.PaperA4
                        rptRemitList.PrintToPrinter(1, False, 0, 0)
                    Catch ex As Exception
                        ' Errors whose message contains "RPC " get the printer-connection hint,
                        ' shown at most once per call through bPrinterMsg; any other error shows
                        ' its raw message.
                        If ex.Message.Contains("RPC ") = True And bPrinterMsg = False Then
                            mCommon.MsgBox("Printing process generated an error." & vbCrLf & _
                            "Please make sure your printer is connected properly.", MsgBoxStyle.Information, "salestar connect")
                            bPrinterMsg = True
                        Else
                            mCommon.MsgBox(ex.Message, MsgBoxStyle.Information, "salestar connect")
                        End If

                    End Try
                End If
            Else
                mCommon.MsgBox("Please select one or more payment(s) to proceed.", _
                                MsgBoxStyle.Information, "salestar connect")
            End If
            Me.Cursor = Cursors.Default

        Catch ex As System.Exception
            Me.Cursor = Cursors.Default

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Replaces tblRemittanceList with a new table holding exactly one row. The row is built from
    ''' the search row currently selected through dvSearchData's CurrencyManager and the dealer
    ''' record returned by DealerListForSale. Exceptions are rethrown for the caller to report.
    ''' </summary>
    Private Sub UpdateDealerPayments()
        Dim cm As CurrencyManager
        Dim dataGridRowSel As DataGridViewRow
        Dim dataGridRowSearch As DataGridViewRow
        Dim drSearchCust As DataRow
        Dim drPayList As DataRow
        Dim dsTmp As DataSet
        Try
            Dim dsPrintList As New DataSet
            Dim tblKA As New DataTable
            tblKA.TableName = "Dealers"
            tblKA.Columns.Add("DealerID", GetType(System.Int32))
            tblKA.Columns.Add("PaymentReferance", GetType(System.String))
            dsPrintList.Tables.Add(tblKA)
            tblRemittanceList = New DataTable
            tblRemittanceList.Rows.Clear()
            tblRemittanceList.Columns.Clear()
            ' These column names and types form the schema the remittance report reads from.
            ' Renaming one here breaks the binding in both the preview and print paths.
            tblRemittanceList.Columns.Add("DealerID", GetType(System.Int32))
            tblRemittanceList.Columns.Add("DealerName", GetType(System.String))
            tblRemittanceList.Columns.Add("AddressLine1", GetType(System.String))
            tblRemittanceList.Columns.Add("AddressLine2", GetType(System.String))
            tblRemittanceList.Columns.Add("AddressLine3", GetType(System.String))
            tblRemittanceList.Columns.Add("AddressLine4", GetType(System.String))
            tblRemittanceList.Columns.Add("CustomerFullAddress", GetType(System.String))
            tblRemittanceList.Columns.Add("City", GetType(System.String))
            tblRemittanceList.Columns.Add("State", GetType(System.String))
            tblRemittanceList.Columns.Add("Country", GetType(System.String))
            tblRemittanceList.Columns.Add("PostCode", GetType(System.String))
            tblRemittanceList.Columns.Add("CreditDate", GetType(System.DateTime))
            tblRemittanceList.Columns.Add("Amount", GetType(System.Double))
            tblRemittanceList.Columns.Add("Accountcode", GetType(System.String))
            tblRemittanceList.Columns.Add("CompanyAddress", GetType(System.String))
            tblRemittanceList.Columns.Add("VatRegNumber", GetType(System.String))
            tblRemittanceList.Columns.Add("Selected", GetType(System.Boolean))
            tblRemittanceList.Columns.Add("CompanyName", GetType(System.String))
            tblRemittanceList.Columns.Add("DealerRef", GetType(System.String))
            Dim strCompanyName As String = ""
            Dim strCompanyAddress As String = ""
            Dim strCompanyPaymentRef As String = ""
            Dim strCompanyPhone As String = ""
            Dim strFaxNumber As String = ""
            ' Fills the company name, address and payment reference through ByRef arguments. Only
            ' the name and address are used below.
            GetComapnyDetails(strCompanyName, strCompanyAddress, strCompanyPaymentRef)
            ' cm.Current is the row selected in the search grid bound to dvSearchData. If nothing
            ' is bound or selected, the DirectCast and Item calls throw.
            cm = DirectCast(Me.BindingContext(dvSearchData), CurrencyManager)

            Dim iPaymentTypeID As Int32 = Val(DirectCast(cm.Current, System.Data.DataRowView).Item("PaymentTypeID"))
            Dim iPaymentMethodID As Int32 = Val(DirectCast(cm.Current, System.Data.DataRowView).Item("PaymentMethodID"))
            ' Rows(0) assumes the service returns at least one row for miDealerID; an empty result
            ' throws and reaches the caller.
            drSearchCust = oWS.DealerListForSale(miDealerID, cSession.DealerCode).Tables("tblCustomerSearch").Rows(0)
            drPayList = tblRemittanceList.NewRow
            drPayList.Item("DealerID") = miDealerID
            drPayList.Item("DealerName") = txtOrganisationName.Text
            drPayList.Item("CompanyName") = strCompanyName
            drPayList.Item("AddressLine1") = drSearchCust("AddressLine1")
            drPayList.Item("AddressLine2") = drSearchCust("AddressLine2")
            drPayList.Item("AddressLine3") = drSearchCust("AddressLine3")
            drPayList.Item("AddressLine4") = drSearchCust("AddressLine4")
            drPayList.Item("CustomerFullAddress") = drSearchCust("CustomerAddress")
            drPayList.Item("City") = drSearchCust("City")
            drPayList.Item("PostCode") = drSearchCust("PostCode")
            drPayList.Item("CreditDate") = DirectCast(cm.Current, System.Data.DataRowView).Item("Date")
            ' Val turns the outstanding amount into a number, Format rounds it to two decimals as
            ' text, and the Double column converts it back. For example, 12.345 becomes "12.35"
            ' and is stored as 12.35.
            drPayList.Item("Amount") = Format(Val(DirectCast(cm.Current, System.Data.DataRowView).Item("OutstandingAmount")), "#.00")
            drPayList.Item("AccountCode") = drSearchCust("CustomerReference")
            drPayList.Item("CompanyAddress") = strCompanyAddress
            drPayList.Item("VatRegNumber") = strCompanyVatNo
            ' Appending "" turns a DBNull reference into an empty string, whereas AccountCode
            ' above keeps the raw value.
            drPayList.Item("DealerRef") = drSearchCust("CustomerReference") & ""
            drPayList.Item("Selected") = False

            tblRemittanceList.Rows.Add(drPayList)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#Region "laternate way of loading lookups via webmethod"

    ''' <summary>
    ''' Requests reference data for the fixed list of ids in one API call and keeps the result in
    ''' lookupDataList. mdsDataLookups is then replaced with an empty DataSet.
    ''' </summary>
    Private Sub LoadAllLookupData()
        Try
            lookupDataList = Common.ReferenceDataSelectFromAPI({1, 6, 9, 11, 12, 13, 17, 21, 23, 24, 30, 43, 44, 47, 59, 105, 106, 107, 108, 109, 110})
            mdsDataLookups = New DataSet
        Catch ex As System.Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub
#End Region


#Region " DealerMaintenance"

#Region " Search Data "

#End Region

#Region " Functions "

    ''' <summary>
    ''' Fetches the dealer's full data as a compressed byte buffer from the web service and
    ''' decompresses it into mdsData. A failure shows a message and leaves mdsData as the empty
    ''' DataSet created just before.
    ''' </summary>
    Private Sub LoadAllData()
        Try
            Dim DecompressBuffer As Byte()
            mdsData = New DataSet
            DecompressBuffer = oWS.DealerAllDataLoadByte(miDealerID, cSession.DealerCode)
            Dim iReaded As Integer
            mdsData = mCommon.DecompressDataSet(DecompressBuffer, iReaded)
            Exit Sub
        Catch ex As System.Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Bolds the header text in txtComment: from the last "By" before each "-------" separator up
    ''' to a point derived from 128 characters past that separator. Users passing right 128 get the
    ''' box made editable while formatting runs, and ReadOnly is reset to bNoteEditRestricted
    ''' afterwards, including on error.
    ''' </summary>
    Private Function BoldText(ByVal sComment As String)


        Dim iSearchString As Integer
        Dim iMaxText As Integer
        Dim lastLBLocation As Integer = 0
        Dim start As Integer = 0
        Dim newLine As Integer
        Dim CharsCut As Integer
        Dim startNewLB As String
        Dim noLB As Integer

        Try
            ' The loop bound is the trimmed text length, so trailing whitespace is not counted
            ' when checking whether the scan has reached the end.
            iMaxText = txtComment.Text.Trim.Length
            Me.Cursor = cSession.BusyMousePointer


            If CheckUserRight(128, False, False) Then
                txtComment.ReadOnly = False
            End If

            Do While start <> iMaxText
                ' FindMyText returns 0 both for no match and for a match at the very first
                ' character, so either case ends the scan.
                iSearchString = FindMyText("-------", start, iMaxText, RichTextBoxFinds.MatchCase)
                If iSearchString = 0 Then Exit Do
                If iSearchString < lastLBLocation Then Exit Do
                ' Looks for "By" only between the previous separator and this one. If it is not
                ' found, bolding starts at character 0.
                Dim default_length_ending = txtComment.Find("By", lastLBLocation, iSearchString, RichTextBoxFinds.None)
                lastLBLocation = iSearchString
                ' Scanning resumes 128 characters past the separator; once that reaches the end of
                ' the text the loop ends.
                start = iSearchString + 128
                If start >= iMaxText Then Exit Do
                ' Removing line feeds from the text before start makes noLB equal start minus the
                ' number of LFs in that span. For example, start 168 with 3 LFs gives noLB 165,
                ' and with "By" at 10 the selection covers 155 characters from position 10.
                startNewLB = Replace(txtComment.Text.Substring(0, start), vbLf, vbNullString)
                newLine = start - startNewLB.Length
                noLB = start - newLine
                If noLB = -1 Then Exit Do
                With txtComment
                    If default_length_ending = -1 Then default_length_ending = 0
                    .Select(default_length_ending, noLB - default_length_ending)
                    .SelectionFont = New Font(txtComment.SelectionFont, FontStyle.Bold)
                End With
            Loop
            Me.Cursor = cSession.NormalMousePointer
            If miDealerID <> 0 And CheckUserRight(128, False, False) Then
                txtComment.ReadOnly = bNoteEditRestricted
            End If
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            If miDealerID <> 0 Then
                txtComment.ReadOnly = bNoteEditRestricted
            End If
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Searches txtComment for text from start to the end with the given options and returns the
    ''' match position. The iend argument is not used. An empty search string, a negative start or
    ''' no match falls through Exit Function, which returns the Integer default 0.
    ''' </summary>
    Function FindMyText(ByVal text As String, ByVal start As Integer, ByVal iend As Integer, ByVal FindOptions As RichTextBoxFinds) As Integer
        Dim lastBL As Integer = -1
        If text.Length > 0 And start >= 0 Then
            Dim startNewLB = txtComment.Find(text, start, FindOptions)
            If startNewLB >= 0 Then
                lastBL = startNewLB
                Return lastBL
            Else
                Exit Function
            End If
        Else
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Asks the web service whether the customer has transactions. On a service error it shows the
    ''' message and returns the default False.
    ''' </summary>
    Private Function CheckCustomerTransactions(ByVal CustomerID As Integer) As Boolean
        Try

            Dim bReservation As Boolean
            bReservation = oWS.CheckCustomerTransactions(CustomerID, cSession.DealerCode)
            CheckCustomerTransactions = bReservation
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the dealer is new (miDealerID 0) or when any working DataSet differs from
    ''' its copy. The checks run in order and stop at the first difference; an exception shows a
    ''' message and returns False.
    ''' </summary>
    Private Function CheckChangedData() As Boolean
        Try
            If miDealerID = 0 Then
                CheckChangedData = True
                Exit Function
            End If
            ' Refreshes every *Copy DataSet before the comparisons, so the result depends on what
            ' FillDataCopy loads at this moment.
            FillDataCopy()
            If DsHasChanges(mdsDealer, mdsDealerCopy) Then
                CheckChangedData = True
                Exit Function
            End If
            If DsHasChanges(mdsContact, mdsContactCopy) Then
                CheckChangedData = True
                Exit Function
            End If
            If DsHasChanges(mdsAddress, mdsAddressCopy) Then
                CheckChangedData = True
                Exit Function
            End If
            If DsHasChanges(mdsContactComunication, mdsContactComunicationCopy) Then
                CheckChangedData = True
                Exit Function
            End If

            If DsHasChanges(mdsType, mdsTypeCopy) Then
                CheckChangedData = True
                Exit Function
            End If
            If DsHasChanges(mdsSharedAccountManager, mdsSharedAccountManagerCopy) Then
                CheckChangedData = True
                Exit Function
            End If
            If DsHasChanges(mdsBank, mdsBankCopy) Then
                CheckChangedData = True
                Exit Function
            End If

            If DsHasChanges(mdsDealerNerwork, mdsDealerNerworkCopy) Then
                CheckChangedData = True
                Exit Function
            End If

            CheckChangedData = False
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Function
        End Try

    End Function

#End Region

#End Region

End Class
