' Runs the marketing-campaign form's prospect query, start/stop and call-list allocation actions.
' The Run Query button joins the saved built queries into one text, adds filters that leave out
' owners already on the campaign's list, and sends it to the web service. The result replaces the
' in-memory prospect list. Entering the allocation tab loads the prospect list and the allocation
' tables and takes copies of them as a snapshot. Each allocation-type radio handler then keeps,
' restores or clears the allocation. The bInitiallyLoadedAllocation flag tells these handlers
' whether a type change comes from loading saved data or from the user.
Option Compare Text
Imports callarel.mDataManager.goSalesDataSet
Imports calritro.Common
Imports Calritro.View.Common
Imports calritro.Sales
Partial Public Class frmMarketingCampaign

    Inherits frmBase
   
    ''' <summary>
    ''' Builds one query text from every ID in BuiltQueryIDList, in list order, and sends it to the
    ''' service. Nothing happens unless tblBuiltQuery has rows and the ID list is not empty.
    ''' </summary>
    Private Sub btnRunQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunQuery.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' One-based position in BuiltQueryIDList. It decides whether a separator goes after
            ' the current fragment.
            Dim iQueryIndex As Integer = 1
            If Not dsBuiltQuery Is Nothing AndAlso _
                     Not dsBuiltQuery.Tables("tblBuiltQuery") Is Nothing AndAlso _
                     dsBuiltQuery.Tables("tblBuiltQuery").Rows.Count > 0 Then
                If Not IsNothing(BuiltQueryIDList) Then
                    If BuiltQueryIDList.Count > 0 Then
                        Dim sFullQuery As String = ""
                        Dim sSubQueryText As String = ""
                        ' "0=0" is always true, so further "AND ..." clauses can be appended to it
                        ' without checking whether a WHERE condition already exists.
                        Dim sSubQueryWhere As String = " AND 0=0 "
                        For Each i As Integer In BuiltQueryIDList
                            sSubQueryText = ""
                            ' Both parts are reset for each ID, so one query's exclusion filter
                            ' never carries over to the next.
                            sSubQueryWhere = " AND 0=0 "
                            ' If no current row matches this ID, sSubQueryText stays empty and
                            ' only " AND 0=0 " is appended for this position.
                            Dim drBuiltQuery As DataRow() = dsBuiltQuery.Tables("tblBuiltQuery").Select("BuiltQueryID =" & i, Nothing, DataViewRowState.CurrentRows)
                            If drBuiltQuery.Length > 0 Then
                                ' A DBNull QueryText is treated as an empty query, so no exclusion
                                ' filter is added for it.
                                sSubQueryText = IIf(IsDBNull(drBuiltQuery(0)("QueryText")), "", drBuiltQuery(0)("QueryText"))
                                If sSubQueryText <> "" Then
                                    ' Owners are excluded only when the in-memory prospect list
                                    ' already has rows. On a first run with an empty list, every
                                    ' matching owner is returned.
                                    If Not dsCampaignProspectList Is Nothing AndAlso _
                            Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing AndAlso _
                            dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count > 0 Then
                                        'avoid existing owner from list after pressing save button
                                        Select Case CInt(drBuiltQuery(0)("BaseQueryID"))
                                            ' BaseQueryID 1 excludes owners already listed for
                                            ' this campaign through the customer table (CO alias).
                                            ' 2 does the same through the lead table (LC alias),
                                            ' and 0 adds both filters. Any other value adds
                                            ' nothing, and a DBNull BaseQueryID makes CInt throw
                                            ' into the Catch below.
                                            Case 1 'customer
                                                sSubQueryWhere = sSubQueryWhere & "AND CO.OwnerID NOT IN(SELECT OwnerID FROM tblCampaignProspectList CPL JOIN tblCustomer C ON C.CustomerID=CPL.OwnerID WHERE CPL.CampaignID=" & iCampaignID.ToString & ")"
                                            Case 2 'lead
                                                sSubQueryWhere = sSubQueryWhere & "AND LC.OwnerID NOT IN(SELECT OwnerID FROM tblCampaignProspectList CPL JOIN tblLead L ON L.LeadID=CPL.OwnerID WHERE CPL.CampaignID=" & iCampaignID.ToString & ")"
                                            Case 0 'both
                                                sSubQueryWhere = sSubQueryWhere & "AND CO.OwnerID NOT IN(SELECT OwnerID FROM tblCampaignProspectList CPL JOIN tblCustomer C ON C.CustomerID=CPL.OwnerID WHERE CPL.CampaignID=" & iCampaignID.ToString & ") AND LC.OwnerID NOT IN(SELECT OwnerID FROM tblCampaignProspectList CPL JOIN tblLead L ON L.LeadID=CPL.OwnerID WHERE CPL.CampaignID=" & iCampaignID.ToString & ")"
                                        End Select
                                    End If
                                End If
                            End If
                            ' The literal " UNION_ALL " marker goes between fragments only. With
                            ' three IDs it follows the first and second fragments, and the third
                            ' ends the text.
                            If iQueryIndex = BuiltQueryIDList.Count Then
                                sFullQuery = sFullQuery & sSubQueryText & sSubQueryWhere
                            Else
                                sFullQuery = sFullQuery & sSubQueryText & sSubQueryWhere & " UNION_ALL "
                            End If
                            iQueryIndex = iQueryIndex + 1
                        Next
                        ' The combined text goes to the service together with the session's dealer
                        ' code. The result is requested as tblCampaignProspectListResult.
                        Dim ds As DataSet = Common.oWS.GetProspectQueryResult(sFullQuery, "tblCampaignProspectListResult", cSession.DealerCode)
                        If Not ds Is Nothing AndAlso _
                   ds.Tables.Count > 0 Then
                            ' The returned set replaces the prospect list only if it has at least
                            ' one table. Otherwise the previous list and the count display stay as
                            ' they were.
                            SetCampaignProspectList = ds
                            DisplayNumberOfProspects()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' This specific server error is turned into guidance about mixing new and older saved
            ' queries. Any other error shows its raw message.
            If ex.Message.Contains("Column name or number of supplied values does not match table definition") Then
                mCommon.MsgBox("New queries cannot be executed together with older queries. You need to open the older query through prospect filter screen and re-save in order to execute both together", MsgBoxStyle.Information, "calritro connect")
            Else
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End If
        Finally
            ' Runs on success, on the early paths that do nothing, and on errors, so the wait
            ' cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Copies the checkbox state into ProspectListByScheduler on every toggle. The value is stored
    ''' on the next save.
    ''' </summary>
    Private Sub chkPopulateProspectsByScheduler_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPopulateProspectsByScheduler.CheckedChanged
        Try
            ProspectListByScheduler = chkPopulateProspectsByScheduler.Checked
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Moves the campaign through its statuses: Pending to Active, Active to Stopped, and Stopped
    ''' back to Active. Each move needs a Yes answer, sets the status and then saves at once through
    ''' btnSave_Click. Any other status does nothing.
    ''' </summary>
    Private Sub btnCurrentStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCurrentStatus.Click
        Try
            If tCampaignStatus = CampaignStatus.Pending Then
                '2. pending
                If CampaignID <= 0 Then
                    ' A campaign with no positive CampaignID has never been saved, so there is
                    ' nothing to load prospects for or to start.
                    mCommon.MsgBox("Please save the campaign.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                Else
                    '3. check whether propects have already been selected
                    If dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count = 0 Then
                        'no prospects selected
                        'we need to load prospects stored on DB for the campaign
                        Me.Cursor = Cursors.WaitCursor
                        ' The in-memory list is empty, so the list stored for the campaign is
                        ' fetched before deciding whether prospects exist.
                        dsCampaignProspectList = New DataSet
                        dsCampaignProspectList = Common.oWS.ListCampaignProspectList(CampaignID, cSession.DealerCode)
                        If dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count = 0 Then
                            Me.Cursor = Cursors.Default
                            mCommon.MsgBox("No prospects have been selected for the campaign. Please select prospects to continue.", MsgBoxStyle.Information, "calritro connect")
                            ' Sends the user to the second tab to pick prospects. The status is
                            ' not changed.
                            tcMain.SelectedIndex = 1
                            Exit Sub
                        End If
                    End If
                    '4. check allocation has been completed when Call Prospects
                    If tCampaignChannel = CampaignChannel.Allocate Then
                        ' For the Allocate channel, the allocation is fetched fresh from the
                        ' service rather than taken from dsCallListAllocation.
                        Dim dsAllocation As DataSet = Common.oWS.CallListAllocationList(iCallListAllocationID, cSession.DealerCode)
                        ' Start is blocked only when the detail table comes back present and
                        ' empty. A missing result or a missing table lets the start go ahead.
                        If Not dsAllocation Is Nothing AndAlso Not dsAllocation.Tables("tblCallListAllocationDetail") Is Nothing AndAlso dsAllocation.Tables("tblCallListAllocationDetail").Rows.Count = 0 Then
                            mCommon.MsgBox("Please complete the allocation to start the campaign.", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If
                    End If
                    ' DefaultButton2 makes No the default, so pressing Enter by accident does not
                    ' start the campaign.
                    If mCommon.MsgBox("Are you sure you want to start the campaign?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No Then Exit Sub
                    SetStatus = CampaignStatus.Active
                    ' Passes Nothing for sender and args, so the save handler must not rely on
                    ' them when called from here.
                    btnSave_Click(Nothing, Nothing)
                End If
            ElseIf tCampaignStatus = CampaignStatus.Active Then
                '1. active
                If mCommon.MsgBox("Are you sure you want to stop the campaign?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No Then Exit Sub
                SetStatus = CampaignStatus.Stopped
                ' Stopping goes through the same save path as starting, with no prospect or
                ' allocation checks.
                btnSave_Click(Nothing, Nothing)
            ElseIf tCampaignStatus = CampaignStatus.Stopped Then
                If mCommon.MsgBox("Are you sure you want to start the campaign?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No Then Exit Sub
                SetStatus = CampaignStatus.Active
                ' Restarting a stopped campaign skips the Pending checks for saved ID, prospects
                ' and allocation.
                btnSave_Click(Nothing, Nothing)
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

   
    ''' <summary>
    ''' Prepares the allocation tab: it ensures prospects exist and nothing is unsaved, loads the
    ''' allocation tables once, then rebuilds and binds the detail grid. If prospects are missing it
    ''' goes to the second tab, and if changes are unsaved it goes to the first tab.
    ''' </summary>
    Private Sub tpAllocation_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpAllocation.Enter
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The list is reloaded from the service only when it is missing or empty, so prospects
            ' picked earlier in this session are kept.
            If dsCampaignProspectList Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count = 0 Then
                dsCampaignProspectList = New DataSet
                dsCampaignProspectList = Common.oWS.ListCampaignProspectList(CampaignID, cSession.DealerCode)
                If dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count = 0 Then
                    Me.Cursor = Cursors.Default
                    mCommon.MsgBox("No prospects have been selected for the campaign. Please select prospects to continue.", MsgBoxStyle.Information, "calritro connect")
                    tcMain.SelectedIndex = 1
                    Exit Sub
                End If
            End If
            ' Snapshot of the prospect list that SetOriginalAllocationDetails restores from. It is
            ' taken each time the tab is entered, before the unsaved-changes check.
            dsCampaignProspectListOriginal = dsCampaignProspectList.Copy()
            ' Allocation works on saved data only. Any pending change in the campaign or the
            ' prospect list sends the user back to the first tab to save.
            If dsCampaign.GetChanges Is Nothing AndAlso dsCampaignProspectList.GetChanges Is Nothing Then
            Else
                Me.Cursor = Cursors.Default
                mCommon.MsgBox("Please save the campaign to continue with allocation.", MsgBoxStyle.Information, "calritro connect")
                tcMain.SelectedIndex = 0
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' The unallocated-prospects link and reason apply only to the account-manager and
            ' originating-site types, so they are hidden for every other type.
            If tAllocationType <> AllocationType.AllocateToAccountManager AndAlso tAllocationType <> AllocationType.AllocateToOriginatingSite Then
                lnkViewUnAllocatedProspects.Visible = False
                lblUnAllocatedProspectsReason.Text = ""
                lblUnAllocatedProspectsReason.Visible = False
            End If
            ' Allocation data is fetched only when the data set exists with no tables, so later
            ' visits reuse the loaded and possibly edited tables. If dsCallListAllocation is
            ' Nothing, nothing is fetched here.
            If Not dsCallListAllocation Is Nothing AndAlso dsCallListAllocation.Tables.Count = 0 Then
                dsCallListAllocation = Common.oWS.CallListAllocationList(iCallListAllocationID, cSession.DealerCode)
                ' Both tables are taken, and their originals copied, only when the service returns
                ' exactly two tables.
                If dsCallListAllocation.Tables.Count = 2 Then
                    dtCallListAllocation = dsCallListAllocation.Tables("tblCallListAllocation")
                    dtCallListAllocationOriginal = dtCallListAllocation.Copy()
                    dtCallListAllocationDetails = dsCallListAllocation.Tables("tblCallListAllocationDetail")
                    dtCallListAllocationDetailsOriginal = dtCallListAllocationDetails.Copy()
                    If dtCallListAllocation.Rows.Count > 0 Then
                        ' Set before the type setter runs, so the radio handlers that setter may
                        ' trigger just record the saved type and do not prompt or clear anything.
                        ' The Finally block resets it.
                        bInitiallyLoadedAllocation = True
                        ' A DBNull type or option ID is treated as 0. The values saved in the
                        ' ...Original fields are what the radio handlers compare against later.
                        SetAlloctionType = IIf(IsDBNull(dtCallListAllocation.Rows(0)("CallListAllocationTypeID")), 0, dtCallListAllocation.Rows(0)("CallListAllocationTypeID"))
                        tAllocationTypeOriginal = tAllocationType
                        SetAlloctionOption = IIf(IsDBNull(dtCallListAllocation.Rows(0)("CallListAllocationOptionID")), 0, dtCallListAllocation.Rows(0)("CallListAllocationOptionID"))
                        tAllocationOptionOriginal = tAllocationOption
                    End If
                End If
            End If
            ' Unbinds the grid before GridInitialize and the column-style setup rebuild it, so the
            ' new columns are not mixed with ones generated from an old binding.
            If Not dgvAllocationOptions Is Nothing AndAlso Not dgvAllocationOptions.DataSource Is Nothing Then dgvAllocationOptions.DataSource = Nothing
            GridInitialize()
            CreateGridColumnStyleForAllocationOptionGrid()
            ' For account-manager allocation, each detail row's AllocatedCount is recomputed from
            ' the prospect list. For example, if three prospect rows carry
            ' CallListAllocationDetailID 7, detail 7 gets AllocatedCount 3.
            If tAllocationType = AllocationType.AllocateToAccountManager Then
                'count prospects with account managers selected
                Dim drAllocationDetail As DataRow() = dtCallListAllocationDetails.Select("", "CallListAllocationDetailID ASC", DataViewRowState.CurrentRows)
                Dim drDetail As DataRow
                Dim dr As DataRow()
                For i As Integer = 0 To drAllocationDetail.Length - 1
                    drDetail = drAllocationDetail(i)
                    dr = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID=" & drDetail("CallListAllocationDetailID").ToString)
                    drDetail("AllocatedCount") = dr.Length
                Next
            End If
            If Not dsCallListAllocation Is Nothing Then
                ' Binding through a DataView of current rows keeps deleted detail rows out of the
                ' grid.
                dgvAllocationOptions.DataSource = New DataView(dtCallListAllocationDetails, Nothing, Nothing, DataViewRowState.CurrentRows)
            End If
            RestrictAllocationCombo()
            SetAllocationGridWithMakeAccountManager()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
            ' Cleared on every exit path, so only the type changes made while the tab was loading
            ' count as initial loading.
            bInitiallyLoadedAllocation = False
        End Try
    End Sub

    ''' <summary>
    ''' As with the other allocation-type radio buttons, the choice is applied in a set order. On
    ''' initial load the type is simply recorded. A return to the saved type restores the snapshot.
    ''' A blocked change reverts to the current type. Otherwise allocations are cleared, after a Yes
    ''' if some prospects are already allocated, and then the type is set and the grid reset.
    ''' </summary>
    Private Sub rbAllocateToOriginalSite_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAllocateToOriginalSite.CheckedChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            If rbAllocateToOriginalSite.Checked Then
                lblPoolFooter.Visible = False
                lblOriginatingSiteFooter.Visible = True
                lblSpecificFooter.Visible = False
                lblAccountManagerFooter.Visible = False
                If bInitiallyLoadedAllocation Then
                    SetAlloctionType = AllocationType.AllocateToOriginatingSite
                Else
                    ' Going back to the type that was loaded restores the copied prospect list and
                    ' allocation tables, so the user gets the saved allocation back and not an
                    ' empty one.
                    If tAllocationTypeOriginal = AllocationType.AllocateToOriginatingSite AndAlso Not dtCallListAllocationDetailsOriginal Is Nothing Then
                        SetOriginalAllocationDetails()
                    Else
                        If Not AllowToChangeTheAllocationType() Then
                            ' Reassigns the type still held in tAllocationType, so the new type is
                            ' not applied.
                            SetAlloctionType = tAllocationType
                        Else
                            If IsAllocatedProspectsAvailable() Then
                                If mCommon.MsgBox("Prospects have already been allocated and allocation might get lost when changing the allocation type. Do you want to continue with the change?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No Then
                                    SetAlloctionType = tAllocationType
                                Else
                                    ' Old allocations are cleared before the new type is set, and
                                    ' the grid is rebuilt only after that, so it shows the new
                                    ' type's empty state.
                                    ClearPreviousAllocation()
                                    SetAlloctionType = AllocationType.AllocateToOriginatingSite
                                    ResetAllocationOptionGrid()
                                End If
                            Else
                                ClearPreviousAllocation()
                                SetAlloctionType = AllocationType.AllocateToOriginatingSite
                                ResetAllocationOptionGrid()
                            End If
                        End If
                    End If
                End If
                ' Also cleared here because this handler may run during the tab's load. The later
                ' radio handlers then treat changes as coming from the user.
                bInitiallyLoadedAllocation = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Restores the state captured when the tab was entered and the allocation was loaded. Each
    ''' table is copied again, so the originals stay intact for any later restore. The data is
    ''' restored before the type and option setters run, and the grid is rebuilt last from the
    ''' restored tables.
    ''' </summary>
    Private Sub SetOriginalAllocationDetails()
        dsCampaignProspectList = dsCampaignProspectListOriginal.Copy()
        dtCallListAllocation = dtCallListAllocationOriginal.Copy()
        dtCallListAllocationDetails = dtCallListAllocationDetailsOriginal.Copy()
        SetAlloctionType = tAllocationTypeOriginal
        SetAlloctionOption = tAllocationOptionOriginal
        ResetAllocationOptionGrid()
    End Sub

    Private Sub rbAllocateToAccountMamager_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAllocateToAccountMamager.CheckedChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            If rbAllocateToAccountMamager.Checked Then
                lblPoolFooter.Visible = False
                lblOriginatingSiteFooter.Visible = False
                lblSpecificFooter.Visible = False
                lblAccountManagerFooter.Visible = True
                If bInitiallyLoadedAllocation Then
                    SetAlloctionType = AllocationType.AllocateToAccountManager
                Else
                    ' The restore path runs only when original detail data exists, which means an
                    ' allocation was loaded from the service.
                    If tAllocationTypeOriginal = AllocationType.AllocateToAccountManager AndAlso Not dtCallListAllocationDetailsOriginal Is Nothing Then
                        SetOriginalAllocationDetails()
                    Else
                        If Not AllowToChangeTheAllocationType() Then
                            SetAlloctionType = tAllocationType
                        Else
                            If IsAllocatedProspectsAvailable() Then
                                ' No keeps the current type. Yes discards the existing allocations
                                ' before switching to account-manager allocation.
                                If mCommon.MsgBox("Prospects have already been allocated and allocation might get lost when changing the allocation type. Do you want to continue with the change?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No Then
                                    SetAlloctionType = tAllocationType
                                Else
                                    ClearPreviousAllocation()
                                    SetAlloctionType = AllocationType.AllocateToAccountManager
                                    ResetAllocationOptionGrid()
                                End If
                            Else
                                ClearPreviousAllocation()
                                SetAlloctionType = AllocationType.AllocateToAccountManager
                                ResetAllocationOptionGrid()
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub rbAllocateToPool_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAllocateToPool.CheckedChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            lblPoolFooter.Visible = True
            lblOriginatingSiteFooter.Visible = False
            lblSpecificFooter.Visible = False
            lblAccountManagerFooter.Visible = False
            If rbAllocateToPool.Checked Then
                If bInitiallyLoadedAllocation Then
                    SetAlloctionType = AllocationType.AllocateToPool
                Else
                    ' Returning to pool allocation when pool was the type that was loaded restores
                    ' the snapshot instead of clearing.
                    If tAllocationTypeOriginal = AllocationType.AllocateToPool AndAlso Not dtCallListAllocationDetailsOriginal Is Nothing Then
                        SetOriginalAllocationDetails()
                    Else
                        If Not AllowToChangeTheAllocationType() Then
                            SetAlloctionType = tAllocationType
                        Else
                            ' Without allocated prospects there is nothing to lose, so the type
                            ' changes without asking.
                            If IsAllocatedProspectsAvailable() Then
                                If mCommon.MsgBox("Prospects have already been allocated and allocation might get lost when changing the allocation type. Do you want to continue with the change?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No Then
                                    SetAlloctionType = tAllocationType
                                Else
                                    ClearPreviousAllocation()
                                    SetAlloctionType = AllocationType.AllocateToPool
                                    ResetAllocationOptionGrid()
                                End If
                            Else
                                ClearPreviousAllocation()
                                SetAlloctionType = AllocationType.AllocateToPool
                                ResetAllocationOptionGrid()
                            End If
                        End If
                    End If
                End If
                bInitiallyLoadedAllocation = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub rbAllocateToSpecific_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAllocateToSpecific.CheckedChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            If rbAllocateToSpecific.Checked Then
                lblPoolFooter.Visible = False
                lblOriginatingSiteFooter.Visible = False
                lblSpecificFooter.Visible = True
                lblAccountManagerFooter.Visible = False
                If bInitiallyLoadedAllocation Then
                    SetAlloctionType = AllocationType.AllocateToSpecific
                Else
                    ' Returning to specific allocation when specific was the type that was loaded
                    ' restores the snapshot instead of clearing.
                    If tAllocationTypeOriginal = AllocationType.AllocateToSpecific AndAlso Not dtCallListAllocationDetailsOriginal Is Nothing Then
                        SetOriginalAllocationDetails()
                    Else
                        If Not AllowToChangeTheAllocationType() Then
                            SetAlloctionType = tAllocationType
                        Else
                            If IsAllocatedProspectsAvailable() Then
                                ' No keeps the current type. Yes discards the existing allocations
                                ' before switching to specific allocation.
                                If mCommon.MsgBox("Prospects have already been allocated and allocation might get lost when changing the allocation type. Do you want to continue with the change?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No Then
                                    SetAlloctionType = tAllocationType
                                Else
                                    ClearPreviousAllocation()
                                    SetAlloctionType = AllocationType.AllocateToSpecific
                                    ResetAllocationOptionGrid()
                                End If
                            Else
                                ClearPreviousAllocation()
                                SetAlloctionType = AllocationType.AllocateToSpecific
                                ResetAllocationOptionGrid()
                            End If
                        End If
                    End If
                End If
                bInitiallyLoadedAllocation = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Passes the combo's selected value to the option setter on every change, including changes
    ''' made while the combo is being bound.
    ''' </summary>
    Private Sub cmbAllocationOption_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAllocationOption.SelectedValueChanged
        Try
            ' A value that the setter cannot accept raises an error, which is shown as a message.
            ' The Catch does not change the previous option back.
            SetAlloctionOption = cmbAllocationOption.SelectedValue
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the group, site or user search dialog that matches the current allocation option, with
    ''' this form as CalritroOwner. Each dialog is modal and is disposed once it closes. Other
    ''' options open nothing, but the combo is still refreshed.
    ''' </summary>
    Private Sub btnAllocationOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllocationOptions.Click
        Try
            If tAllocationOption = AllocationOption.Groups Then
                Dim frmUserGroupSearch As New frmUserGroupSearch
                frmUserGroupSearch.CalritroOwner = Me
                frmUserGroupSearch.StartPosition = FormStartPosition.CenterScreen
                frmUserGroupSearch.ShowDialog()
                frmUserGroupSearch.Dispose()
            ElseIf tAllocationOption = AllocationOption.Sites Then
                Dim frmSiteSearch As New frmSiteSearch
                frmSiteSearch.CalritroOwner = Me
                frmSiteSearch.StartPosition = FormStartPosition.CenterScreen
                frmSiteSearch.ShowDialog()
                frmSiteSearch.Dispose()
            ElseIf tAllocationOption = AllocationOption.Users Then
                ' Set before the user search opens. It shows that the search is for allocation and
                ' not for another use of the user dialog.
                bUserSearchForAllocation = True
                Dim frmUserSearch As New frmUserSearch
                frmUserSearch.CalritroOwner = Me
                frmUserSearch.StartPosition = FormStartPosition.CenterScreen
                frmUserSearch.ShowDialog()
                frmUserSearch.Dispose()
            End If
            ' The chosen groups, sites or users may have changed the allocation details, so the
            ' combo restrictions are applied again.
            RestrictAllocationCombo()
            If Not dtCallListAllocationDetails Is Nothing AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 1 Then
                ' With more than one current detail row, the selection moves to the second row's
                ' ID and then to the first. SelectedValue then changes twice and ends on the first
                ' row, so the combo's change handling runs even when the first row was already
                ' selected.
                cbProspectsFrom.SelectedValue = dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)(1)("CallListAllocationDetailID")
                cbProspectsFrom.SelectedValue = dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)(0)("CallListAllocationDetailID")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    
End Class
