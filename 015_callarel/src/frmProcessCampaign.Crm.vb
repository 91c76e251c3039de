' Drives the outbound call screen of a campaign. Load fills the lookups and either fetches the
' campaign's next prospect or reloads a prospect handed in, into shared tables such as
' dtCampaignProspectList, dtContact and dtCallHistory. The user then picks a call result, a
' call-back window, a contact number, a task and a recording. Save checks them, BuildCallData
' turns the screen into a new call row, a new history row and edits to the held prospect row, and
' Save sends their pending changes in one CallSave. bUserEdited tracks unsaved work: it is cleared
' after loading and after a successful save, and it is checked before moving on and before
' closing.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Processing a campaign: the screen's load, its prospect loading, the call record (the chosen
''' call result, its prospect status and call-back window) and its saving (wsMain.CallSave), the
''' checks before a sale, and the handlers of its controls (as frmCustomerCall's).
''' </summary>
Partial Public Class frmProcessCampaign

    ''' <summary>
    ''' Every call built here is saved with this call type.
    ''' </summary>
    Private Const iOutBoundCallTypeID As Integer = 1

#Region "Load and prospects"

    Private Sub frmOutboundCall_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            iLogedInSiteID = cSession.LogedInSiteID
            iLogedInEmployeeID = cSession.LogedInEmployeeID
            ' A step of 0.01 moves the hour.minute boxes one minute at a time. KeepToTime then
            ' carries the value over at 60 minutes.
            NumCallBAckAfter.Increment = 0.01D
            NumCallBackBefore.Increment = 0.01D
            ClearScreen()
            LoadLookUPs()
            DisplayCampaignData()
            ' A prospect handed in (a task) was loaded before ClearScreen dropped it, so it is
            ' fetched again and shown; otherwise the next prospect of the campaign comes when
            ' asked for.
            If iCampaignId > 0 AndAlso Not bLoadedWithSpecificProspect AndAlso bLaodProspectInitially Then
                GetNextProspectToDisplay()
                DisplayProspect()
            ElseIf bLoadedWithSpecificProspect Then
                LoadCampaignAndProspectDetails(iCampaignProspectID)
            End If
            ' Filling the lookups and the prospect raised the edit events: nothing is edited yet.
            bUserEdited = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The campaign prospect given (wsMain.GetNextProspectToCall for that prospect) with its
    ''' details, contacts, sale and call history, shown on the screen.
    ''' </summary>
    Private Sub LoadCampaignAndProspectDetails(ByVal iCampaignProspectListID As Integer)
        ' The prospect's ID is passed to get that prospect instead of the campaign's next one.
        Dim ds As DataSet = oWS.GetNextProspectToCall(iCampaignId, cSession.LogedInSiteID, cSession.LogedInEmployeeID, iCampaignProspectListID, False, cSession.DealerCode)
        If ds Is Nothing Then Exit Sub
        ' Each table is copied so that later edits do not touch the returned data set. A table
        ' missing from the answer leaves the previously held table in place.
        If ds.Tables.Contains("tblCampaignProspectList") Then dtCampaignProspectList = ds.Tables("tblCampaignProspectList").Copy
        If ds.Tables.Contains("tblUserCount") Then dtProspectsCount = ds.Tables("tblUserCount").Copy
        If ds.Tables.Contains("tblProspectDetailList") Then dtProspectDetails = ds.Tables("tblProspectDetailList").Copy
        If ds.Tables.Contains("tblSaleHistory") Then dtSaleHistory = ds.Tables("tblSaleHistory").Copy
        If ds.Tables.Contains("tblCallHistory") Then dtCallHistory = ds.Tables("tblCallHistory").Copy
        If ds.Tables.Contains("tblOpportunity") Then dtOpportunity = ds.Tables("tblOpportunity").Copy
        If ds.Tables.Contains("tblContact") Then
            dtContact = ds.Tables("tblContact").Copy
            ' Takes the distinct combinations of the four listed columns from the contact rows.
            dtContactDistinct = dtContact.DefaultView.ToTable(True, {"ContactID", "CustomerDisplayName", "bDicisionMaker", "bPrimaryContact"})
        End If
        ' The tables are always refreshed, but they are shown only while the form is visible.
        If Me.Visible Then DisplayProspect()
    End Sub

    Private Sub btnGetNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetNext.Click
        Try
            ' Only unsaved edits prompt. Answering No keeps the current prospect and its details.
            If bUserEdited AndAlso mCommon.MsgBox("Current call details have not been saved. Do you want to continue?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.No Then Exit Sub
            GetNextProspectToDisplay()
            DisplayProspect()
            bUserEdited = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Picks the campaign to process (frmCampaignSearchForSetup as a picker).</summary>
    Private Sub btnSelectCampaign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectCampaign.Click
        Dim f As New frmCampaignSearchForSetup(1, False)
        f.SalestarOwner = Me
        f.StartPosition = FormStartPosition.CenterParent
        f.ShowDialog()
        f.Dispose()
        ' The picker is disposed first, but its dtCampaignList field can still be read. An empty
        ' or absent list means nothing was chosen, and the current campaign stays.
        If f.dtCampaignList Is Nothing OrElse f.dtCampaignList.Rows.Count = 0 Then Exit Sub
        ' Only the first chosen campaign is used. The screen is cleared before the new campaign's
        ' data is shown.
        Dim drCampaign As DataRow = f.dtCampaignList.Rows(0)
        CampaignID = CInt(drCampaign("CampaignID"))
        CampaignName = drCampaign("Name").ToString
        If drCampaign.Table.Columns.Contains("CampaignCode") Then CampaignCode = drCampaign("CampaignCode").ToString
        ClearScreen()
        DisplayCampaignData()
    End Sub

    Private Sub lnkCampaignName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkCampaignName.Click
        If iCampaignId <= 0 Then Exit Sub
        Dim f As New frmMarketingCampaign
        f.CampaignID = iCampaignId
        f.SetMode = frmMarketingCampaign.Mode.Display
        f.SalestarOwner = Me
        f.StartPosition = FormStartPosition.CenterParent
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub btnViewCampaignNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewCampaignNote.Click
        Dim f As New frmOutboundCallCampaignNoteView(sCampaignNote)
        f.StartPosition = FormStartPosition.CenterParent
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>The campaign's prospects: all, those processed, those called today.</summary>
    Private Sub lnkProspects_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkProspects.LinkClicked, lnkProcessed.LinkClicked, lnkToday.LinkClicked
        If iCampaignId <= 0 Then Exit Sub
        Dim f As New frmProspect(iCampaignId, sCampaignName)
        f.SalestarOwner = Me
        f.StartPosition = FormStartPosition.CenterParent
        f.ShowDialog()
        f.Dispose()
    End Sub

#End Region

#Region "Call data"

    ''' <summary>The call as the screen holds it, with the chosen result.</summary>
    Private Sub SetCallData()
        ' Without a selected result, 0 is passed as the call result.
        BuildCallData(If(cmbCallResult.SelectedValue Is Nothing, 0, CInt(cmbCallResult.SelectedValue)))
    End Sub

    ''' <summary>The call of a sale made to the prospect: its result is the one whose prospect status is Sold.</summary>
    Private Sub SetCallDataForAutoSave()
        Dim iCallResultID As Integer = 0
        If Not dtCallResult Is Nothing Then
            ' The first call result whose prospect status is Sold is used. When none exists, or
            ' dtCallResult is not loaded, the call is built with result 0.
            Dim dr() As DataRow = dtCallResult.Select("CampaignProspectStatusID =" & ProspectStatus.Sold)
            If dr.Length > 0 Then iCallResultID = CInt(dr(0)("CallResultID"))
        End If
        BuildCallData(iCallResultID)
    End Sub

    ''' <summary>
    ''' The call row (prospect, result, notes, number, call-back window when open, task), its
    ''' communication history entry and the prospect's new status: a prospect to be called back
    ''' stays unprocessed with its call-back window.
    ''' </summary>
    Private Sub BuildCallData(ByVal iCallResultID As Integer)
        ' Only the first row of the prospect list is handled. Without a loaded prospect nothing is
        ' built, and Save then sends nothing new.
        If dtCampaignProspectList Is Nothing OrElse dtCampaignProspectList.Rows.Count = 0 Then Exit Sub
        Dim drProspectList As DataRow = dtCampaignProspectList.Rows(0)
        ' dtCall is replaced on every build, so a row from an earlier build is not kept in it.
        dtCall = oWS.CallList(-1, cSession.DealerCode).Tables("tblCall")
        Dim drCall As DataRow = dtCall.NewRow
        If tProspectType = ProspectType.Customer Then
            drCall("CustomerID") = iCustomerLeadID
        ElseIf tProspectType = ProspectType.Lead Then
            drCall("LeadID") = iCustomerLeadID
        End If
        drCall("CallTypeID") = iOutBoundCallTypeID
        drCall("CallResultID") = iCallResultID
        drCall("CampaignProspectListID") = drProspectList("CampaignProspectListID")
        drCall("Note") = txtNotes.Text.Trim
        ' The phone number is set only when one was typed or chosen.
        If cmbPhoneNumber.Text <> "" Then drCall("PhoneNo") = cmbPhoneNumber.Text.Trim
        ' The call-back window is stored only while the call-back panel is enabled. Each bound is
        ' stored only when its date box is ticked, as a date with the typed time or at midnight.
        If pnlCallBack.Enabled Then
            If dtpCallBackAfterDate.Checked Then drCall("CallBackAfter") = CallBackTime(dtpCallBackAfterDate.Value, chkCallBackAfterTime.Checked, NumCallBAckAfter.Value)
            If dtpCallBackBeforeDate.Checked Then drCall("CallBackBefore") = CallBackTime(dtpCallBackBeforeDate.Value, chkCallBackBeforeTime.Checked, NumCallBackBefore.Value)
        End If
        drCall("SiteID") = cSession.LogedInSiteID
        drCall("EmployeeID") = cSession.LogedInEmployeeID
        drCall("CallDate") = Date.Now
        drCall("CreatedEmployeeID") = cSession.LogedInEmployeeID
        drCall("bCreateTask") = chkCreateTask.Checked
        ' A missing or 0 assignee is stored as DBNull.
        drCall("TaskAssignedTo") = IIf(cmbTaskAssignedTo.SelectedValue Is Nothing OrElse cmbTaskAssignedTo.SelectedValue = 0, DBNull.Value, cmbTaskAssignedTo.SelectedValue)
        dtCall.Rows.Add(drCall)

        dtCustomerCommunicationHistory = oWS.CustomerCommunocationHistoryList(-1, -1, -1, 0, 0, CDate("01/01/1800"), CDate("01/01/1800"), "", 0, cSession.DealerCode, cSession.LogedInEmployeeID).Tables("tblCustomerCommunicationHistory")
        Dim drCCH As DataRow = dtCustomerCommunicationHistory.NewRow
        If tProspectType = ProspectType.Customer Then
            drCCH("CustomerID") = iCustomerLeadID
        ElseIf tProspectType = ProspectType.Lead Then
            drCCH("LeadID") = iCustomerLeadID
        End If
        drCCH("CampaignProspectListID") = drProspectList("CampaignProspectListID")
        drCCH("CreatedEmployeeID") = cSession.LogedInEmployeeID
        drCCH("PhoneNo") = cmbPhoneNumber.Text.Trim
        drCCH("CallResultID") = iCallResultID
        drCCH("Note") = txtNotes.Text.Trim
        ' The contact is set only when one is selected.
        If cmbContact.SelectedIndex >= 0 Then drCCH("ContactID") = cmbContact.SelectedValue
        ' The recording goes with the history entry only when a path is shown and its bytes were
        ' read. .MP3 files, matched in any letter case, get a different media type ID from every
        ' other extension.
        If txtVoiceRecordingPath.Text.Trim.Length > 0 AndAlso Not RecordingfileData Is Nothing Then
            drCCH("Name") = RecordingName
            drCCH("CommunicationMediaTypeID") = If(RecordingExtention.ToUpper = ".MP3", 4, 5)
            drCCH("Media") = RecordingfileData
            drCCH("FileType") = RecordingExtention
        End If
        dtCustomerCommunicationHistory.Rows.Add(drCCH)

        ' The prospect's status comes from the chosen result's CampaignProspectStatusID. It stays
        ' 0 when the result is unknown or the status is DBNull.
        Dim iStatus As Integer = 0
        If Not dtCallResult Is Nothing Then
            Dim drResult() As DataRow = dtCallResult.Select("CallResultID = " & iCallResultID)
            If drResult.Length > 0 AndAlso Not IsDBNull(drResult(0)("CampaignProspectStatusID")) Then iStatus = CInt(drResult(0)("CampaignProspectStatusID"))
        End If
        ' An enabled call-back panel keeps the prospect unprocessed (0), so it can come round
        ' again. Any other result marks it processed (1).
        drProspectList("bProcessed") = If(pnlCallBack.Enabled, 0, 1)
        drProspectList("bProcessedUserID") = cSession.LogedInEmployeeID
        drProspectList("CampaignProspectStatusID") = iStatus
        drProspectList("CallResultID") = iCallResultID
        ' The prospect row takes the call's call-back bounds only where it has those columns and
        ' the call row received a value.
        If drProspectList.Table.Columns.Contains("CallBackAfter") AndAlso Not IsDBNull(drCall("CallBackAfter")) Then drProspectList("CallBackAfter") = drCall("CallBackAfter")
        If drProspectList.Table.Columns.Contains("CallBackBefore") AndAlso Not IsDBNull(drCall("CallBackBefore")) Then drProspectList("CallBackBefore") = drCall("CallBackBefore")
        ' Clearing the processing start time and user releases the prospect from this session.
        ' Timer_Tick then stops updating the title.
        drProspectList("ProcessingStartedTime") = DBNull.Value
        drProspectList("ProcessingUserID") = DBNull.Value
        drProspectList("UpdatedEmployeeID") = cSession.LogedInEmployeeID
    End Sub

    ''' <summary>The date with the hour.minute of the box (9.30 is half past nine), or midnight.</summary>
    Private Shared Function CallBackTime(ByVal dtDate As Date, ByVal bWithTime As Boolean, ByVal decTime As Decimal) As Date
        ' Without a time the result is midnight of the date. With a time, 9.30 adds 9 hours and
        ' CInt(0.30 × 100) = 30 minutes, giving 09:30.
        If Not bWithTime Then Return dtDate.Date
        Return dtDate.Date.AddHours(Decimal.Truncate(decTime)).AddMinutes(CInt((decTime - Decimal.Truncate(decTime)) * 100))
    End Function

    ''' <summary>Sends the call, its history entry and the prospect to the server (wsMain.CallSave).</summary>
    Public Sub Save()
        Dim dsCall As New DataSet
        ' Each table's pending changes are merged into one data set. If none of the three tables
        ' has any changes, no tables are added and nothing is sent.
        For Each dt As DataTable In New DataTable() {dtCall, dtCustomerCommunicationHistory, dtCampaignProspectList}
            If Not dt Is Nothing AndAlso Not dt.GetChanges() Is Nothing Then dsCall.Merge(dt.GetChanges())
        Next
        If dsCall.Tables.Count = 0 Then Exit Sub
        ' A False result throws before AcceptChanges, so the changes stay pending and bUserEdited
        ' stays set.
        If Not oWS.CallSave(dsCall, cSession.DealerCode) Then Throw New ApplicationException("The call could not be saved.")
        For Each dt As DataTable In New DataTable() {dtCall, dtCustomerCommunicationHistory, dtCampaignProspectList}
            If Not dt Is Nothing Then dt.AcceptChanges()
        Next
        bUserEdited = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' 0 counts as no call result.
            If cmbCallResult.SelectedValue Is Nothing OrElse cmbCallResult.SelectedValue = 0 Then
                mCommon.MsgBox("Please select a call result for current call.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            If Not ValidateCallBackTimes() Then Exit Sub
            ' Call-back times are checked before anything is built. A failed check leaves every
            ' table untouched.
            SetCallData()
            Save()
            mCommon.MsgBox("Call details saved.", MsgBoxStyle.Information, "calritro connect")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A call-back window must lie ahead: its after-date not before today (and not today without
    ''' a time), and a before-date only with an after-date, not earlier than it.
    ''' </summary>
    Private Function ValidateCallBackTimes() As Boolean
        If Not pnlCallBack.Enabled Then Return True
        Dim sMessage As String = ""
        ' The checks run in order and only the first failure is reported. An after-date in the
        ' past fails. An after-date of today with a time of 0 fails when no before-date is set. A
        ' before-date needs an after-date and must not be earlier than it, both compared by
        ' CallBackTime.
        If dtpCallBackAfterDate.Checked AndAlso dtpCallBackAfterDate.Value.Date < Date.Today Then
            sMessage = "Please select valid date to callback."
        ElseIf dtpCallBackAfterDate.Checked AndAlso Not dtpCallBackBeforeDate.Checked AndAlso NumCallBAckAfter.Value = 0 AndAlso dtpCallBackAfterDate.Value.Date = Date.Today Then
            sMessage = "Please select valid date to callback."
        ElseIf dtpCallBackBeforeDate.Checked AndAlso Not dtpCallBackAfterDate.Checked Then
            sMessage = "Please select callback after time."
        ElseIf dtpCallBackBeforeDate.Checked AndAlso CallBackTime(dtpCallBackBeforeDate.Value, chkCallBackBeforeTime.Checked, NumCallBackBefore.Value) < CallBackTime(dtpCallBackAfterDate.Value, chkCallBackAfterTime.Checked, NumCallBAckAfter.Value) Then
            sMessage = "Callback before time should be later than the callback after time."
        End If
        If sMessage = "" Then Return True
        MsgBox(sMessage, MsgBoxStyle.Information, "calritro connect")
        Return False
    End Function

#End Region

#Region "Sale checks"

    ''' <summary>Whether some call result stands for a sold prospect.</summary>
    Private Function ProspectSoldStatusAvailable() As Boolean
        ' Reports whether any call result maps to the Sold status, the same lookup
        ' SetCallDataForAutoSave uses to pick the result.
        Return Not dtCallResult Is Nothing AndAlso dtCallResult.Select("CampaignProspectStatusID =" & ProspectStatus.Sold).Length > 0
    End Function

    ''' <summary>Whether the user may sell in the channel the sale button or menu item stands for.</summary>
    Private Function ValidateSender(ByVal sSenderName As String) As Boolean
        Dim bAllowed As Boolean = True
        ' Any other sender name is allowed.
        Select Case sSenderName
            Case "tsmiRetail" : bAllowed = bRetailSalesAllowed
            Case "tsmiCallCentre", "tssbNewSale" : bAllowed = bCallCenterSalesAllowed
            Case "tsmiB2B" : bAllowed = bB2BSalesAllowed
            Case "tsmiDistribution" : bAllowed = bDistributionSalesAllowed
        End Select
        If Not bAllowed Then mCommon.MsgBox("You are not authorised to sell in this channel.", MsgBoxStyle.Information, "calritro connect")
        Return bAllowed
    End Function

    ''' <summary>Whether the site has an active default stock location to sell from.</summary>
    Private Function IsDefaultLocationExist() As Boolean
        Try
            Dim oResult As DataSet = oWS.SiteLocationList(cSession.LogedInSiteID, cSession.DealerCode)
            If oResult.Tables("tblLocation") Is Nothing Then Return False
            ' Both checks must pass, but they may be met by different location rows: some active
            ' location available for sale and some active default location. A missing table or any
            ' exception gives False.
            Return oResult.Tables("tblLocation").Select("IsActive=1 and isAvailableForSale=1").Length > 0 AndAlso oResult.Tables("tblLocation").Select("IsActive=1 and isdefault=1").Length > 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A lead becomes a customer only with the fields a customer needs: the lead opens for them
    ''' (frmLeads from a customer call) and tells whether it was completed.
    ''' </summary>
    Private Function LeadMandetoryFieldValidation() As Boolean
        ' The flag is reset before the dialog, so True can only come from something that sets it
        ' while frmLeads is open.
        bLeadValidated = False
        Dim f As New frmLeads
        f.LeadID = New Integer() {iCustomerLeadID}
        f.FromCustomerCall = True
        f.CalritroOwner = Me
        f.StartPosition = FormStartPosition.CenterScreen
        f.ShowDialog()
        f.Dispose()
        Return bLeadValidated
    End Function

#End Region

#Region "Call back, task, contact and history"

    Private Sub cmbCallResult_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCallResult.SelectedValueChanged
        ' A missing lookup table, no selection, or a non-numeric value (as while the combo is
        ' being bound) is ignored.
        If dtCallResult Is Nothing OrElse cmbCallResult.SelectedValue Is Nothing OrElse Not IsNumeric(cmbCallResult.SelectedValue) Then Exit Sub
        Dim dr() As DataRow = dtCallResult.Select("CallResultID =" & cmbCallResult.SelectedValue)
        ' Only a status above -1 is passed to SetProspectStatus. Any selected value still marks
        ' the call as edited.
        If dr.Length > 0 AndAlso Not IsDBNull(dr(0)("CampaignProspectStatusID")) AndAlso dr(0)("CampaignProspectStatusID") > -1 Then
            SetProspectStatus = CShort(dr(0)("CampaignProspectStatusID"))
        End If
        bUserEdited = True
    End Sub

    ''' <summary>A call back may come with a task; a result that sells is only set by a sale.</summary>
    Private Sub cmbCallResult_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCallResult.SelectedIndexChanged
        If dtCallResult Is Nothing OrElse cmbCallResult.SelectedValue Is Nothing OrElse Not IsNumeric(cmbCallResult.SelectedValue) Then Exit Sub
        Dim drResults() As DataRow = dtCallResult.Select("CallResultID=" & cmbCallResult.SelectedValue)
        If drResults.Length = 0 OrElse IsDBNull(drResults(0)("CampaignProspectStatusID")) Then Exit Sub
        ' A task can only be created for a result whose status is CallBack. Any other result
        ' unticks the task box.
        chkCreateTask.Enabled = (drResults(0)("CampaignProspectStatusID") = ProspectStatus.CallBack)
        If Not chkCreateTask.Enabled Then chkCreateTask.Checked = False
        ' A Sold result is rejected by setting index 0, which raises these handlers again for the
        ' first item.
        If drResults(0)("CampaignProspectStatusID") = ProspectStatus.Sold Then
            MsgBox("Call result cannot set to this status without generating a sale to the prospect.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
            cmbCallResult.SelectedIndex = 0
        End If
    End Sub

    Private Sub chkCreateTask_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCreateTask.CheckedChanged
        ' The assignee can be changed only with the permission checked here. Otherwise, once a
        ' task is ticked, the assignee is fixed to the logged-in employee.
        cmbTaskAssignedTo.Enabled = chkCreateTask.Checked AndAlso mCommon.EmployeeAccessPermited(1116, False)
        If chkCreateTask.Checked AndAlso Not cmbTaskAssignedTo.Enabled AndAlso cmbTaskAssignedTo.Items.Count > 0 Then cmbTaskAssignedTo.SelectedValue = cSession.LogedInEmployeeID
    End Sub

    ''' <summary>A call-back panel that is closed holds no window.</summary>
    Private Sub pnlCallBack_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlCallBack.EnabledChanged
        ' Unticking every date and time box means BuildCallData stores no window even if the panel
        ' is enabled again later.
        If Not pnlCallBack.Enabled Then
            dtpCallBackAfterDate.Checked = False
            dtpCallBackBeforeDate.Checked = False
            chkCallBackAfterTime.Checked = False
            chkCallBackBeforeTime.Checked = False
        End If
    End Sub

    ''' <summary>The hour.minute boxes keep to 0.00 - 23.59, minutes rolling over at 60.</summary>
    Private Sub NumCallBAckAfter_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumCallBAckAfter.ValueChanged
        dPreviousCallBackAfterVal = KeepToTime(NumCallBAckAfter, dPreviousCallBackAfterVal)
    End Sub

    Private Sub NumCallBackBefore_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumCallBackBefore.ValueChanged
        dPreviousCallBackBeforeVal = KeepToTime(NumCallBackBefore, dPreviousCallBackBeforeVal)
    End Sub

    ''' <summary>
    ''' Keeps the value within 0 to 23.59. A fraction above .59 shows the minute step passed 59:
    ''' going up from 9.59 to 9.60 rolls on to 10, and going down from 10.00 to 9.99 settles on
    ''' 9.59. The returned value becomes the previous value for the next comparison.
    ''' </summary>
    Private Function KeepToTime(ByVal num As NumericUpDown, ByVal decPrevious As Decimal) As Decimal
        If num.Value < 0 Then num.Value = 0
        If num.Value > 23.59D Then num.Value = 23.59D
        If num.Value - Math.Truncate(num.Value) > 0.59D Then
            num.Value = If(num.Value > decPrevious, Math.Truncate(num.Value) + 1, Math.Truncate(num.Value) + 0.59D)
        End If
        bUserEdited = True
        Return num.Value
    End Function

    ''' <summary>The numbers of the chosen contact (decision makers only when asked).</summary>
    Private Sub cmbContact_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbContact.SelectedIndexChanged
        If cmbContact.DataSource Is Nothing OrElse dtContact Is Nothing OrElse cmbContact.SelectedValue Is Nothing Then Exit Sub
        Dim dv As DataView = dtContact.DefaultView
        ' The filter compares ContactID as text and leaves out numbers flagged with
        ' bPreferenceService. With the box ticked, only decision makers' and primary contacts'
        ' numbers remain.
        dv.RowFilter = "ContactID = '" & cmbContact.SelectedValue.ToString & "' AND bPreferenceService = 0 " & If(chkDecisionMakersContactsOnly.Checked, " AND (bDicisionMaker = 1 OR bPrimaryContact = 1)", "")
        cmbPhoneNumber.DisplayMember = "CommunicationData"
        cmbPhoneNumber.ValueMember = "ContactCommunicationID"
        cmbPhoneNumber.DataSource = dv
    End Sub

    Private Sub btnBrowseVoiceRecording_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseVoiceRecording.Click
        Dim ofd As New OpenFileDialog With {.Filter = "Audio Files (*.mp3;*.wav)|*.mp3;*.wav"}
        ' A cancelled dialog, or a file that no longer exists, keeps the recording chosen before.
        If ofd.ShowDialog() <> Windows.Forms.DialogResult.OK OrElse Not IO.File.Exists(ofd.FileName) Then Exit Sub
        Dim fInfo As New IO.FileInfo(ofd.FileName)
        RecordingName = IO.Path.GetFileNameWithoutExtension(fInfo.Name)
        RecordingExtention = fInfo.Extension
        ' The whole file is read into memory here. BuildCallData attaches these bytes only while
        ' the path box is not empty.
        RecordingfileData = IO.File.ReadAllBytes(fInfo.FullName)
        txtVoiceRecordingPath.Text = fInfo.FullName
    End Sub

    ''' <summary>A call received from the prospect (frmCustomerCall).</summary>
    Private Sub btnCusReciveCall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCusReciveCall.Click
        ' The prospect type is mapped onto frmCustomerCall's own enum, and any type other than
        ' Lead is passed as Customer.
        Dim f As New frmCustomerCall(False, If(tProspectType = ProspectType.Lead, frmCustomerCall.ProspectType.Lead, frmCustomerCall.ProspectType.Customer), iCustomerLeadID, iCampaignId)
        f.SalestarOwner = Me
        f.StartPosition = FormStartPosition.CenterScreen
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>The prospect itself: the lead, or the customer.</summary>
    Private Sub lnkCustomerName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkCustomerName.Click
        If iCustomerLeadID <= 0 Then Exit Sub
        If tProspectType = ProspectType.Lead Then
            Dim f As New frmLeads
            f.LeadID = New Integer() {iCustomerLeadID}
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.ShowDialog()
            f.Dispose()
        Else
            ' Every prospect type other than Lead opens through the company link handler.
            lnkCompany_Click(sender, e)
        End If
    End Sub

    Private Sub lnkTask_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkTask.Click
        Dim f As New frmTasks
        f.SalestarOwner = Me
        f.StartPosition = FormStartPosition.CenterScreen
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub dgvCallHistory_CellMouseEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvCallHistory.CellMouseEnter
        ' The hand cursor appears only over the img column. Leaving any cell restores the default
        ' cursor.
        If e.ColumnIndex >= 0 AndAlso dgvCallHistory.Columns(e.ColumnIndex).Name = "img" Then Me.Cursor = Cursors.Hand
    End Sub

    Private Sub dgvCallHistory_CellMouseLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvCallHistory.CellMouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>The play icon of a call opens its recordings.</summary>
    Private Sub dgvCallHistory_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvCallHistory.CellContentClick
        ' Only clicks on the img column of a data row open the player. Without a numeric CallID,
        ' the player opens with no call set.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse dgvCallHistory.Columns(e.ColumnIndex).Name <> "img" Then Exit Sub
        Dim f As New frmAudioPlayView
        If dgvCallHistory.Columns.Contains("CallID") AndAlso IsNumeric(dgvCallHistory.Rows(e.RowIndex).Cells("CallID").Value) Then f.CallID = CInt(dgvCallHistory.Rows(e.RowIndex).Cells("CallID").Value)
        f.StartPosition = FormStartPosition.CenterScreen
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub dgvCallHistory_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvCallHistory.DataError
        ' Grid data errors are swallowed so that bad cell values do not raise exception dialogs.
        e.ThrowException = False
    End Sub

    Private Sub dgvCallHistory_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCallHistory.Sorted
        dgvCallHistory.ClearSelection()
    End Sub

    ''' <summary>Allocation to the originating site: the prospect is only passed on with "Yes".</summary>
    Private Sub rbNo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbNo.CheckedChanged
        ' Choosing No disables the allocation tab. Yes, or neither option, leaves it enabled.
        tpAllocateToOriginatingSite.Enabled = Not rbNo.Checked
    End Sub

    Private Sub tpAllocateToOriginatingSite_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpAllocateToOriginatingSite.Enter
        ' Entering the tab with neither option chosen selects No, which then disables the tab.
        If Not rbYes.Checked AndAlso Not rbNo.Checked Then rbNo.Checked = True
    End Sub

    ''' <summary>While a prospect is held, the time it has been worked on is shown in the title.</summary>
    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer.Tick
        If dtCampaignProspectList Is Nothing OrElse dtCampaignProspectList.Rows.Count = 0 OrElse Not dtCampaignProspectList.Columns.Contains("ProcessingStartedTime") OrElse IsDBNull(dtCampaignProspectList.Rows(0)("ProcessingStartedTime")) Then Exit Sub
        Dim tsHeld As TimeSpan = Date.Now - CDate(dtCampaignProspectList.Rows(0)("ProcessingStartedTime"))
        ' Minutes are rounded by CInt to the nearest even number at halves, so 150 seconds (2.5)
        ' shows 2 min. A start time in the future shows 0.
        Me.Text = sCampaignName & " - " & Format(Math.Max(0, CInt(tsHeld.TotalMinutes)), "0") & " min"
    End Sub

    ''' <summary>Unsaved call details are asked about before the screen closes.</summary>
    Private Sub frmProcessCampaign_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close with unsaved edits asks for confirmation. Other close reasons, such as
        ' closing by code, close without asking.
        If bUserEdited AndAlso e.CloseReason = CloseReason.UserClosing Then
            If mCommon.MsgBox("Current call details have not been saved. Do you want to close?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.No Then e.Cancel = True
        End If
    End Sub

#End Region

End Class
