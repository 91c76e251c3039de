' Sends campaign e-mail through SmtpClient and exports campaign prospects to CSV files for the SMS
' and mail-merge tabs. CreateAttachments writes attachment blobs to disk and records their paths
' in sAttachments; SendMail reads that array and DeleteAttachments removes the files. Entering the
' SMS tab loads the built query, its prospect detail rows and the campaign prospect list, then
' fills the field checklist through BindColumnList. The export button writes a header of the
' checked fields, appends one line per unprocessed prospect, flags each exported prospect and
' saves the campaign as active. Option Compare Text makes every string = comparison here
' case-insensitive.
Option Compare Text

Imports System.Drawing.Printing
Imports System.Net.Mail
Imports Calritro.View.Common

Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region "Email"
    ''' <summary>
    ''' Sends one message and reports the outcome through sSendResult ("Successfully Sent" or the
    ''' exception message) as well as the Boolean result. The sOutgoingServer and sEmailSender
    ''' arguments are always replaced below, either by the form's stored account settings or by the
    ''' company row, so callers cannot override them.
    ''' </summary>
    Private Function SendMail(ByVal sMessageBody As String, _
                              ByVal sAddressToSend As String, _
                              ByVal sOutgoingServer As String, _
                              ByVal sEmailSender As String, _
                              ByVal sEmailReplyTo As String, _
                              ByRef sSendResult As String, _
                              Optional ByVal isHTMLFormat As Boolean = False, _
                              Optional ByVal bUseEmailAccountAuthenticationSettings As Boolean = False) As Boolean

        Dim msg As MailMessage
        Dim sUserName As String
        Dim sPassWord As String
        Dim sDomain As String
        Dim iPort As Integer
        Dim iSendTimeOut As Integer
        Dim bsSL As Boolean
        Dim sBBCEmail As String

        Dim sSubject As String = txtEmailSubject.Text.Trim

        Dim SmtpMail As SmtpClient
        sPassWord = ""
        sUserName = ""
        sDomain = ""
        iPort = 0
        ' Timeout is in milliseconds, so 100000 gives the send 100 seconds before SmtpClient
        ' throws.
        iSendTimeOut = 100000
        bsSL = False
        sBBCEmail = ""

        ' The account-settings path takes every value from form-level fields and is the only path
        ' that sets a Bcc address. The company path reads row 0 of the session's first company
        ' table.
        If bUseEmailAccountAuthenticationSettings Then
            sUserName = strUserName
            sOutgoingServer = strOutgoingServer
            sEmailSender = txtEmailFrom.Text.Trim
            sPassWord = strPassWord
            sDomain = strDomain
            iPort = intPort
            bsSL = boolSSL
            sBBCEmail = strBBCEmail

        Else
            ' Appending "" turns a DBNull column into an empty string, so the Trim checks below do
            ' not fail on null data.
            sOutgoingServer = cSession.CompanyData.Tables(0).Rows(0).Item("OutgoingServer") & ""
            sEmailSender = txtEmailFrom.Text.Trim
            sPassWord = cSession.CompanyData.Tables(0).Rows(0).Item("PassWord") & ""
            sDomain = cSession.CompanyData.Tables(0).Rows(0).Item("Domain") & ""
            ' A null Port becomes 0, which later selects the host-only SmtpClient constructor.
            iPort = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0).Item("Port")) = True, 0, cSession.CompanyData.Tables(0).Rows(0).Item("Port"))
            bsSL = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0).Item("bSSL")) = True, False, cSession.CompanyData.Tables(0).Rows(0).Item("bSSL"))
            sUserName = cSession.CompanyData.Tables(0).Rows(0).Item("EmailSender") & ""
        End If

        ' The address check runs after the settings are loaded but before any SMTP object is
        ' built, so a blank recipient returns without touching the network.
        If sAddressToSend.Trim = "" Then
            sSendResult = "Address to send is not Provided."
            Return False
        End If

        Dim NetCredential As New System.Net.NetworkCredential

        ' Only non-blank values are copied into the credential. When no user name is configured,
        ' the sender address is used as the user name instead.
        If Not sPassWord.Trim = "" Then : NetCredential.Password = sPassWord : End If
        If Not sUserName.Trim = "" Then : NetCredential.UserName = sUserName : Else : NetCredential.UserName = sEmailSender : End If
        If Not sDomain.Trim = "" Then : NetCredential.Domain = sDomain : End If

        ' A port of 0 leaves port selection to SmtpClient's own default. Any other value is passed
        ' through unchanged.
        If iPort = 0 Then
            SmtpMail = New SmtpClient(sOutgoingServer)
        Else
            SmtpMail = New SmtpClient(sOutgoingServer, iPort)
        End If

        SmtpMail.Credentials = NetCredential
        SmtpMail.Timeout = iSendTimeOut
        Try
            ' The body is empty here and is set after the attachments are added. The subject
            ' always comes from txtEmailSubject.
            msg = New MailMessage(sEmailSender, sAddressToSend.Trim, sSubject, "")
            msg.Priority = MailPriority.High

            If Not sBBCEmail.Trim = "" Then : msg.Bcc.Add(sBBCEmail) : End If
            If Not sEmailReplyTo.Trim = "" Then : msg.ReplyTo = New MailAddress(sEmailReplyTo) : End If
            ' Only paths that still exist on disk are attached; missing files are skipped
            ' silently. This means a send made after DeleteAttachments goes out without them.
            If Not sAttachments Is Nothing AndAlso sAttachments.Length > 0 Then
                For iCnt As Integer = 0 To sAttachments.Length - 1
                    If My.Computer.FileSystem.FileExists(sAttachments(iCnt)) Then msg.Attachments.Add(New System.Net.Mail.Attachment(sAttachments(iCnt)))
                Next
            End If

            msg.Body = sMessageBody
            msg.IsBodyHtml = isHTMLFormat

            If bsSL Then
                SmtpMail.EnableSsl = True
            End If

            ' Send blocks until the server accepts the message or the timeout above expires. Any
            ' failure goes to the Catch, which disposes both objects and returns the exception
            ' text.
            SmtpMail.Send(msg)

            msg.Dispose()
            msg = Nothing
            SmtpMail.Dispose()
            SmtpMail = Nothing

            sSendResult = "Successfully Sent"
            SendMail = True
        Catch exError As Exception
            If Not IsNothing(msg) Then msg.Dispose()
            msg = Nothing
            SmtpMail.Dispose()
            SmtpMail = Nothing
            sSendResult = exError.Message.ToString
            SendMail = False
        End Try
    End Function

    ''' <summary>
    ''' Looks for a local Windows service named smtpsvc and starts it if it is not running. It
    ''' returns True once the service is running or its start call did not throw; the code does not
    ''' wait for the service to reach Running. Each failure path shows a message. An unexpected
    ''' exception lands in the outer Catch, and the function then returns its default False.
    ''' </summary>
    Private Function MailIniSetup() As Boolean


        Try
            Dim servicesListsForLocalComputer() As System.ServiceProcess.ServiceController = System.ServiceProcess.ServiceController.GetServices()

            Dim myServiceController As System.ServiceProcess.ServiceController = Nothing
            Dim bSmtpService As Boolean = False
            ' After Exit For, myServiceController still refers to the matched service, and the
            ' status check below relies on that.
            For Each myServiceController In servicesListsForLocalComputer
                If myServiceController.ServiceName.ToLower = "smtpsvc" Then
                    bSmtpService = True
                    Exit For
                End If
            Next

            If Not bSmtpService Then
                MsgBox("You do not have SMTP Service installed on this machine. Please check the Readme file for information on how to install SMTP Service.", vbInformation, "salestar connect")
                Return False
            Else
                If Not myServiceController.Status = ServiceProcess.ServiceControllerStatus.Running Then
                    Try
                        myServiceController.Start()
                        Return True
                    Catch
                        MsgBox("There was an error when attempting to start SMTP Service. Please consult the Readme file for more information.", vbInformation, "salestar connect")
                        Return False
                    End Try
                Else
                    Return True
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function

    ''' <summary>
    ''' Writes each current attachment row's FileData to sMailAttachementDirectory\FileName,
    ''' overwriting any existing file, and replaces sAttachments with the written paths. If there
    ''' are no rows, sAttachments keeps whatever it held before. Two rows with the same FileName
    ''' write to one path: the later data wins and the path is listed twice.
    ''' </summary>
    Private Sub CreateAttachments()
        If dsCampaignAttachment IsNot Nothing AndAlso dsCampaignAttachment.Tables("tblCampaignAttachment") IsNot Nothing AndAlso dsCampaignAttachment.Tables("tblCampaignAttachment").Rows.Count > 0 Then
            ' The array is sized from the same CurrentRows selection the loop walks, so with 3
            ' current rows it holds indexes 0 to 2 and every slot gets filled.
            Dim sTempAttachments(dsCampaignAttachment.Tables("tblCampaignAttachment").Select("", "", DataViewRowState.CurrentRows).Length - 1) As String
            Dim iCnt As Integer = 0
            For Each drAttach As DataRow In dsCampaignAttachment.Tables("tblCampaignAttachment").Select("", "", DataViewRowState.CurrentRows)
                Dim strfullpath As String = sMailAttachementDirectory & "\" & Trim(drAttach.Item("FileName"))
                Dim data As Byte() = CType(drAttach.Item("FileData"), Byte())
                Dim fs As System.IO.FileStream = New System.IO.FileStream(strfullpath, System.IO.FileMode.Create)
                fs.Write(data, 0, data.Length)
                fs.Close()
                sTempAttachments(iCnt) = strfullpath
                iCnt += 1
            Next
            sAttachments = sTempAttachments
        End If
    End Sub

    ''' <summary>
    ''' Deletes every listed file that exists but leaves sAttachments populated. A later SendMail
    ''' therefore finds the paths but skips them through its FileExists check.
    ''' </summary>
    Private Sub DeleteAttachments()
        If sAttachments Is Nothing OrElse sAttachments.Length = 0 Then Return
        Dim iCnt As Integer = 0
        For iCnt = 0 To sAttachments.Length - 1
            If My.Computer.FileSystem.FileExists(sAttachments(iCnt)) Then
                Dim fiAttach As New System.IO.FileInfo(sAttachments(iCnt))
                My.Computer.FileSystem.DeleteFile(sAttachments(iCnt))
            End If
        Next

    End Sub
#End Region

#Region " tpEmail "


    ''' <summary>
    ''' While bSendingMails is set, leaving the e-mail tab is undone by selecting it again, so the
    ''' user cannot move away during a send.
    ''' </summary>
    Private Sub tpEmail_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpEmail.Leave
        Try
            If bSendingMails Then
                MsgBox("Mail send in progress.", vbInformation, "salestar connect")
                tcMain.SelectedTab = tpEmail
            End If
        Catch exError As Exception
            MsgBox(exError.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region 'tpEmail 

#Region " tpSMS "

    Private Sub tpSMS_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpSMS.Enter
        Try
            Try
                ' Any unsaved change in the campaign or its prospect list sends the user back to
                ' the first tab. This keeps the export working from saved data.
                If dsCampaign.GetChanges() IsNot Nothing OrElse dsCampaignProspectList.GetChanges() IsNot Nothing Then
                    MsgBox("Please save the campaign to continue with SMS.", vbInformation, "salestar connect")
                    tcMain.SelectedIndex = 0
                    Return
                End If
                Me.Cursor = Cursors.WaitCursor
                ' The built query list is fetched only when none is cached, so repeat visits to
                ' the tab reuse the earlier result.
                If dsBuiltQuery Is Nothing OrElse dsBuiltQuery.Tables("tblBuiltQuery") Is Nothing OrElse dsBuiltQuery.Tables("tblBuiltQuery").Rows.Count = 0 Then
                    'Get the built query.
                    dsBuiltQuery = New DataSet
                    dsBuiltQuery = Common.oWS.BuiltQueryListByCampaignId(iCampaignID, cSession.DealerCode)
                End If


                If dsBuiltQuery IsNot Nothing AndAlso dsBuiltQuery.Tables("tblBuiltQuery") IsNot Nothing AndAlso dsBuiltQuery.Tables("tblBuiltQuery").Rows.Count > 0 Then
                    'Check if Query record for the campaign selected exists
                    Dim drSelectedQuery() As DataRow = dsBuiltQuery.Tables("tblBuiltQuery").Select("BuiltQueryID =" & iBuiltQueryID, Nothing, DataViewRowState.CurrentRows)

                    If drSelectedQuery.Length > 0 Then
                        Dim strBuiltQuery As String = IIf(IsDBNull(drSelectedQuery(0).Item("QueryText")) = True, "", drSelectedQuery(0).Item("QueryText"))
                        If Not strBuiltQuery = "" Then dsProspectDetailList = Common.oWS.GetProspectQueryResult(strBuiltQuery, "tblProspectDetailList", cSession.DealerCode)
                    End If
                End If
                'SMS Code Starts Here
                If dsCampaignProspectList Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count = 0 Then

                    dsCampaignProspectList = New DataSet
                    ' If the reloaded prospect list is still empty, the user is sent to tab index
                    ' 1 and the column list is not bound.
                    dsCampaignProspectList = Common.oWS.ListCampaignProspectList(CampaignID, cSession.DealerCode)
                    If dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count = 0 Then
                        Me.Cursor = Cursors.Default
                        MsgBox("No prospects have been selected for the campaign. Please select prospects to continue.", vbInformation, "salestar connect")
                        tcMain.SelectedIndex = 1
                        Return
                    End If
                End If
                SaveFileDialog1.Filter = "CSV|*.csv"
                SaveFileDialog1.Title = "Export Data To Excel"
                ' The checklist is cleared before binding so fields are not added twice.
                ' tpSMS_Leave clears it as well.
                If chkSMSListFields IsNot Nothing AndAlso chkSMSListFields.Items IsNot Nothing AndAlso chkSMSListFields.Items.Count > 0 Then chkSMSListFields.Items.Clear()
                BindColumnList()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads the result-field list from the web service and adds one cListItems per row to the
    ''' checklist of whichever tab is selected. Any other tab adds nothing. Each item carries
    ''' DisplayName, QueryDisplayFieldID and FieldName from the row.
    ''' </summary>
    Private Sub BindColumnList()


        Try
            Dim dtResultFields As DataTable
            dtResultFields = Common.oWS.QueryResultFieldList(1, 3, cSession.DealerCode).Tables("tblQueryResultField")

            If tcMain.SelectedTab Is tpSMS Then
                Dim oListItem As cListItems
                For Each drResultColumns As DataRow In dtResultFields.Rows
                    oListItem = New cListItems(drResultColumns.Item("DisplayName").ToString.Trim, drResultColumns.Item("QueryDisplayFieldID"), drResultColumns.Item("FieldName").ToString.Trim)
                    chkSMSListFields.Items.Add(oListItem)
                Next
            ElseIf tcMain.SelectedTab Is tpMailMerge Then
                Dim oListItem As cListItems
                For Each drResultColumns As DataRow In dtResultFields.Rows
                    oListItem = New cListItems(drResultColumns.Item("DisplayName").ToString.Trim, drResultColumns.Item("QueryDisplayFieldID"), drResultColumns.Item("FieldName").ToString.Trim)
                    chkMailMergeList.Items.Add(oListItem)
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the SMS and mail-merge export buttons; the selected tab decides which checklist
    ''' supplies the columns. Nothing is written unless at least one field is checked, the dialog is
    ''' confirmed, and both the prospect list and the prospect detail rows are non-empty.
    ''' </summary>
    Private Sub btnSMSExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMSExport.Click, btnMailMergeExport.Click
        Try

            If tcMain.SelectedTab Is tpSMS Then
                If chkSMSListFields.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select column(s) to be exported", "Export Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            ElseIf tcMain.SelectedTab Is tpMailMerge Then
                If chkMailMergeList.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select column(s) to be exported", "Export Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' Only the SMS file name box seeds the save dialog, whichever tab is active, and only
            ' when that file already exists.
            If My.Computer.FileSystem.FileExists(txtSMSFileName.Text.Trim) Then SaveFileDialog1.FileName = txtSMSFileName.Text.Trim

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count > 0 Then

                    If dsProspectDetailList IsNot Nothing AndAlso dsProspectDetailList.Tables("tblProspectDetailList") IsNot Nothing AndAlso dsProspectDetailList.Tables("tblProspectDetailList").Rows.Count > 0 Then
                        ' WriteHeader and each row write open the file in append mode. Choosing an
                        ' existing file adds a new header and new rows after its current content
                        ' instead of replacing it.
                        WriteHeader(SaveFileDialog1.FileName)
                        ' Only prospects whose bProcessed is null or 0 are exported. Flagging them
                        ' below means a second export skips them.
                        Dim drProspectList() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(bProcessed,0) = 0", Nothing, DataViewRowState.CurrentRows)
                        For iCnt As Int32 = 0 To drProspectList.Length - 1
                            ' Each prospect is matched to detail rows by OwnerID and only the
                            ' first match is written. A prospect with no match, or whose row write
                            ' fails, stays unprocessed and is picked up by the next export.
                            Dim drProspectList1() As DataRow = dsProspectDetailList.Tables("tblProspectDetailList").Select("OwnerID =" & drProspectList(iCnt).Item("OwnerID"), Nothing, DataViewRowState.CurrentRows)
                            If drProspectList1.Length > 0 Then
                                Dim bExport As Boolean = ExportDataRowToExcel(SaveFileDialog1.FileName, drProspectList1(0))
                                If bExport = True Then
                                    drProspectList(iCnt).Item("bProcessed") = True
                                    drProspectList(iCnt).Item("bProcessedUserID") = cSession.LogedInEmployeeID
                                End If
                            End If
                        Next
                        MsgBox("Export completed.", vbInformation, "salestar connect")

                        ' After a valid campaign check, the processed flags are persisted by
                        ' saving the campaign as Active, and the view returns to the first tab.
                        Dim bSave As Boolean = CampaignValidate()
                        If bSave = True Then
                            Me.SetStatus = CampaignStatus.Active
                            Save(False)
                            btnNew.Enabled = True
                            btnNewCopy.Enabled = True
                            tcMain.SelectedIndex = 0
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both tabs' browse buttons. The chosen CSV path is written to the file name box of
    ''' the selected tab, and cancelling or picking a missing file leaves both boxes unchanged.
    ''' </summary>
    Private Sub btnSMSFileNameBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMSFileNameBrowse.Click, btnMailMergeExportFileSelect.Click
        Try
            Dim ofdOpen As New OpenFileDialog
            Dim fiAttach As System.IO.FileInfo
            ofdOpen.DefaultExt = "csv"
            ofdOpen.Filter = "CSV Files (*.csv)|*.csv"
            If ofdOpen.ShowDialog <> DialogResult.OK Then Return
            If Not My.Computer.FileSystem.FileExists(ofdOpen.FileName) Then Return
            fiAttach = New System.IO.FileInfo(ofdOpen.FileName)

            If tcMain.SelectedTab Is tpSMS Then
                txtSMSFileName.Text = fiAttach.FullName
            ElseIf tcMain.SelectedTab Is tpMailMerge Then
                txtMailMergeExportFileName.Text = fiAttach.FullName
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        End Try
    End Sub


    ''' <summary>
    ''' Appends one comma-separated line for drDetails, taking each checked item's Field1 as a
    ''' column name. It returns False on any exception, including the case where neither export tab
    ''' is selected and no checklist is assigned.
    ''' </summary>
    Private Function ExportDataRowToExcel(ByVal strFileName As String, ByVal drDetails As DataRow) As Boolean
        Dim collCheckItems As CheckedListBox.CheckedItemCollection

        Try

            If tcMain.SelectedTab Is tpSMS Then
                collCheckItems = chkSMSListFields.CheckedItems
            ElseIf tcMain.SelectedTab Is tpMailMerge Then
                collCheckItems = chkMailMergeList.CheckedItems
            End If

            Dim sw As New System.IO.StreamWriter(strFileName, True)
            Dim iCnt As Int32 = 0
            For Each oItem As cListItems In collCheckItems
                ' Checked fields with no matching column in the query result are written as an
                ' empty value.
                If drDetails.Table.Columns.Contains(oItem.Field1.Trim) Then
                    sw.Write(drDetails(oItem.Field1.Trim).ToString.Trim)
                End If
                ' A comma follows every value except the last: with 3 checked items, commas are
                ' written after items 0 and 1, giving "a,b,c".
                If iCnt < collCheckItems.Count - 1 Then sw.Write(",")
                iCnt += 1

            Next
            sw.Write(sw.NewLine)
            sw.Close()
            Return True

        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Appends the header line from each checked item's Value, in the same order and comma rule as
    ''' ExportDataRowToExcel, so columns line up with the data rows. The Finally block closes the
    ''' writer even when an error is shown.
    ''' </summary>
    Private Sub WriteHeader(ByVal strFileName As String)
        Dim sw As New System.IO.StreamWriter(strFileName, True)
        Dim iCnt As Int32 = 0
        Try

            Dim collCheckItems As CheckedListBox.CheckedItemCollection
            If tcMain.SelectedTab Is tpSMS Then
                collCheckItems = chkSMSListFields.CheckedItems
            ElseIf tcMain.SelectedTab Is tpMailMerge Then
                collCheckItems = chkMailMergeList.CheckedItems
            End If

            iCnt = 0
            For Each oItem As cListItems In collCheckItems
                sw.Write(oItem.Value.Trim)
                If iCnt < collCheckItems.Count - 1 Then sw.Write(",")
                iCnt += 1
            Next
            sw.Write(sw.NewLine)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        Finally
            sw.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Clearing on leave makes the next tpSMS_Enter rebuild the field list from scratch, and any
    ''' checked selections are lost.
    ''' </summary>
    Private Sub tpSMS_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpSMS.Leave
        If chkSMSListFields IsNot Nothing AndAlso chkSMSListFields.Items IsNot Nothing AndAlso chkSMSListFields.Items.Count > 0 Then chkSMSListFields.Items.Clear()
    End Sub

#End Region 'tpSMS

End Class
