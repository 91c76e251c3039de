' Partial form code for recording a customer or lead call: it checks callback dates, decides which
' sales menus and channels the user can reach, fills the campaign, contact and phone lists, and
' saves a call marked as sold. SetCampaignDropDown fills dtCampaignProspectList, which
' CallDataAutoSave later reads to find the prospect-list row for the chosen campaign. The contact
' check box rebinds cmbContact, and a change of contact refilters cmbPhoneNumber. CallDataAutoSave
' adds rows to dtCall and dtCustomerCommunicationHistory and updates the prospect-list row, then
' hands them all to Save in one step.
Option Compare Text

#Region "Imports"

Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.cSession
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Management

#End Region

Partial Public Class frmCustomerCall
    Inherits callarel.frmBase

#Region "Methods"

    ''' <summary>
    ''' Returns True only when the logged-in site's location table has at least one active location
    ''' available for sale and at least one active default location. These two tests use separate
    ''' Selects, so they can be met by different rows. A missing table gives False, and so does any
    ''' exception from the service call.
    ''' </summary>
    Private Function IsDefaultLocationExist() As Boolean
        Dim dr() As DataRow
        Dim oResult As DataSet
        Try
            oResult = Common.oWS.SiteLocationList(cSession.LogedInSiteID, cSession.DealerCode)
            If Not oResult.Tables("tblLocation") Is Nothing Then
                ' A site with no active sellable location returns False before the
                ' default-location test runs.
                dr = oResult.Tables("tblLocation").Select("IsActive=1 and isAvailableForSale=1")
                If dr.Length > 0 Then
                    dr = oResult.Tables("tblLocation").Select("IsActive=1 and isdefault=1")
                    If dr.Length > 0 Then
                        Return True
                    End If
                End If

            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Starts at True and returns False at the first failed check, after showing one message.
    ''' Nothing is checked while the callback panel is disabled. Time spinners encode the time as
    ''' hours.minutes, so 14.30 becomes 14:30.
    ''' </summary>
    Private Function ValidateCallBackTimes() As Boolean
        ValidateCallBackTimes = True
        Dim CallBackAfter As DateTime
        Dim CallBackBefore As DateTime
        If pnlCallBack.Enabled = True Then
            ' A callback-after date with no before date and a zero time is rejected only when that
            ' date is today.
            If dtpCallBackAfterDate.Checked = True AndAlso dtpCallBackBeforeDate.Checked = False AndAlso NumCallBAckAfter.Value = 0 Then
                If New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0) = New DateTime(dtpCallBackAfterDate.Value.Year, dtpCallBackAfterDate.Value.Month, dtpCallBackAfterDate.Value.Day) Then
                    MsgBox("Please select valid date to callback.", MsgBoxStyle.Information, "calritro connect")
                    ValidateCallBackTimes = False
                    Exit Function
                End If
            End If
            ' This test looks at the after-date picker's value even when that picker is unchecked,
            ' so an unchecked picker holding a past date still fails here.
            If New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0) > New DateTime(dtpCallBackAfterDate.Value.Year, dtpCallBackAfterDate.Value.Month, dtpCallBackAfterDate.Value.Day) Then
                MsgBox("Please select valid date to callback.", MsgBoxStyle.Information, "calritro connect")
                ValidateCallBackTimes = False
                Exit Function
            End If
            ' A before bound needs an after bound: a before date alone is rejected.
            If dtpCallBackBeforeDate.Checked = True AndAlso dtpCallBackAfterDate.Checked = False Then
                MsgBox("Please select callback after time.", MsgBoxStyle.Information, "calritro connect")
                ValidateCallBackTimes = False
                Exit Function
            End If
            If dtpCallBackBeforeDate.Checked = True AndAlso dtpCallBackAfterDate.Checked = True Then

                If dtpCallBackAfterDate.Checked = True AndAlso chkCallBackAfterTime.Checked = True Then
                    ' Hour is the whole part of the spinner and minute is the fraction times 100.
                    ' For example, 9.45 gives 9 and 45, so the result is 09:45 on the chosen date.
                    CallBackAfter = New DateTime(dtpCallBackAfterDate.Value.Year, dtpCallBackAfterDate.Value.Month, dtpCallBackAfterDate.Value.Day, Convert.ToInt32(Decimal.Truncate(NumCallBAckAfter.Value)), CInt((NumCallBAckAfter.Value - Decimal.Truncate(NumCallBAckAfter.Value)) * 100), 0)
                ElseIf dtpCallBackAfterDate.Checked = True AndAlso chkCallBackAfterTime.Checked = False Then
                    ' With the time box unchecked, the bound falls at midnight at the start of the
                    ' chosen day.
                    CallBackAfter = New DateTime(dtpCallBackAfterDate.Value.Year, dtpCallBackAfterDate.Value.Month, dtpCallBackAfterDate.Value.Day, 0, 0, 0)
                End If
                If dtpCallBackBeforeDate.Checked = True AndAlso chkCallBackBeforeTime.Checked = True Then
                    CallBackBefore = New DateTime(dtpCallBackBeforeDate.Value.Year, dtpCallBackBeforeDate.Value.Month, dtpCallBackBeforeDate.Value.Day, Convert.ToInt32(Decimal.Truncate(NumCallBackBefore.Value)), CInt((NumCallBackBefore.Value - Decimal.Truncate(NumCallBackBefore.Value)) * 100), 0)
                ElseIf dtpCallBackBeforeDate.Checked = True AndAlso chkCallBackBeforeTime.Checked = False Then
                    CallBackBefore = New DateTime(dtpCallBackBeforeDate.Value.Year, dtpCallBackBeforeDate.Value.Month, dtpCallBackBeforeDate.Value.Day, 0, 0, 0)
                End If
                If CallBackAfter <> Nothing AndAlso CallBackBefore <> Nothing Then
                    ' Same day, after 14.30 and before 9.00 gives 14:30 > 09:00, so this is
                    ' rejected. Equal bounds pass.
                    If CallBackAfter > CallBackBefore Then
                        MsgBox("Callback date or time is invalid.", MsgBoxStyle.Information, "calritro connect")
                        ValidateCallBackTimes = False
                        Exit Function
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Looks for a form of this name among the forms owned by this form, by its owner, and by up to
    ''' two further CalritroOwner levels. Option Compare Text makes the name match case-insensitive.
    ''' If this form has no CalritroOwner, the lookup fails and False is returned.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        ' Any failure along the owner chain, such as an owner that is not a frmBase, ends in False
        ' rather than an error.
        Try
            Dim childForm As Form

            For Each childForm In Me.OwnedForms
                If FormName = childForm.Name Then Return True
            Next

            For Each childForm In Me.CalritroOwner.OwnedForms
                If FormName = childForm.Name Then Return True
            Next

            If Not DirectCast(Me.CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                For Each childForm In DirectCast(Me.CalritroOwner, frmBase).CalritroOwner.OwnedForms
                    If FormName = childForm.Name Then Return True
                Next
            End If

            ' The outer cast runs before the Nothing test, so this line needs the owner's owner to
            ' be set. When it is Nothing, the catch block returns False.
            If Not DirectCast(DirectCast(Me.CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                For Each childForm In DirectCast(DirectCast(Me.CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner.OwnedForms
                    If FormName = childForm.Name Then Return True
                Next
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each menu item must pass two gates: the employee permission stored in the b...Allowed
    ''' fields, and the channel's presence in the session channel list. The channel gate can only
    ''' hide an item that the permission left visible.
    ''' </summary>
    Private Sub SetSalesButtons()
        bCallCenterSalesAllowed = EmployeeAccessPermited(119, False)
        bB2BSalesAllowed = EmployeeAccessPermited(121, False)
        bDistributionSalesAllowed = EmployeeAccessPermited(122, False)
        bRetailSalesAllowed = EmployeeAccessPermited(38, False)
        tsmiCallCentre.Visible = bCallCenterSalesAllowed
        tsmiB2B.Visible = bB2BSalesAllowed
        tsmiDistribution.Visible = bDistributionSalesAllowed
        tsmiRetail.Visible = bRetailSalesAllowed

        ' When the session has no channel list or no tblChannel table, visibility rests on
        ' permissions alone.
        Dim oChannelDs As DataSet = cSession.ChannelList
        If oChannelDs IsNot Nothing AndAlso oChannelDs.Tables("tblChannel") IsNot Nothing Then
            ' Channel IDs map to menus as follows: 1 to Retail, 2 to Call Centre, 3 to B2B and 4
            ' to Distribution.
            If oChannelDs.Tables("tblChannel").Select("ChannelID=1").Length = 0 Then
                tsmiRetail.Visible = False
            End If
            If oChannelDs.Tables("tblChannel").Select("ChannelID=2").Length = 0 Then
                tsmiCallCentre.Visible = False
            End If
            If oChannelDs.Tables("tblChannel").Select("ChannelID=3").Length = 0 Then
                tsmiB2B.Visible = False
            End If
            If oChannelDs.Tables("tblChannel").Select("ChannelID=4").Length = 0 Then
                tsmiDistribution.Visible = False
            End If
        End If
        ' The tool strip container is hidden only when both call-centre and B2B permissions are
        ' missing. The distribution and retail permissions do not count here.
        If Not (bCallCenterSalesAllowed OrElse bB2BSalesAllowed) Then
            ToolStripContainer1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the first row only, so dtProspectDetails must hold at least one row or this throws.
    ''' The prospect box shows the name followed by the reference in brackets, for example "X (R1)".
    ''' </summary>
    Private Sub LoadLeadData()
        txtProspect.Text = dtProspectDetails.Rows(0)("CustomerDisplayName").ToString + " (" + dtProspectDetails.Rows(0)("Reference").ToString + ")"
        lblPhone.Text = dtProspectDetails.Rows(0)("Phone").ToString
        lblMobile.Text = dtProspectDetails.Rows(0)("Mobile").ToString
    End Sub

    ''' <summary>
    ''' True when the first table returned for this site, channel and dealer holds at least one row
    ''' with bActive true. A null dataset or table gives False, and a service error is shown to the
    ''' user before False is returned.
    ''' </summary>
    Private Function CheckChannelSitePermission(ByVal ChannelID As Integer) As Boolean
        Try
            Dim dsChannel As DataSet = Common.oWS.SiteChannelList(cSession.LogedInSiteID, ChannelID, cSession.DealerCode)
            If dsChannel Is Nothing Then Return False
            If dsChannel.Tables(0) Is Nothing Then Return False
            If dsChannel.Tables(0).Select("bActive = True").Length > 0 Then Return True
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the current call as a sale. Returns True only after Save has run. It returns False
    ''' with nothing written when there is no prospect list, no selected call result, or no
    ''' prospect-list row for the selected campaign. Exceptions are rethrown to the caller.
    ''' </summary>
    Private Function CallDataAutoSave() As Boolean
        Try
            CallDataAutoSave = False
            If Not (dtCampaignProspectList Is Nothing OrElse dtCampaignProspectList.Rows.Count <= 0) Then
                Dim drCall As DataRow
                Dim drProspectList As DataRow
                If Not (cmbCallResult Is Nothing OrElse cmbCallResult.SelectedValue Is Nothing) Then
                    ' The fetched call table is used here only to create and add the new row. Save
                    ' is called at the end to persist it.
                    dtCall = Common.oWS.CallList(-1, cSession.DealerCode).Tables("tblCall")
                    drCall = dtCall.NewRow
                    ' A campaign value of 0 is the "<<Not Set>>" row added by SetCampaignDropDown,
                    ' so it never matches a prospect-list row.
                    If (Not (cboCampaignCode.SelectedValue Is Nothing) AndAlso cboCampaignCode.SelectedValue > 0 AndAlso Not (dtCampaignProspectList Is Nothing)) Then
                        Dim intCampaignID As Integer
                        intCampaignID = cboCampaignCode.SelectedValue
                        ' Reads the unmodified table kept by SetCampaignDropDown, and takes the
                        ' first current row for the campaign.
                        Dim dr() As DataRow = dtCampaignProspectList.Select("CampaignID =" & intCampaignID, Nothing, DataViewRowState.CurrentRows)
                        If dr.Length > 0 Then
                            drProspectList = dr(0)
                        End If
                    End If
                    If Not drProspectList Is Nothing Then
                        ' Only one of CustomerID or LeadID is set, chosen by tProspectType. Any
                        ' other prospect type leaves both empty.
                        If tProspectType = ProspectType.Customer Then
                            drCall("CustomerID") = iCustomerLeadID
                        ElseIf tProspectType = ProspectType.Lead Then
                            drCall("LeadID") = iCustomerLeadID
                        End If
                        drCall("CallTypeID") = cmbCallType.SelectedValue
                        If Not (dtCallResult Is Nothing OrElse dtCallResult.Rows.Count <= 0) Then
                            ' The call result is the first dtCallResult row mapped to the Sold
                            ' status, not the value chosen in cmbCallResult. When there is no such
                            ' row, 0 is stored.
                            Dim dr() As DataRow = dtCallResult.Select("CampaignProspectStatusID =" & ProspectStatus.Sold)
                            If dr.Length > 0 Then
                                drCall("CallResultID") = dr(0)("CallResultID")
                            Else
                                drCall("CallResultID") = 0
                            End If
                        Else
                            drCall("CallResultID") = 0
                        End If

                        drCall("CampaignProspectListID") = drProspectList("CampaignProspectListID")
                        drCall("Note") = txtNotes.Text.Trim
                        If Not (cmbPhoneNumber Is Nothing OrElse cmbPhoneNumber.Text = "") Then
                            drCall("PhoneNo") = cmbPhoneNumber.Text.Trim
                        End If
                        ' Each callback bound is written only when its date picker is checked,
                        ' using the same hours.minutes encoding that ValidateCallBackTimes checks.
                        ' An unchecked picker leaves the column unset.
                        If pnlCallBack.Enabled = True Then
                            Dim CallBackBefore As DateTime
                            Dim CallBackAfter As DateTime
                            If dtpCallBackAfterDate.Checked = True AndAlso chkCallBackAfterTime.Checked = True Then
                                CallBackAfter = New DateTime(dtpCallBackAfterDate.Value.Year, dtpCallBackAfterDate.Value.Month, dtpCallBackAfterDate.Value.Day, Convert.ToInt32(Decimal.Truncate(NumCallBAckAfter.Value)), CInt((NumCallBAckAfter.Value - Decimal.Truncate(NumCallBAckAfter.Value)) * 100), 0)
                                drCall("CallBackAfter") = CallBackAfter
                            ElseIf dtpCallBackAfterDate.Checked = True AndAlso chkCallBackAfterTime.Checked = False Then
                                CallBackAfter = New DateTime(dtpCallBackAfterDate.Value.Year, dtpCallBackAfterDate.Value.Month, dtpCallBackAfterDate.Value.Day, 0, 0, 0)
                                drCall("CallBackAfter") = CallBackAfter
                            End If
                            If dtpCallBackBeforeDate.Checked = True AndAlso chkCallBackBeforeTime.Checked = True Then
                                CallBackBefore = New DateTime(dtpCallBackBeforeDate.Value.Year, dtpCallBackBeforeDate.Value.Month, dtpCallBackBeforeDate.Value.Day, Convert.ToInt32(Decimal.Truncate(NumCallBackBefore.Value)), CInt((NumCallBackBefore.Value - Decimal.Truncate(NumCallBackBefore.Value)) * 100), 0)
                                drCall("CallBackBefore") = CallBackBefore
                            ElseIf dtpCallBackBeforeDate.Checked = True AndAlso chkCallBackBeforeTime.Checked = False Then
                                CallBackBefore = New DateTime(dtpCallBackBeforeDate.Value.Year, dtpCallBackBeforeDate.Value.Month, dtpCallBackBeforeDate.Value.Day, 0, 0, 0)
                                drCall("CallBackBefore") = CallBackBefore
                            End If

                        End If
                        drCall("SiteID") = cSession.LogedInSiteID
                        drCall("EmployeeID") = cSession.LogedInEmployeeID
                        drCall("CallDate") = Date.Now
                        drCall("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        drCall("bCreateTask") = chkCreateTask.Checked
                        ' A task assignee value of 0 is stored as a database null.
                        drCall("TaskAssignedTo") = IIf(cmbTaskAssignedTo.SelectedValue = 0, DBNull.Value, cmbTaskAssignedTo.SelectedValue)
                        dtCall.Rows.Add(drCall)

                        ' The string literals convert to Date values under the current culture.
                        ' Both range bounds get the same value.
                        Dim FDate As Date = "01/01/1800"
                        Dim TDate As Date = "01/01/1800"
                        dtCustomerCommunicationHistory = Common.oWS.CustomerCommunocationHistoryList(-1, -1, -1, 0, 0, FDate, TDate, "", 0, cSession.DealerCode, cSession.LogedInEmployeeID).Tables("tblCustomerCommunicationHistory")
                        Dim drCCH As DataRow
                        ' Unlike the call row, the history row stores the call result actually
                        ' chosen in cmbCallResult.
                        drCCH = dtCustomerCommunicationHistory.NewRow
                        If tProspectType = ProspectType.Customer Then
                            drCCH("CustomerID") = iCustomerLeadID
                        ElseIf tProspectType = ProspectType.Lead Then
                            drCCH("LeadID") = iCustomerLeadID
                        End If
                        If Not drProspectList Is Nothing Then
                            drCCH("CampaignProspectListID") = drProspectList("CampaignProspectListID")
                        End If
                        drCCH("ActivityTypeID") = DBNull.Value
                        drCCH("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        drCCH("PhoneNo") = cmbPhoneNumber.Text.Trim
                        drCCH("CallResultID") = cmbCallResult.SelectedValue
                        drCCH("Note") = txtNotes.Text.Trim
                        ' ContactID is written only when a contact is selected. Otherwise the
                        ' column keeps its default.
                        If cmbContact.SelectedIndex >= 0 Then drCCH("ContactID") = cmbContact.SelectedValue
                        ' Recording fields are filled only when a recording path was entered. The
                        ' media type is 4 for .MP3 and 5 for .WAV, matched without regard to case.
                        ' Any other extension leaves the media type unset while the file data is
                        ' still stored.
                        If txtVoiceRecordingPath.Text.Trim.Length > 0 Then
                            drCCH("Name") = RecordingName
                            If RecordingExtention.ToUpper = ".MP3" Then
                                drCCH("CommunicationMediaTypeID") = 4
                            ElseIf RecordingExtention.ToUpper = ".WAV" Then
                                drCCH("CommunicationMediaTypeID") = 5
                            End If
                            drCCH("bSynchronized") = 1
                            drCCH("Media") = RecordingfileData
                            drCCH("FileType") = RecordingExtention
                            drCCH("SenderAddress") = ""
                        End If
                        dtCustomerCommunicationHistory.Rows.Add(drCCH)
                        ' Marks the prospect as processed and sold by the current user, and clears
                        ' the processing-lock columns so the prospect is released.
                        drProspectList("bProcessed") = 1
                        drProspectList("bProcessedUserID") = cSession.LogedInEmployeeID
                        drProspectList("CampaignProspectStatusID") = ProspectStatus.Sold
                        drProspectList("ProcessingStartedTime") = DBNull.Value
                        drProspectList("ProcessingUserID") = DBNull.Value
                        drProspectList("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        ' Uses the same Sold-status lookup as the call row, so the call and the
                        ' prospect list record the same result ID.
                        If Not (dtCallResult Is Nothing OrElse dtCallResult.Rows.Count <= 0) Then
                            Dim dr() As DataRow = dtCallResult.Select("CampaignProspectStatusID =" & ProspectStatus.Sold)
                            If dr.Length > 0 Then
                                drProspectList("CallResultID") = dr(0)("CallResultID")
                            Else
                                drProspectList("CallResultID") = 0
                            End If
                        Else
                            drProspectList("CallResultID") = 0
                        End If

                        ''/////Manual CallAllocation
                        If Not (dtProspectsCount Is Nothing OrElse dtProspectsCount.Rows.Count <= 0) Then
                            ' A null allocation detail ID counts as 0, and 0 is not copied. The
                            ' value goes to the first row of dtCampaignProspectList, which is not
                            ' necessarily drProspectList.
                            If CInt(IIf(IsDBNull(dtProspectsCount.Rows(0)("CallListAllocationDetailID")), 0, dtProspectsCount.Rows(0)("CallListAllocationDetailID"))) > 0 Then
                                dtCampaignProspectList.Rows(0)("CallListAllocationDetailID") = dtProspectsCount.Rows(0)("CallListAllocationDetailID")
                            End If
                        End If
                        Save()
                        CallDataAutoSave = True
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Binds cboCampaignCode to the campaigns listed for this customer or lead, plus a "&lt;&lt;Not
    ''' Set&gt;&gt;" entry with ID 0. An owner ID of 0 or less returns at once and leaves the combo
    ''' and dtCampaignProspectList unchanged.
    ''' </summary>
    Private Sub SetCampaignDropDown(iOwnerID As Integer, iProsectTypeID As Integer, Optional intCampaignID As Integer = 0)
        Try

            If iOwnerID <= 0 Then Exit Sub

            Dim dsCampaignProspectList As DataSet
            dsCampaignProspectList = New DataSet
            dsCampaignProspectList = Common.oWS.CampaignProspectListByCustomerLeadID(iOwnerID, iProsectTypeID, cSession.DealerCode)
            If Not (dsCampaignProspectList Is Nothing OrElse dsCampaignProspectList.Tables.Count <= 0) Then
                Dim dsCampaignProspectList1 As DataSet
                ' The combo is bound to a copy, so the "<<Not Set>>" row never enters
                ' dtCampaignProspectList, which CallDataAutoSave searches.
                dsCampaignProspectList1 = dsCampaignProspectList.Copy

                dtCampaignProspectList = dsCampaignProspectList.Tables(0)

                Dim drcampaign As DataRow
                ' With zero or several campaigns, "<<Not Set>>" is put first so it shows by
                ' default. With exactly one campaign it is appended after that campaign, so the
                ' real campaign shows first when the combo is bound.
                If (dsCampaignProspectList1.Tables(0).Rows.Count <> 1) Then
                    drcampaign = dsCampaignProspectList1.Tables(0).NewRow()
                    drcampaign("CampaignID") = 0
                    drcampaign("CampaignName") = TranslateText("<<Not Set>>")
                    dsCampaignProspectList1.Tables(0).Rows.InsertAt(drcampaign, 0)

                Else
                    drcampaign = dsCampaignProspectList1.Tables(0).NewRow()
                    drcampaign("CampaignID") = 0
                    drcampaign("CampaignName") = TranslateText("<<Not Set>>")
                    dsCampaignProspectList1.Tables(0).Rows.Add(drcampaign)

                End If

                With cboCampaignCode
                    .DisplayMember = "CampaignName"
                    .ValueMember = "CampaignID"
                    .DataSource = dsCampaignProspectList1.Tables(0).DefaultView
                End With

                ' A requested campaign is selected only if it is in the list. Otherwise the combo
                ' keeps the selection it got from binding.
                If intCampaignID > 0 AndAlso dsCampaignProspectList1.Tables(0).Select("CampaignID=" & intCampaignID.ToString).Length > 0 Then cboCampaignCode.SelectedValue = intCampaignID
            Else
                ' With no dataset or no tables, the prospect list is cleared, so CallDataAutoSave
                ' will save nothing. The combo keeps its earlier binding.
                dtCampaignProspectList = Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Fills the phone-number list with the selected contact's communication rows from dtContact.
    ''' Rows with bPreferenceService set are left out, and the decision-maker filter applies when it
    ''' is ticked.
    ''' </summary>
    Private Sub cmbContact_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbContact.SelectedIndexChanged
        Try
            If cmbContact.DataSource IsNot Nothing Then
                ' RowFilter is set on the table's shared DefaultView, so any other control bound
                ' to dtContact.DefaultView sees the same filter.
                Dim dv As DataView = dtContact.DefaultView

                ' The ContactID is quoted as text inside the filter. A null selected value throws
                ' here and is reported by the message box below.
                dv.RowFilter = "ContactID = '" + cmbContact.SelectedValue.ToString + "' AND bPreferenceService = 0 "
                If chkDecisionMakersContactsOnly.Checked = True Then
                    dv.RowFilter = dv.RowFilter + " AND (bDicisionMaker = 1  OR bPrimaryContact = 1) "
                End If

                With cmbPhoneNumber
                    .DisplayMember = "CommunicationData"
                    .ValueMember = "ContactCommunicationID"
                    .DataSource = dv
                End With

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebinds cmbContact to dtContactDistinct, limited to decision makers or primary contacts
    ''' while the box is ticked. Rebinding can change the selected contact, which in turn refilters
    ''' cmbPhoneNumber through cmbContact_SelectedIndexChanged.
    ''' </summary>
    Private Sub chkDecisionMakersContactsOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkDecisionMakersContactsOnly.CheckedChanged
        Try
            If dtContactDistinct IsNot Nothing Then
                Dim dv As DataView = dtContactDistinct.DefaultView
                ' The filter is cleared first, so unticking the box shows all contacts again and a
                ' ticked box never stacks the condition twice.
                dv.RowFilter = ""
                If chkDecisionMakersContactsOnly.Checked = True Then
                    dv.RowFilter = dv.RowFilter + " (bDicisionMaker = 1  OR bPrimaryContact = 1) "
                End If
                With cmbContact
                    .DisplayMember = "CustomerDisplayName"
                    .ValueMember = "ContactID"
                    .DataSource = dv
                End With

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

End Class
