' Drives the e-mail tab of the marketing campaign form: building a template with ~Field merge
' tokens, previewing it per prospect, and sending it. The send handler pulls the campaign's
' prospect e-mail list from the web service and patches each matching row of dsProspectDetailList
' with fresh name and address values. It then runs GetOriginalString to fill the tokens, picks a
' reply-to address from the allocated-employee tables and calls SendMail. Successful sends add
' rows to a communication-history dataset and flag the campaign prospect as processed; the history
' is saved through the web service before the campaign is validated, set Active and saved. The
' preview handler repeats the same lookup-and-patch step but copies rows into a sorted clone
' instead of sending. Option Compare Text makes the = string comparisons here case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmMarketingCampaign
    Inherits callarel.frmBase

#Region " Variables "

#End Region

#Region " Controls "

#End Region

#Region " Control Events"

    ''' <summary>
    ''' Sends the campaign e-mail to each prospect row returned by ListCampaignProspectListEmail
    ''' that has both a detail row (by OwnerID) and a campaign row (by CampaignProspectListID); rows
    ''' lacking either are skipped without a report line. The Finally block runs on every exit,
    ''' including the early Exit Sub validation returns, so controls are re-enabled and
    ''' DeleteAttachments is called whether or not CreateAttachments ran.
    ''' </summary>
    Private Sub btnEmailSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailSend.Click
        Dim sOutgoingMailServer As String = ""
        Dim sEmailAddressFrom As String = ""
        ' Starts as the translated lead-in of the summary; the sent count and per-prospect lines
        ' are appended after the loop.
        Dim sMessage As String = Calritro.View.Common.mCommon.TranslateText("Mails were successfully sent to", "")
        Dim sFailedMessages As String = ""
        Dim iProspectMailCount As Integer = 0
        Try
            Me.Cursor = Cursors.WaitCursor

            If txtEmailFrom.Text.Trim = "" Then
                MsgBox("Please enter email sender.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            ElseIf IsValidEmail(txtEmailFrom.Text.Trim) = False Then
                MsgBox("Please enter valid email address.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' Shared flag raised for the whole send and lowered in Finally; the controls disabled
            ' below keep the template, attachments and media type fixed while mails go out.
            bSendingMails = True
            pbEmailSend.Visible = True
            lblProgrssStatus.Visible = True
            lblProgrssStatus.Text = Calritro.View.Common.mCommon.TranslateText("Sending Mails", "")
            btnEmailAddField.Enabled = False
            btnEMailAttAdd.Enabled = False
            btnEMailAttRemove.Enabled = False
            btnEmailPreview.Enabled = False
            grbCommunicationMediaType.Enabled = False

            'Creating Attachments
            CreateAttachments()

            'Variable Proctection
            sOutgoingMailServer = cSession.CompanyData.Tables(0).Rows(0)("OutgoingServer") & ""
            sEmailAddressFrom = txtEmailFrom.Text.Trim
            ' The server is read from the first company row, with & "" turning DBNull into an
            ' empty string; a blank value aborts here, after attachments were created, and Finally
            ' removes them.
            If sOutgoingMailServer.Trim = "" Then
                MsgBox("Outgoing mail server is not provided.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' Fresh per-prospect name and e-mail values come from the service here; the history
            ' list is loaded with -1 for every filter, so its table supplies the schema for new
            ' rows and is saved back whole later.
            Dim ds As DataSet = Common.oWS.ListCampaignProspectListEmail(iCampaignID, cSession.DealerCode)
            dsCustomerCommunicationHistory = Common.oWS.CommunicationHistoryList(-1, -1, -1, -1, -1, -1, -1, cSession.DealerCode)
            ' All three datasets must be present and non-empty; if any is not, nothing is sent and
            ' the handler ends silently apart from Finally.
            If dsCampaignProspectList IsNot Nothing AndAlso _
               dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing AndAlso _
               dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count > 0 Then
                If dsProspectDetailList IsNot Nothing AndAlso _
                  dsProspectDetailList.Tables("tblProspectDetailList") IsNot Nothing AndAlso _
                  dsProspectDetailList.Tables("tblProspectDetailList").Rows.Count > 0 Then
                    If ds IsNot Nothing AndAlso _
                   ds.Tables("tblCampaignProspectListEmail") IsNot Nothing AndAlso _
                   ds.Tables("tblCampaignProspectListEmail").Rows.Count > 0 Then
                        ' Rows whose Email is null or empty only trigger the stronger warning;
                        ' they are not excluded, and the loop still attempts them using the Email
                        ' from the service row.
                        Dim DrArray() As DataRow = dsProspectDetailList.Tables("tblProspectDetailList").Select("IsNull(Email, '') = ''", Nothing, DataViewRowState.CurrentRows)
                        If DrArray.Length > 0 Then
                            ' Both prompts default to No (DefaultButton2), so pressing Enter
                            ' cancels the send.
                            If MsgBox("One or more prospect(s) do not have an email address." & vbNewLine & _
                                "Are you sure you want to continue sending mails?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No Then
                                Exit Sub
                            End If
                        Else
                            If MsgBox("Are you sure you want to continue sending mails?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No Then
                                Exit Sub
                            End If
                        End If

                        Dim CampaignProspectArray() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(bProcessed,0) = 0 AND IsNull(CallListAllocationDetailID,0) <> 0", Nothing, DataViewRowState.CurrentRows)
                        For Each dRow As DataRow In ds.Tables("tblCampaignProspectListEmail").Rows
                            ' OwnerID is concatenated into the filter expression, so it must be a
                            ' numeric value for the expression to parse.
                            Dim ProspectArray() As DataRow = dsProspectDetailList.Tables("tblProspectDetailList").Select("OwnerID =" & dRow("OwnerID"), Nothing, DataViewRowState.CurrentRows)
                            If ProspectArray.Length > 0 Then
                                Dim CampaignArray() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CampaignProspectListID = " & dRow("CampaignProspectListID"), Nothing, DataViewRowState.CurrentRows)
                                If CampaignArray.Length > 0 Then
                                    ' Overwrites the shared detail row in place so that
                                    ' GetOriginalString merges the service's current names and
                                    ' address; the change stays in dsProspectDetailList after the
                                    ' send.
                                    ProspectArray(0)("TitleName") = dRow("TitleName")
                                    ProspectArray(0)("FirstName") = dRow("FirstName")
                                    ProspectArray(0)("MiddleName") = dRow("MiddleName")
                                    ProspectArray(0)("LastName") = dRow("LastName")
                                    ProspectArray(0)("Email") = dRow("Email")
                                    Dim sEmailBodyEditing As String = GetOriginalString(ProspectArray(0), txtEmailBody.Text)
                                    Dim MailAddressTo As String = dRow("Email").ToString
                                    Dim strErrorMessage As String = ""
                                    Dim sFailedMessage As String = ""
                                    Dim sOwnerReplyTo As String = ""
                                    ' Reply-to resolution: if the allocation table exists and has
                                    ' a row for this prospect, use the ReplyTo of the matching
                                    ' employee in dtCampaignAllocatedEmails, else the EmployeeID 0
                                    ' row; if the allocation table is absent, use the EmployeeID 0
                                    ' row directly. If the table exists but has no row for this
                                    ' prospect, the reply-to stays empty.
                                    If dsCampaignAllocatedEmails IsNot Nothing AndAlso _
                                       dsCampaignAllocatedEmails.Tables.Count > 0 AndAlso _
                                       dsCampaignAllocatedEmails.Tables("tblCampaignProspectListAllocatedEmail") IsNot Nothing Then
                                        Dim AllocatedUserArray() As DataRow = dsCampaignAllocatedEmails.Tables("tblCampaignProspectListAllocatedEmail").Select("CampaignProspectListID = " & dRow("CampaignProspectListID"), Nothing, DataViewRowState.CurrentRows)
                                        If AllocatedUserArray.Length > 0 Then
                                            ' Commits pending edits on dtCampaignAllocatedEmails;
                                            ' this runs once for each prospect that has an
                                            ' allocation row.
                                            dtCampaignAllocatedEmails.AcceptChanges()
                                            Dim UserArray() As DataRow = dtCampaignAllocatedEmails.Select("EmployeeID = " & AllocatedUserArray(0)("EmployeeID"), Nothing, DataViewRowState.CurrentRows)
                                            If UserArray.Length > 0 Then
                                                sOwnerReplyTo = UserArray(0)("ReplyTo").ToString
                                            Else
                                                ' Falls back to the row with EmployeeID 0 when the
                                                ' allocated employee has no entry of their own.
                                                Dim SalesManArray() As DataRow = dtCampaignAllocatedEmails.Select("EmployeeID = 0", Nothing, DataViewRowState.CurrentRows)
                                                If SalesManArray.Length > 0 Then
                                                    sOwnerReplyTo = SalesManArray(0)("ReplyTo").ToString
                                                End If
                                            End If
                                        End If
                                    Else
                                        Dim SalesManArray() As DataRow = dtCampaignAllocatedEmails.Select("EmployeeID = 0", Nothing, DataViewRowState.CurrentRows)
                                        If SalesManArray.Length > 0 Then
                                            sOwnerReplyTo = SalesManArray(0)("ReplyTo").ToString
                                        End If
                                    End If

                                    ' IIf evaluates both branches, which is harmless here because
                                    ' ToString on DBNull gives an empty string; a null reference
                                    ' becomes a single space.
                                    Dim prospectRef As String = IIf(IsDBNull(ProspectArray(0)("ProspectReference")), " ", ProspectArray(0)("ProspectReference").ToString.Trim)
                                    Dim custName As String = IIf(IsDBNull(ProspectArray(0)("CustomerName")), " ", ProspectArray(0)("CustomerName").ToString.Trim)
                                    ' Starts this prospect's report line: reference and address
                                    ' passed to FillStringWithSpaces with 60, then a tab. The
                                    ' error text with 100 and a newline finishes it in both
                                    ' branches, so sent prospects are listed too, with whatever
                                    ' SendMail left in strErrorMessage.
                                    sFailedMessage = sFailedMessage + FillStringWithSpaces(prospectRef + " - " + MailAddressTo, 60) + vbTab

                                    'Email Sending
                                    If SendMail(sEmailBodyEditing, MailAddressTo, sOutgoingMailServer, sEmailAddressFrom, sOwnerReplyTo, strErrorMessage, rbHTML.Checked, bUseEmailAccountAuthenticationSettings) Then
                                        iProspectMailCount += 1
                                        Dim drdsCustomerCommunicationHistory As DataRow = dsCustomerCommunicationHistory.Tables("tblCustomerCommunicationHistory").NewRow
                                        ' ProspectTypeID 1 links the history row to a customer and
                                        ' 2 to a lead; any other value leaves both links unset.
                                        If CampaignArray(0)("ProspectTypeID") = 1 Then
                                            drdsCustomerCommunicationHistory("CustomerID") = CampaignArray(0)("OwnerID")
                                        ElseIf CampaignArray(0)("ProspectTypeID") = 2 Then
                                            drdsCustomerCommunicationHistory("LeadID") = CampaignArray(0)("OwnerID")
                                        End If
                                        drdsCustomerCommunicationHistory("CampaignProspectListID") = CampaignArray(0)("CampaignProspectListID")
                                        ' Text media is recorded as type 1 with a .txt file type,
                                        ' anything else as 2 with .html.
                                        drdsCustomerCommunicationHistory("CommunicationMediaTypeID") = IIf(tCommunicationMediaType = CommunicationMediaType.Text, 1, 2)
                                        ' The merged body is stored as ASCII bytes, so any
                                        ' character outside ASCII is saved as '?'.
                                        drdsCustomerCommunicationHistory("Media") = System.Text.Encoding.ASCII.GetBytes(sEmailBodyEditing)
                                        drdsCustomerCommunicationHistory("SenderAddress") = txtEmailFrom.Text.Trim
                                        drdsCustomerCommunicationHistory("FileType") = IIf(tCommunicationMediaType = CommunicationMediaType.Text, ".txt", ".html")
                                        drdsCustomerCommunicationHistory("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                        ' New history rows are marked unsynchronized (0).
                                        drdsCustomerCommunicationHistory("bSynchronized") = 0
                                        dsCustomerCommunicationHistory.Tables("tblCustomerCommunicationHistory").Rows.Add(drdsCustomerCommunicationHistory)
                                        ' Marks the campaign prospect as handled in memory only;
                                        ' the later Save(False) call runs after these edits.
                                        CampaignArray(0)("bProcessed") = True
                                        CampaignArray(0)("bProcessedUserID") = cSession.LogedInEmployeeID
                                        sFailedMessage = sFailedMessage + FillStringWithSpaces(strErrorMessage, 100) + vbNewLine
                                        sFailedMessages += sFailedMessage
                                    Else
                                        sFailedMessage = sFailedMessage + FillStringWithSpaces(strErrorMessage, 100) + vbNewLine
                                        sFailedMessages += sFailedMessage
                                    End If

                                End If
                            End If
                        Next
                        ' Example: with 3 of 5 prospects sent the text reads like "Mails were
                        ' successfully sent to 3 prospects", followed by one report line per
                        ' attempted prospect.
                        sMessage = Calritro.View.Common.mCommon.TranslateText(sMessage, "") + " " + iProspectMailCount.ToString + " " + Calritro.View.Common.mCommon.TranslateText("prospects", "") + vbNewLine
                        sMessage += sFailedMessages

                        ' The wait cursor is dropped while the modal summary is open and restored
                        ' afterwards for the save steps.
                        Me.Cursor = Cursors.Default
                        Dim frm As New frmWebSaleMessage
                        frm.sText = sMessage
                        frm.CalritroOwner = Me
                        frm.StartPosition = FormStartPosition.CenterScreen
                        frm.ShowDialog()
                        frm.Dispose()
                        Me.Cursor = Cursors.WaitCursor

                        lblProgrssStatus.Text = Calritro.View.Common.mCommon.TranslateText("Saving prospects and comunication history", "")
                        Dim bSaved As Boolean = Common.oWS.SaveCommunicationHistoryForMarketingCampaign(dsCustomerCommunicationHistory, cSession.DealerCode)
                        ' A failed history save stops the handler only when at least one mail went
                        ' out; with zero sends the failure is ignored and the campaign is still
                        ' validated and saved.
                        If Not bSaved AndAlso iProspectMailCount > 0 Then
                            MsgBox("Communication history could not be saved.", MsgBoxStyle.Critical, "calritro connect")
                            Exit Sub
                        End If

                        ' Only a campaign that passes CampaignValidate is switched to Active and
                        ' saved; otherwise the history is already saved but the status change and
                        ' Save(False) are skipped.
                        If CampaignValidate() Then
                            SetStatus = CampaignStatus.Active
                            Save(False)
                            btnNew.Enabled = True
                            btnNewCopy.Enabled = True
                            tcMain.SelectedIndex = 0
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
            bSendingMails = False
            pbEmailSend.Visible = False
            lblProgrssStatus.Visible = False
            lblProgrssStatus.Text = ""
            btnEmailAddField.Enabled = True
            btnEMailAttAdd.Enabled = True
            btnEMailAttRemove.Enabled = True
            btnEmailPreview.Enabled = True
            grbCommunicationMediaType.Enabled = True

            ' Runs after every exit path, so attachment files created for the send are removed
            ' even after an error or a cancelled prompt.
            DeleteAttachments()

        End Try
    End Sub

    ''' <summary>
    ''' Fills the attachment list of whichever tab is selected, mail merge or e-mail, from the
    ''' current rows of tblCampaignAttachment; each item shows the file name and carries
    ''' CampaignAttachmentID in Tag. If neither tab is selected, the items go into the new ListView
    ''' created on the next line, which is not placed on the form, so no visible list changes.
    ''' </summary>
    Private Sub SetCampaignAttachmentListView()
        If dsCampaignAttachment IsNot Nothing AndAlso _
            dsCampaignAttachment.Tables("tblCampaignAttachment") IsNot Nothing Then
            Dim ResultArray() As DataRow
            Dim lv As New ListView
            If tcMain.SelectedTab Is tpMailMerge Then
                lv = lvMailMerge
            ElseIf tcMain.SelectedTab Is tpEmail Then
                lv = lvCampaignAttcahments
            End If
            If lv.Items IsNot Nothing Then
                lv.Items.Clear()
            End If
            ' An empty filter returns every current (non-deleted) row.
            ResultArray = dsCampaignAttachment.Tables("tblCampaignAttachment").Select("", Nothing, DataViewRowState.CurrentRows)
            If ResultArray.Length > 0 Then
                For Each dr1 As DataRow In ResultArray
                    Dim mFileName As String = ""
                    ' A null FileName gives an item with empty text rather than an exception.
                    mFileName = mFileName + IIf(IsDBNull(dr1("FileName")), "", dr1("FileName"))
                    Dim oLVitem As New ListViewItem
                    oLVitem.Text = mFileName
                    oLVitem.Tag = dr1("CampaignAttachmentID")
                    lv.Items.Add(oLVitem)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the field picker with iBuiltQueryID and 1, then inserts each chosen field as " ~Name "
    ''' at the caret, the token format GetOriginalString later replaces.
    ''' </summary>
    Private Sub btnEmailAddField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailAddField.Click
        Try
            Dim frm As New frmProspectDataExport(iBuiltQueryID, 1)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            Dim i As Integer = 0
            If (frm.FieldNames IsNot Nothing AndAlso frm.FieldNames.Length > 0) Then
                For i = 0 To frm.FieldNames.Length - 1
                    ' The caret is captured before Text is reassigned, because assigning Text
                    ' resets the selection.
                    Dim iOldSelectionStart As Integer = txtEmailBody.SelectionStart
                    txtEmailBody.Text = txtEmailBody.Text.Insert(txtEmailBody.SelectionStart, " ~" + frm.FieldNames(i) + " ")
                    ' Moves the caret by the name length plus 2, which lands just after the name
                    ' and before the trailing space. Example: body "Dear " with caret 5 and field
                    ' FirstName (9) becomes "Dear  ~FirstName " with caret 16, so a second field
                    ' goes in before that trailing space.
                    iOldSelectionStart = iOldSelectionStart + (frm.FieldNames(i).Length + 2)
                    txtEmailBody.SelectionStart = iOldSelectionStart
                Next
            End If
            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same prospect rows the send handler would merge and hands them, with the raw
    ''' template, to frmCustomerCommunicationHistoryPreview; nothing is sent or saved.
    ''' </summary>
    Private Sub btnEmailPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailPreview.Click
        Try
            If txtEmailBody.Text.Trim = "" Then
                Exit Sub
            ElseIf tCommunicationMediaType = CommunicationMediaType.None Then
                MsgBox("Please select email type.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            Dim dsCampaignProspectListEmailList As DataSet
            ' Clone copies only the schema, giving an empty tblProspectDetailList to collect
            ' preview rows.
            Dim dsCombinedProspectList As DataSet = dsProspectDetailList.Clone
            dsCampaignProspectListEmailList = Common.oWS.ListCampaignProspectListEmail(iCampaignID, cSession.DealerCode)

            Dim CampaignArray() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(bProcessed,0) = 0", Nothing, DataViewRowState.CurrentRows)
            For Each dRow As DataRow In dsCampaignProspectListEmailList.Tables("tblCampaignProspectListEmail").Rows
                ' Prefers a detail row that has a CustomerAddress and falls back to any row for
                ' the OwnerID.
                Dim ProspectArray() As DataRow = dsProspectDetailList.Tables("tblProspectDetailList").Select("IsNull(CustomerAddress,'') <> '' AND OwnerID =" & dRow("OwnerID"), Nothing, DataViewRowState.CurrentRows)
                If ProspectArray.Length < 1 Then
                    ProspectArray = dsProspectDetailList.Tables("tblProspectDetailList").Select("OwnerID =" & dRow("OwnerID"), Nothing, DataViewRowState.CurrentRows)
                End If
                If ProspectArray.Length > 0 Then
                    Dim CompaignSelect() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CampaignProspectListID = " & dRow("CampaignProspectListID"), Nothing, DataViewRowState.CurrentRows)
                    If CompaignSelect.Length > 0 Then
                        ' As in the send handler, the shared detail row is patched in place, and
                        ' only then are its values copied into the preview table.
                        ProspectArray(0)("TitleName") = dRow("TitleName")
                        ProspectArray(0)("FirstName") = dRow("FirstName")
                        ProspectArray(0)("MiddleName") = dRow("MiddleName")
                        ProspectArray(0)("LastName") = dRow("LastName")
                        ProspectArray(0)("Email") = dRow("Email")
                        ' Rows.Add with ItemArray copies the values into a new row, so the preview
                        ' table holds its own rows; an owner listed twice in the service result is
                        ' added twice.
                        dsCombinedProspectList.Tables("tblProspectDetailList").Rows.Add(ProspectArray(0).ItemArray)
                    End If
                End If
            Next
            ' Sorting through DefaultView and ToTable, then clearing and merging back, leaves the
            ' table's rows in organisation and name order for the preview.
            Dim TempView As DataView = dsCombinedProspectList.Tables("tblProspectDetailList").DefaultView
            TempView.Sort = "OrganisationName,TitleName,FirstName,MiddleName,LastName"
            Dim dtCombinedProspectList As DataTable = TempView.ToTable
            dsCombinedProspectList.Tables("tblProspectDetailList").Clear()
            dsCombinedProspectList.Tables("tblProspectDetailList").Merge(dtCombinedProspectList)

            Dim frm As New frmCustomerCommunicationHistoryPreview(txtEmailBody.Text, dsCombinedProspectList)
            ' CType converts between the two enums by their underlying numeric value.
            frm.SetCommunicationMediaType = CType(tCommunicationMediaType, frmCustomerCommunicationHistoryPreview.CommunicationMediaType)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Replaces each ~Field token in the template with that column's value from dr. Carriage
    ''' returns are first turned into spaces, then the text is split on single spaces. A token whose
    ''' text after its first tilde is a column name of tblProspectDetailList is replaced, keeping
    ''' anything before the tilde, and every output token is followed by one space.
    ''' </summary>
    Private Function GetOriginalString(ByVal dr As DataRow, ByVal sMailTemplate As String) As String
        Dim sFinalEmail As String = ""
        Dim sMerges() As String
        Dim sWords() As String
        Dim strOrganisationName As String = ""
        Dim sTemp As String = ""
        Dim strMessage As String = sMailTemplate
        ' Splitting on vbCr and rejoining with spaces leaves any line feed attached to the start
        ' of the next word, where it survives as a prefix. Example: "Dear ~FirstName," + CRLF +
        ' "Thanks" yields tokens "Dear", "~FirstName,", LF+"Thanks" and an empty one.
        sWords = strMessage.Split(vbCr)
        For Each sWrd As String In sWords
            sTemp = sTemp & sWrd & " "
        Next
        sMailTemplate = sTemp
        sMerges = sMailTemplate.Split(" ") 'email merge fields  are separated from the text
        For Each sMergeWrd As String In sMerges
            If sMergeWrd.Contains("~") = True Then
                Dim iMergeWrdIndex As Integer = sMergeWrd.IndexOf("~")
                ' The field name is everything after the first tilde up to the token's end, so
                ' trailing punctuation is part of it: "~FirstName," looks up "FirstName,", finds
                ' no column and is copied verbatim.
                Dim sMergedField As String = sMergeWrd.Substring(iMergeWrdIndex + 1, (sMergeWrd.Length - 1 - iMergeWrdIndex))
                Dim sPrefix As String = ""
                If iMergeWrdIndex > 0 Then 'adding anything before field name
                    sPrefix = sMergeWrd.Substring(0, iMergeWrdIndex)
                End If
                ' The column is looked up on the shared detail table while the value is read from
                ' dr, so dr must come from a table with the same columns; a null value becomes a
                ' single space.
                If Not dsProspectDetailList.Tables("tblProspectDetailList").Columns(sMergedField) Is Nothing Then
                    sFinalEmail = sFinalEmail + sPrefix + IIf(IsDBNull(dr(sMergedField)), " ", dr(sMergedField).ToString) + " "
                Else
                    sFinalEmail = sFinalEmail + sMergeWrd + " "
                End If
            Else
                ' Ordinary words, and empty tokens from repeated spaces, are copied with a
                ' trailing space, so the result always ends in a space and each CR in the template
                ' becomes a space.
                sFinalEmail = sFinalEmail + sMergeWrd + " "
            End If
        Next
        Return sFinalEmail
    End Function

#End Region

End Class
