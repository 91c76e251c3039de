Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The call screen's call record: the call and its communication history built from the screen
''' (SetCallData), and their saving with the campaign prospect they worked (Save, wsMain.CallSave).
''' </summary>
Partial Public Class frmCustomerCall

    ''' <summary>The states of a campaign prospect SetProspectStatus tells apart.</summary>
    Enum Campaignstatus As Short
        InProgress = 1
        NoResponse = 2
        Accepted = 3
        NotInterested = 4
        UnQualified = 5
        Approved = 6
        Assigned = 7
        Logged = 8
    End Enum

    ''' <summary>
    ''' The call as the screen holds it: who was called, the chosen result, notes, number, the
    ''' call-back window when one is open, and the task; its communication history entry; and, for
    ''' a campaign call, the prospect's new status (its result's prospect status).
    ''' </summary>
    Private Sub SetCallData()
        Dim iCallResultID As Integer = If(cmbCallResult.SelectedValue Is Nothing, 0, CInt(cmbCallResult.SelectedValue))
        dtCall = Common.oWS.CallList(-1, cSession.DealerCode).Tables("tblCall")
        Dim drCall As DataRow = dtCall.NewRow
        If tProspectType = ProspectType.Customer Then
            drCall("CustomerID") = iCustomerLeadID
        ElseIf tProspectType = ProspectType.Lead Then
            drCall("LeadID") = iCustomerLeadID
        End If
        drCall("CallTypeID") = cmbCallType.SelectedValue
        drCall("CallResultID") = iCallResultID
        drCall("Note") = txtNotes.Text.Trim
        If cmbPhoneNumber.Text <> "" Then drCall("PhoneNo") = cmbPhoneNumber.Text.Trim
        If pnlCallBack.Enabled Then
            If dtpCallBackAfterDate.Checked Then drCall("CallBackAfter") = CallBackTime(dtpCallBackAfterDate.Value, chkCallBackAfterTime.Checked, NumCallBAckAfter.Value)
            If dtpCallBackBeforeDate.Checked Then drCall("CallBackBefore") = CallBackTime(dtpCallBackBeforeDate.Value, chkCallBackBeforeTime.Checked, NumCallBackBefore.Value)
        End If
        drCall("SiteID") = cSession.LogedInSiteID
        drCall("EmployeeID") = cSession.LogedInEmployeeID
        drCall("CallDate") = Date.Now
        drCall("CreatedEmployeeID") = cSession.LogedInEmployeeID
        drCall("bCreateTask") = chkCreateTask.Checked
        drCall("TaskAssignedTo") = IIf(cmbTaskAssignedTo.SelectedValue Is Nothing OrElse cmbTaskAssignedTo.SelectedValue = 0, DBNull.Value, cmbTaskAssignedTo.SelectedValue)

        Dim drProspectList As DataRow = Nothing
        If Not cboCampaignCode.SelectedValue Is Nothing AndAlso cboCampaignCode.SelectedValue > 0 AndAlso Not dtCampaignProspectList Is Nothing Then
            Dim dr() As DataRow = dtCampaignProspectList.Select("CampaignID =" & cboCampaignCode.SelectedValue, Nothing, DataViewRowState.CurrentRows)
            If dr.Length > 0 Then drProspectList = dr(0)
        End If
        If Not drProspectList Is Nothing Then drCall("CampaignProspectListID") = drProspectList("CampaignProspectListID")
        dtCall.Rows.Add(drCall)

        dtCustomerCommunicationHistory = Common.oWS.CustomerCommunocationHistoryList(-1, -1, -1, 0, 0, CDate("01/01/1800"), CDate("01/01/1800"), "", 0, cSession.DealerCode, cSession.LogedInEmployeeID).Tables("tblCustomerCommunicationHistory")
        Dim drCCH As DataRow = dtCustomerCommunicationHistory.NewRow
        If tProspectType = ProspectType.Customer Then
            drCCH("CustomerID") = iCustomerLeadID
        ElseIf tProspectType = ProspectType.Lead Then
            drCCH("LeadID") = iCustomerLeadID
        End If
        If Not drProspectList Is Nothing Then drCCH("CampaignProspectListID") = drProspectList("CampaignProspectListID")
        drCCH("CreatedEmployeeID") = cSession.LogedInEmployeeID
        drCCH("PhoneNo") = cmbPhoneNumber.Text.Trim
        drCCH("CallResultID") = iCallResultID
        drCCH("Note") = txtNotes.Text.Trim
        If cmbContact.SelectedIndex >= 0 Then drCCH("ContactID") = cmbContact.SelectedValue
        dtCustomerCommunicationHistory.Rows.Add(drCCH)

        If Not drProspectList Is Nothing Then
            Dim iStatus As Integer = 0
            If Not dtCallResult Is Nothing Then
                Dim drResult() As DataRow = dtCallResult.Select("CallResultID = " & iCallResultID)
                If drResult.Length > 0 AndAlso Not IsDBNull(drResult(0)("CampaignProspectStatusID")) Then iStatus = CInt(drResult(0)("CampaignProspectStatusID"))
            End If
            ' A prospect to be called back stays to be processed.
            drProspectList("bProcessed") = If(pnlCallBack.Enabled, 0, 1)
            drProspectList("bProcessedUserID") = cSession.LogedInEmployeeID
            drProspectList("CampaignProspectStatusID") = iStatus
            drProspectList("CallResultID") = iCallResultID
            drProspectList("ProcessingStartedTime") = DBNull.Value
            drProspectList("ProcessingUserID") = DBNull.Value
            drProspectList("UpdatedEmployeeID") = cSession.LogedInEmployeeID
        End If
    End Sub

    ''' <summary>The date with the hour.minute of the box (9.30 is half past nine), or midnight.</summary>
    Private Shared Function CallBackTime(ByVal dtDate As Date, ByVal bWithTime As Boolean, ByVal decTime As Decimal) As Date
        If Not bWithTime Then Return dtDate.Date
        Return dtDate.Date.AddHours(Decimal.Truncate(decTime)).AddMinutes(CInt((decTime - Decimal.Truncate(decTime)) * 100))
    End Function

    ''' <summary>
    ''' Sends the call, its communication history and the changed campaign prospect to the server
    ''' (wsMain.CallSave); the screen then holds them as saved.
    ''' </summary>
    Private Sub Save()
        Dim dsCall As New DataSet
        For Each dt As DataTable In New DataTable() {dtCall, dtCustomerCommunicationHistory, dtCampaignProspectList}
            If Not dt Is Nothing AndAlso Not dt.GetChanges() Is Nothing Then dsCall.Merge(dt.GetChanges())
        Next
        If dsCall.Tables.Count = 0 Then Exit Sub
        If Not Common.oWS.CallSave(dsCall, cSession.DealerCode) Then Throw New ApplicationException("The call could not be saved.")
        For Each dt As DataTable In New DataTable() {dtCall, dtCustomerCommunicationHistory, dtCampaignProspectList}
            If Not dt Is Nothing Then dt.AcceptChanges()
        Next
        bUserEdited = False
    End Sub

End Class
