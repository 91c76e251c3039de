' Records a call made from the call screen and starts a sale from it. SetCallData builds one new
' call row and one communication history row from the screen's controls, and edits the chosen
' campaign's prospect row in place. Save then sends only the pending changes of those three
' tables, so it must follow SetCallData. NewSale_Click picks a channel and checks the right to
' sell in it. It then turns a lead into a customer or looks the customer up, and opens that
' channel's sale screen modally with this form as its owner. Option Compare Text makes string
' comparisons here, such as the "img" column test, ignore case.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The call screen's call record: the call and its communication history built from the screen
''' (SetCallData), and their saving with the campaign prospect they worked (Save, wsMain.CallSave).
''' </summary>
Partial Public Class frmCustomerCall

    ''' <summary>
    ''' The states of a campaign prospect SetProspectStatus tells apart, numbered as the call
    ''' results' CampaignProspectStatusID (frmProcessCampaign's ProspectStatus): 2 is a call back.
    ''' </summary>
    Enum Campaignstatus As Short
        ''' <summary>
        ''' The gaps between these numbers have no member, so casting such a status gives an unnamed
        ''' value.
        ''' </summary>
        InProgress = 2
        NoResponse = 3
        NotInterested = 4
        Accepted = 5
        Approved = 11
        Assigned = 12
        UnQualified = 13
        Logged = 14
    End Enum

    ''' <summary>
    ''' The call as the screen holds it: who was called, the chosen result, notes, number, the
    ''' call-back window when one is open, and the task; its communication history entry; and, for
    ''' a campaign call, the prospect's new status (its result's prospect status).
    ''' </summary>
    Private Sub SetCallData()
        ' With no result chosen, the call is saved with CallResultID 0, and no call result row
        ' matches it further down, so a campaign prospect gets status 0.
        Dim iCallResultID As Integer = If(cmbCallResult.SelectedValue Is Nothing, 0, CInt(cmbCallResult.SelectedValue))
        ' dtCall is replaced on every run, so a call built earlier and not saved is dropped;
        ' NewRow takes the columns of the table the server returns.
        dtCall = Common.oWS.CallList(-1, cSession.DealerCode).Tables("tblCall")
        Dim drCall As DataRow = dtCall.NewRow
        ' Only a customer or a lead fills in an ID; any other prospect type leaves both columns at
        ' their defaults.
        If tProspectType = ProspectType.Customer Then
            drCall("CustomerID") = iCustomerLeadID
        ElseIf tProspectType = ProspectType.Lead Then
            drCall("LeadID") = iCustomerLeadID
        End If
        drCall("CallTypeID") = cmbCallType.SelectedValue
        drCall("CallResultID") = iCallResultID
        drCall("Note") = txtNotes.Text.Trim
        ' The call row gets PhoneNo only when the box has text, but the history row below always
        ' gets the trimmed text, even "".
        If cmbPhoneNumber.Text <> "" Then drCall("PhoneNo") = cmbPhoneNumber.Text.Trim
        ' The call-back times are kept only while the panel is enabled, and each end only when its
        ' date picker is checked.
        If pnlCallBack.Enabled Then
            If dtpCallBackAfterDate.Checked Then drCall("CallBackAfter") = CallBackTime(dtpCallBackAfterDate.Value, chkCallBackAfterTime.Checked, NumCallBAckAfter.Value)
            If dtpCallBackBeforeDate.Checked Then drCall("CallBackBefore") = CallBackTime(dtpCallBackBeforeDate.Value, chkCallBackBeforeTime.Checked, NumCallBackBefore.Value)
        End If
        drCall("SiteID") = cSession.LogedInSiteID
        drCall("EmployeeID") = cSession.LogedInEmployeeID
        drCall("CallDate") = Date.Now
        drCall("CreatedEmployeeID") = cSession.LogedInEmployeeID
        drCall("bCreateTask") = chkCreateTask.Checked
        ' Nothing or 0 both store DBNull; OrElse stops the comparison with 0 from running on
        ' Nothing.
        drCall("TaskAssignedTo") = IIf(cmbTaskAssignedTo.SelectedValue Is Nothing OrElse cmbTaskAssignedTo.SelectedValue = 0, DBNull.Value, cmbTaskAssignedTo.SelectedValue)

        Dim drProspectList As DataRow = Nothing
        ' The first prospect row of the chosen campaign is used; CurrentRows leaves out deleted
        ' rows.
        If Not cboCampaignCode.SelectedValue Is Nothing AndAlso cboCampaignCode.SelectedValue > 0 AndAlso Not dtCampaignProspectList Is Nothing Then
            Dim dr() As DataRow = dtCampaignProspectList.Select("CampaignID =" & cboCampaignCode.SelectedValue, Nothing, DataViewRowState.CurrentRows)
            If dr.Length > 0 Then drProspectList = dr(0)
        End If
        If Not drProspectList Is Nothing Then drCall("CampaignProspectListID") = drProspectList("CampaignProspectListID")
        dtCall.Rows.Add(drCall)

        ' As with dtCall, a fresh history table replaces the old one each time, so only this row
        ' is pending.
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

        ' The prospect row is changed in place in dtCampaignProspectList, so Save picks it up
        ' through GetChanges.
        If Not drProspectList Is Nothing Then
            Dim iStatus As Integer = 0
            If Not dtCallResult Is Nothing Then
                Dim drResult() As DataRow = dtCallResult.Select("CallResultID = " & iCallResultID)
                ' The prospect's status is the call result's CampaignProspectStatusID; with no
                ' matching result or a null value it stays 0.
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
        ' Without a time the call back is at midnight, e.g. 9.30 on 5 May gives 5 May 00:00.
        If Not bWithTime Then Return dtDate.Date
        ' The whole part gives hours and the fraction times 100 gives minutes: 9.30 gives 09:30,
        ' and 9.75 gives 9 hours plus 75 minutes, so 10:15.
        Return dtDate.Date.AddHours(Decimal.Truncate(decTime)).AddMinutes(CInt((decTime - Decimal.Truncate(decTime)) * 100))
    End Function

    ''' <summary>
    ''' Sends the call, its communication history and the changed campaign prospect to the server
    ''' (wsMain.CallSave); the screen then holds them as saved.
    ''' </summary>
    Private Sub Save()
        ' Only changed rows are merged into one DataSet, each under its own table name.
        Dim dsCall As New DataSet
        For Each dt As DataTable In New DataTable() {dtCall, dtCustomerCommunicationHistory, dtCampaignProspectList}
            If Not dt Is Nothing AndAlso Not dt.GetChanges() Is Nothing Then dsCall.Merge(dt.GetChanges())
        Next
        ' With nothing pending there is no server call, and bUserEdited keeps its value.
        If dsCall.Tables.Count = 0 Then Exit Sub
        ' On failure the changes are not accepted, so a later Save sends them again.
        If Not Common.oWS.CallSave(dsCall, cSession.DealerCode) Then Throw New ApplicationException("The call could not be saved.")
        ' Accepting the changes only after a successful save keeps the next Save from sending the
        ' same rows twice.
        For Each dt As DataTable In New DataTable() {dtCall, dtCustomerCommunicationHistory, dtCampaignProspectList}
            If Not dt Is Nothing Then dt.AcceptChanges()
        Next
        bUserEdited = False
    End Sub

    ''' <summary>
    ''' A new sale for the prospect in the chosen channel (the split button: the prospect's
    ''' preferred channel, else the call centre): a lead becomes a customer first (once the lead
    ''' screen has its customer fields, wsMain.SetLeadAsCustomer), a customer is looked up
    ''' (CustomerSearchSaleForID); the channel's sale screen then opens on that customer for the
    ''' campaign, and a B2B sale in the web application.
    ''' </summary>
    Private Sub NewSale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tssbNewSale.ButtonClick, tsmiRetail.Click, tsmiCallCentre.Click, tsmiB2B.Click, tsmiDistribution.Click
        Try
            ' There is no prospect to sell to until a customer or lead is loaded.
            If iCustomerLeadID <= 0 Then Exit Sub
            If cSession.bRefreshDataAfterSaleInProgress Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' Any sale screen already open stops this quietly; Or runs every FormLoaded check.
            If FormLoaded("frmSale") Or FormLoaded("frmRetailNew") Or FormLoaded("frmSaleDistribution") Or FormLoaded("frmSaleExternalCallCentre") Or FormLoaded("frmSaleCallCentre") Or FormLoaded("frmSaleB2B") Or FormLoaded("frmSaleBase") Then Exit Sub

            ' The split button's own click keeps the preferred channel, and each menu item
            ' overrides it.
            Dim iChannelID As Integer = iPreferredSalesChannelID
            If sender Is tsmiRetail Then iChannelID = mCommon.SaleOrderChannel.Retail
            If sender Is tsmiCallCentre Then iChannelID = mCommon.SaleOrderChannel.CallCentre
            If sender Is tsmiB2B Then iChannelID = mCommon.SaleOrderChannel.B2B
            If sender Is tsmiDistribution Then iChannelID = mCommon.SaleOrderChannel.Distribution
            Dim bAllowed As Boolean
            Select Case iChannelID
                Case mCommon.SaleOrderChannel.Retail : bAllowed = bRetailSalesAllowed
                Case mCommon.SaleOrderChannel.B2B : bAllowed = bB2BSalesAllowed
                Case mCommon.SaleOrderChannel.Distribution : bAllowed = bDistributionSalesAllowed
                ' Any other channel, including an unset preferred one, becomes the call centre and
                ' uses its right.
                Case Else
                    iChannelID = mCommon.SaleOrderChannel.CallCentre
                    bAllowed = bCallCenterSalesAllowed
            End Select
            If Not bAllowed Then
                mCommon.MsgBox("You are not authorised to sell in this channel.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            Dim drChannel() As DataRow = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & iChannelID)
            ' Credit terms are checked only when the channel row exists and has a true
            ' bCheckCreditTerms value; a missing column or a null value means no check.
            bCheckCreditTerms = drChannel.Length > 0 AndAlso drChannel(0).Table.Columns.Contains("bCheckCreditTerms") AndAlso Not IsDBNull(drChannel(0)("bCheckCreditTerms")) AndAlso CBool(drChannel(0)("bCheckCreditTerms"))
            If Not IsDefaultLocationExist() Then
                mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                Exit Sub
            End If

            Dim ds As DataSet
            If tProspectType = ProspectType.Lead Then
                ' The lead screen asks for the fields a customer needs and sets LeadValidated.
                bLeadValidated = False
                Dim frmLead As New frmLeads
                frmLead.LeadID = New Integer() {iCustomerLeadID}
                frmLead.FromCustomerCall = True
                frmLead.CalritroOwner = Me
                frmLead.StartPosition = FormStartPosition.CenterScreen
                frmLead.ShowDialog()
                frmLead.Dispose()
                If Not bLeadValidated Then Exit Sub
                ' The lead is made a customer on the server only after the lead screen has
                ' validated it.
                ds = oWS.SetLeadAsCustomer(iCustomerLeadID, cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.LogedInEmployeeID, bCheckCreditTerms, cSession.DealerCode)
            Else
                ds = oWS.CustomerSearchSaleForID(iCustomerLeadID, bCheckCreditTerms, cSession.DealerCode)
            End If
            ' No usable customer row ends the sale without a message.
            If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 OrElse Not ds.Tables(0).Columns.Contains("CustomerID") Then Exit Sub
            Dim drSalesCustomer As DataRow = ds.Tables(0).Rows(0)
            Dim iCustomerID As Integer = If(IsDBNull(drSalesCustomer("CustomerID")), 0, CInt(drSalesCustomer("CustomerID")))
            If iCustomerID <= 0 Then Exit Sub
            ' The customer ID is kept on the form for the sale screens that have it as their
            ' owner.
            iSaleCustomerLeadID = iCustomerID

            Select Case iChannelID
                Case mCommon.SaleOrderChannel.B2B
                    OpenB2BNewSaleOrderFromWebApplication()
                Case mCommon.SaleOrderChannel.Retail
                    Dim frmRetail As frmRetailNew = If(mCommon.UseOldRetailScreen(), New frmSale, New frmRetailNew)
                    frmRetail.CalritroOwner = Me
                    frmRetail.StartPosition = FormStartPosition.CenterScreen
                    frmRetail.CampaignID = iCampaignId
                    frmRetail.CampaignSaleCustomer = drSalesCustomer
                    frmRetail.ShowDialog()
                    frmRetail.Dispose()
                Case Else
                    Dim frmSaleScreen As frmSaleBase
                    If iChannelID = mCommon.SaleOrderChannel.Distribution Then
                        frmSaleScreen = New frmSaleDistribution
                    Else
                        frmSaleScreen = New frmSaleCallCentre(cmbPhoneNumber.Text)
                    End If
                    ' The sale screen gets its customer through its indexed property, set with the
                    ' ID and the search row.
                    frmSaleScreen(iCustomerID, drSalesCustomer) = True
                    frmSaleScreen.CampaignID = iCampaignId
                    frmSaleScreen.CalritroOwner = Me
                    frmSaleScreen.StartPosition = FormStartPosition.CenterScreen
                    frmSaleScreen.ShowDialog()
                    frmSaleScreen.Dispose()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>The play icon of a call history row plays its recordings (frmAudioPlayView).</summary>
    Private Sub dgvCallHistory_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvCallHistory.CellContentClick
        ' Only clicks on a data row's img column open the player.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse dgvCallHistory.Columns(e.ColumnIndex).Name <> "img" Then Exit Sub
        Dim f As New frmAudioPlayView
        ' IsNumeric skips empty or null cells, so either ID can be left unset on the player.
        If IsNumeric(dgvCallHistory.Rows(e.RowIndex).Cells("CallID").Value) Then f.CallID = CInt(dgvCallHistory.Rows(e.RowIndex).Cells("CallID").Value)
        If IsNumeric(dgvCallHistory.Rows(e.RowIndex).Cells("CustomerHistoryID").Value) Then f.CustomerHistoryID = CInt(dgvCallHistory.Rows(e.RowIndex).Cells("CustomerHistoryID").Value)
        f.StartPosition = FormStartPosition.CenterScreen
        f.ShowDialog()
        f.Dispose()
    End Sub

End Class
