' Option Compare Text makes the string comparisons in this file case-insensitive. The code belongs
' to the campaign form and keeps the campaign's prospect list and call-list allocation in step
' with the screen. A silent save gathers the pending row changes from the campaign, prospect list,
' allocation, attachment and query tables into one change set, sends it to the web service, and
' then reloads the prospect list and allocation and rebuilds the allocation grid. Prospect-list
' maintenance merges query results into the list, picking for each owner the connection whose
' renewal date is nearest today. It also marks rows deleted when they no longer appear in the
' combined built queries. Counts shown on the form are taken from current rows only, so rows
' marked deleted never count.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region "Private Variables"
#End Region

#Region "Functions/Subroutines"

    ''' <summary>
    ''' Saves without prompting and then reloads allocation state from the service. Any exception is
    ''' passed on to the caller, but the Finally block still restores the cursor and clears the
    ''' initial-load flag.
    ''' </summary>
    Public Sub ScilentSave()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' These two calls copy the screen values into the campaign and allocation rows first,
            ' so that the GetChanges calls below pick up those edits.
            SetCampaign()
            SetCallListAllocation()
            ' A new change set on every save means only this save's pending changes are sent.
            dsCampaignChanges = New DataSet
            Dim dtCampaignProspectListToLoop As New DataTable
            ' GetChanges returns Nothing when a table has no pending changes, so each table is
            ' merged only when it has changes. Merge places each table into the change set under
            ' its own table name.
            If dsCampaign IsNot Nothing AndAlso dsCampaign.Tables("tblCampaign") IsNot Nothing AndAlso dsCampaign.Tables("tblCampaign").GetChanges IsNot Nothing Then dsCampaignChanges.Merge(dsCampaign.Tables("tblCampaign").GetChanges)
            If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList").GetChanges IsNot Nothing Then dsCampaignChanges.Merge(dsCampaignProspectList.Tables("tblCampaignProspectList").GetChanges)
            If dtCallListAllocation IsNot Nothing AndAlso dtCallListAllocation.GetChanges IsNot Nothing Then dsCampaignChanges.Merge(dtCallListAllocation.GetChanges)
            If dtCallListAllocationDetails IsNot Nothing AndAlso dtCallListAllocationDetails.GetChanges IsNot Nothing Then dsCampaignChanges.Merge(dtCallListAllocationDetails.GetChanges)
            If dsCampaignAttachment IsNot Nothing AndAlso dsCampaignAttachment.Tables("tblCampaignAttachment") IsNot Nothing AndAlso dsCampaignAttachment.Tables("tblCampaignAttachment").GetChanges IsNot Nothing Then
                dsCampaignChanges.Merge(dsCampaignAttachment.Tables("tblCampaignAttachment").GetChanges)
            End If
            ' For allocation to the originating site, the whole prospect list is sent, including
            ' unchanged rows. It is renamed so it does not merge into the tblCampaignProspectList
            ' changes table. If no list is loaded, an empty table with that name is still sent.
            If Me.tAllocationType = AllocationType.AllocateToOriginatingSite Then
                If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then dtCampaignProspectListToLoop = dsCampaignProspectList.Tables("tblCampaignProspectList").Copy
                dtCampaignProspectListToLoop.TableName = "dtCampaignProspectListToLoop"
                dsCampaignChanges.Merge(dtCampaignProspectListToLoop)
            End If
            If dtQuery IsNot Nothing AndAlso dtQuery.GetChanges IsNot Nothing Then
                dsCampaignChanges.Merge(dtQuery.GetChanges)
            End If
            Dim iRowsSaved As Integer = 0
            ' The dataset returned by the service replaces the local campaign data.
            dsCampaign = oWS.SaveCampaign(dsCampaignChanges, iRowsSaved, cSession.DealerCode)
            dsCampaignProspectList = New DataSet
            dsCampaignProspectList = oWS.ListCampaignProspectList(CampaignID, cSession.DealerCode)
            lnkViewUnAllocatedProspects.Visible = False
            lblUnAllocatedProspectsReason.Text = ""
            lblUnAllocatedProspectsReason.Visible = False
            ' The allocation is reloaded by the current allocation ID. The tables are only picked
            ' up when exactly two come back; otherwise the previous tables stay in use.
            dsCallListAllocation = oWS.CallListAllocationList(iCallListAllocationID, cSession.DealerCode)
            If dsCallListAllocation.Tables.Count = 2 Then
                dtCallListAllocation = dsCallListAllocation.Tables("tblCallListAllocation")
                ' These copies keep a snapshot of the allocation and detail rows as reloaded from
                ' the service.
                dtCallListAllocationOriginal = dtCallListAllocation.Copy()
                dtCallListAllocationDetails = dsCallListAllocation.Tables("tblCallListAllocationDetail")
                dtCallListAllocationDetailsOriginal = dtCallListAllocationDetails.Copy()
                If dtCallListAllocation.Rows.Count > 0 Then
                    ' The flag stays True while the type and option properties are set, and the
                    ' Finally block resets it. A DBNull type or option ID becomes 0.
                    bInitiallyLoadedAllocation = True
                    Me.SetAlloctionType = IIf(IsDBNull(dtCallListAllocation.Rows(0).Item("CallListAllocationTypeID")), 0, dtCallListAllocation.Rows(0).Item("CallListAllocationTypeID"))
                    tAllocationTypeOriginal = tAllocationType
                    Me.SetAlloctionOption = IIf(IsDBNull(dtCallListAllocation.Rows(0).Item("CallListAllocationOptionID")), 0, dtCallListAllocation.Rows(0).Item("CallListAllocationOptionID"))
                    tAllocationOptionOriginal = tAllocationOption
                End If
            End If
            ' The grid is unbound before its columns are rebuilt, then rebound below.
            If dgvAllocationOptions IsNot Nothing AndAlso dgvAllocationOptions.DataSource IsNot Nothing Then
                dgvAllocationOptions.DataSource = Nothing
            End If
            GridInitialize()
            CreateGridColumnStyleForAllocationOptionGrid()
            ' Binding to a view of current rows keeps rows marked deleted out of the grid.
            dgvAllocationOptions.DataSource = New DataView(dtCallListAllocationDetails, Nothing, Nothing, DataViewRowState.CurrentRows)
            RestrictAllocationCombo()
        Catch ex As Exception
            Throw ex
        Finally
            bInitiallyLoadedAllocation = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Merges query results into the prospect list and then drops prospects that no longer match
    ''' the built queries. Adds happen between BeginLoadData and EndLoadData, which suspends
    ''' notifications, index upkeep and constraints for the batch.
    ''' </summary>
    Private Sub UpdateProspectList(ByVal dsQueryResult As DataSet)
        ' The list is fetched from the service only when it is missing, so local unsaved rows are
        ' otherwise kept.
        If dsCampaignProspectList Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
            dsCampaignProspectList = New DataSet
            dsCampaignProspectList = oWS.ListCampaignProspectList(CampaignID, cSession.DealerCode)
        End If
        dsCampaignProspectList.Tables("tblCampaignProspectList").BeginLoadData()
        If dsQueryResult IsNot Nothing AndAlso dsQueryResult.Tables("tblCampaignProspectListResult") IsNot Nothing Then
            Dim drResults() As DataRow = dsQueryResult.Tables("tblCampaignProspectListResult").Select("", Nothing, DataViewRowState.CurrentRows)
            Dim iCount As Integer = 0
            While iCount < drResults.Length
                Dim drNew As DataRow = drResults(iCount)
                ' OwnerID is put into the filter without quotes, so it must be numeric for the
                ' expression to parse.
                Dim drf() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("OwnerID =" & drNew.Item("OwnerID"), Nothing, DataViewRowState.CurrentRows)

                Dim bIsRecordDeleted As Boolean = False
                ' An owner listed in tblCampaignProspectListRemoved is never re-added, even when
                ' the query returns it again.
                If dsCampaignProspectList.Tables("tblCampaignProspectListRemoved") IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectListRemoved").Select("OwnerID=" & drNew("OwnerID").ToString).Length > 0 Then bIsRecordDeleted = True
                '---- Make sure that the prospect list view has the latest connection ID (closest to today) ------
                Try
                    Dim output As DataView
                    Dim dttemp As DataTable
                    Dim dvtempasc As DataView
                    Dim dvtempdesc As DataView
                    ' This works on a copy of all result rows for this one owner, so reformatting
                    ' dates does not touch the result table itself.
                    output = dsQueryResult.Tables("tblCampaignProspectListResult").Copy.DefaultView
                    output.RowFilter = " OwnerID=" & drNew("OwnerID").ToString
                    dttemp = output.ToTable
                    For Each dr As DataRow In dttemp.Rows
                        ' Writing dates as zero-padded "yyyy MM dd" makes text comparison and
                        ' sorting follow calendar order. This is what the filters below depend on.
                        If Not IsNullOrEmpty(dr("RenewalDate")) Then dr("RenewalDate") = CDate(dr("RenewalDate")).ToString("yyyy MM dd")
                    Next
                    dvtempasc = dttemp.DefaultView
                    ' Owners' renewals on or after today are sorted ascending, so the first row is
                    ' the next upcoming renewal. For example, an owner with renewals next month
                    ' and next year gets next month's connection.
                    dvtempasc.RowFilter = " RenewalDate >= '" & Date.Today.ToString("yyyy MM dd") & "' "
                    dvtempasc.Sort = "RenewalDate"
                    If dvtempasc.ToTable.Rows.Count > 0 Then
                        drNew("CustomerExternalConnectionID") = dvtempasc.ToTable.Rows(0).Item("CustomerExternalConnectionID")
                        drNew("ConnectionID") = dvtempasc.ToTable.Rows(0).Item("ConnectionID")
                    Else
                        ' When no renewal is upcoming, the latest past renewal is used instead.
                        ' When the owner has no dated rows at all, both IDs are cleared to DBNull.
                        dvtempdesc = dttemp.DefaultView
                        dvtempdesc.RowFilter = " RenewalDate < '" & Date.Today.ToString("yyyy MM dd") & "' "
                        dvtempdesc.Sort = "RenewalDate DESC"
                        If dvtempdesc.ToTable.Rows.Count > 0 Then
                            drNew("CustomerExternalConnectionID") = dvtempdesc.ToTable.Rows(0).Item("CustomerExternalConnectionID")
                            drNew("ConnectionID") = dvtempdesc.ToTable.Rows(0).Item("ConnectionID")
                        Else
                            drNew("CustomerExternalConnectionID") = DBNull.Value
                            drNew("ConnectionID") = DBNull.Value
                        End If
                    End If
                Catch ex As Exception
                    'do nothing
                End Try
                ' A row is added only when the owner is neither in the list already nor in the
                ' removed set. Connection values come from the result row as adjusted above. If
                ' the try block failed, they are whatever the result row already held.
                If drf.Length = 0 AndAlso bIsRecordDeleted = False Then
                    Dim dtNew As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").NewRow()
                    dtNew("CampaignID") = iCampaignID
                    dtNew("ProspectTypeID") = drNew("ProspectTypeID")
                    dtNew("OwnerID") = drNew("OwnerID")
                    ' New prospects start unprocessed, not removed, with no call result, status 1,
                    ' and the current employee as creator.
                    dtNew("bProcessed") = 0
                    dtNew("CampaignProspectStatusID") = 1
                    dtNew("bRemoved") = 0
                    dtNew("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    dtNew("ConnectionID") = drNew("ConnectionID")
                    dtNew("CustomerExternalConnectionID") = drNew("CustomerExternalConnectionID")
                    dtNew("CallResultID") = 0
                    dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Add(dtNew)
                End If
                iCount = iCount + 1
            End While
        End If
        dsCampaignProspectList.Tables("tblCampaignProspectList").EndLoadData()

        'Delete prospects which are in the database but has been removed from the staff list
        If dsBuiltQuery IsNot Nothing AndAlso dsBuiltQuery.Tables("tblBuiltQuery") IsNot Nothing AndAlso dsBuiltQuery.Tables("tblBuiltQuery").Rows.Count > 0 Then
            If Not BuiltQueryIDList Is Nothing Then
                If BuiltQueryIDList.Count > 0 Then
                    ' The texts are joined in list order with " UNION_ALL " between them. For
                    ' example, IDs 4, 7, 9 give "Q4 UNION_ALL Q7 UNION_ALL Q9". An ID with no
                    ' matching row or a null QueryText adds an empty part, but the separator is
                    ' still added.
                    Dim iIndex As Integer = 1
                    Dim strCombinedQuery As String = ""
                    For Each id As Integer In BuiltQueryIDList
                        Dim strQueryCurrent As String = ""
                        Dim drSelection() As DataRow
                        drSelection = dsBuiltQuery.Tables("tblBuiltQuery").Select("BuiltQueryID =" & id, Nothing, DataViewRowState.CurrentRows)
                        If drSelection.Length > 0 Then
                            strQueryCurrent = IIf(IsDBNull(drSelection(0).Item("QueryText")), "", drSelection(0).Item("QueryText"))
                        End If
                        If iIndex = BuiltQueryIDList.Count Then
                            strCombinedQuery = strCombinedQuery + strQueryCurrent
                        Else
                            strCombinedQuery = strCombinedQuery + strQueryCurrent + " UNION_ALL "
                        End If
                        iIndex = iIndex + 1
                    Next
                    If strCombinedQuery <> "" Then
                        Dim dsResult As DataSet
                        Dim strQueryToRun As String
                        strQueryToRun = strCombinedQuery
                        ' The combined text is run once by the service, and the result table is
                        ' named tblCampaignProspectListResultDelete.
                        dsResult = oWS.GetProspectQueryResult(strQueryToRun, "tblCampaignProspectListResultDelete", cSession.DealerCode)
                        ' Select returns an array snapshot, so deleting rows inside this loop does
                        ' not disturb the enumeration.
                        For Each dr As DataRow In dsCampaignProspectList.Tables("tblCampaignProspectList").Select("", Nothing, DataViewRowState.CurrentRows)
                            If dr.RowState <> DataRowState.Deleted AndAlso dr.RowState <> DataRowState.Detached Then
                                ' When the query returns no rows, every current prospect is judged
                                ' by the flags alone in the Else branch. Otherwise only owners
                                ' missing from the result are judged.
                                If Not dsResult Is Nothing AndAlso Not dsResult.Tables("tblCampaignProspectListResultDelete") Is Nothing AndAlso dsResult.Tables("tblCampaignProspectListResultDelete").Rows.Count > 0 Then
                                    If dsResult.Tables("tblCampaignProspectListResultDelete").Select("OwnerID = " & dr.Item("OwnerID")).Length = 0 Then
                                        ' The rule is to delete unless the row was manually added
                                        ' and is still unprocessed. A null bManualyAdded counts as
                                        ' not manual, and a null bProcessed counts as unprocessed.
                                        If IIf(IsDBNull(dr.Item("bManualyAdded")), 0, dr.Item("bManualyAdded")) = False Then
                                            ' Delete removes a row added since the last
                                            ' AcceptChanges outright. A row loaded from the
                                            ' database is only marked Deleted, so the next save
                                            ' sends it.
                                            dr.Delete()
                                        ElseIf IIf(IsDBNull(dr.Item("bManualyAdded")), 0, dr.Item("bManualyAdded")) = True AndAlso IIf(IsDBNull(dr.Item("bProcessed")), 0, dr.Item("bProcessed")) = True Then
                                            dr.Delete()
                                        End If
                                    End If
                                Else
                                    If IIf(IsDBNull(dr.Item("bManualyAdded")), 0, dr.Item("bManualyAdded")) = False Then
                                        dr.Delete()
                                    ElseIf IIf(IsDBNull(dr.Item("bManualyAdded")), 0, dr.Item("bManualyAdded")) = True AndAlso IIf(IsDBNull(dr.Item("bProcessed")), 0, dr.Item("bProcessed")) = True Then
                                        dr.Delete()
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the count of current prospect rows, or "0" when no list is loaded.
    ''' </summary>
    Private Sub DisplayNumberOfProspects()
        If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then
            lnkNumberOfProspects.Text = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("", Nothing, DataViewRowState.CurrentRows).Length.ToString

        Else
            lnkNumberOfProspects.Text = "0"
        End If
    End Sub
    ''' <summary>
    ''' Marks every current prospect row deleted. Rows never saved disappear, while loaded rows are
    ''' removed on the next save.
    ''' </summary>
    Private Sub DeleteExistingProspects()
        If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then
            Dim drSelection() As Object = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("", Nothing, DataViewRowState.CurrentRows)
            If drSelection.Length > 0 Then
                For Each dr As DataRow In drSelection
                    dr.Delete()
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Brings the allocation header in line with the form. It loads the allocation first when
    ''' dsCallListAllocation holds no tables, so that dataset must not be Nothing. It then updates
    ''' or creates the header row and stamps the allocation ID on every current detail row.
    ''' </summary>
    Private Sub SetCallListAllocation()
        If dsCallListAllocation.Tables.Count <= 0 Then
            dsCallListAllocation = oWS.CallListAllocationList(iCallListAllocationID, cSession.DealerCode)
            If dsCallListAllocation.Tables.Count = 2 Then
                dtCallListAllocation = dsCallListAllocation.Tables("tblCallListAllocation")
                dtCallListAllocationDetails = dsCallListAllocation.Tables("tblCallListAllocationDetail")
                If dtCallListAllocation.Rows.Count > 0 Then
                    ' The flag is held True only while the loaded type and option are pushed into
                    ' the properties.
                    bInitiallyLoadedAllocation = True
                    Me.SetAlloctionType = IIf(IsDBNull(dtCallListAllocation.Rows(0).Item("CallListAllocationTypeID")), 0, dtCallListAllocation.Rows(0).Item("CallListAllocationTypeID"))
                    Me.SetAlloctionOption = IIf(IsDBNull(dtCallListAllocation.Rows(0).Item("CallListAllocationOptionID")), 0, dtCallListAllocation.Rows(0).Item("CallListAllocationOptionID"))
                    bInitiallyLoadedAllocation = False
                End If
            End If
        End If
        ' A positive ID means an existing allocation, and its first row is assumed present and
        ' updated in place. Otherwise a new header row is added carrying the current ID value.
        If iCallListAllocationID > 0 Then
            Dim drCurrent As DataRow = dtCallListAllocation.Rows(0)
            drCurrent.Item("CallListAllocationTypeID") = tAllocationType
            drCurrent.Item("CallListAllocationOptionID") = tAllocationOption
            drCurrent.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
        Else
            Dim drCurrent As DataRow = dtCallListAllocation.NewRow()
            drCurrent.Item("CallListAllocationID") = iCallListAllocationID
            ' Email mode forces the Users option with specific allocation, whatever the selected
            ' type and option are.
            If rbEmail.Checked Then
                drCurrent.Item("CallListAllocationOptionID") = AllocationOption.Users
                drCurrent.Item("CallListAllocationTypeID") = AllocationType.AllocateToSpecific
            Else
                drCurrent.Item("CallListAllocationOptionID") = tAllocationOption
                drCurrent.Item("CallListAllocationTypeID") = tAllocationType
            End If
            drCurrent.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
            dtCallListAllocation.Rows.Add(drCurrent)
        End If
        ' Re-stamping the ID keeps new detail rows tied to the header row that is saved with them.
        If Not dtCallListAllocationDetails Is Nothing Then
            Dim dr() As DataRow = dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)
            For Each drCurrent As DataRow In dr
                drCurrent.Item("CallListAllocationID") = iCallListAllocationID
            Next
        End If
    End Sub
    ''' <summary>
    ''' Clears or binds the allocation option combo, then refreshes the grid columns that depend on
    ''' the type and option. When clearing, the data source is dropped before Items.Clear, because
    ''' items cannot be cleared while the combo is bound.
    ''' </summary>
    Private Sub SetAllocationOptionCombo(ByVal bClear As Boolean)
        If bClear Then
            If cmbAllocationOption.DataSource IsNot Nothing Then cmbAllocationOption.DataSource = Nothing
            If cmbAllocationOption.Items.Count > 0 Then cmbAllocationOption.Items.Clear()
        Else
            If dsLookups IsNot Nothing AndAlso dsLookups.Tables("tblCallListAllocationOption") IsNot Nothing Then
                With cmbAllocationOption
                    .DisplayMember = "Name"
                    .ValueMember = "AllocationOptionID"
                    .DataSource = dsLookups.Tables("tblCallListAllocationOption")
                    ' Binding selects the first option whenever the lookup table has any rows.
                    If cmbAllocationOption.Items.Count > 0 Then .SelectedIndex = 0
                End With
            End If
        End If
        SetAllocationGridWithMakeAccountManager()
    End Sub
    ''' <summary>
    ''' Adds a detail row for each owner in the given table that the current details lack. Owners
    ''' already present are left unchanged, and nothing is removed.
    ''' </summary>
    Private Sub UpdateCallListAllocationDetails(ByVal dtAllocationOptionDetails As DataTable)
        For Each dr As DataRow In dtAllocationOptionDetails.Rows
            Dim drSelection() As DataRow = dtCallListAllocationDetails.Select("OwnerID =" & dr.Item("OwnerID"), Nothing, DataViewRowState.CurrentRows)
            If drSelection.Length <= 0 Then
                Dim drNew As DataRow = dtCallListAllocationDetails.NewRow
                drNew.Item("bSelect") = False
                ' Each new row takes the temporary ID counter, which then drops by one. Rows added
                ' in one pass therefore get distinct IDs n, n-1, n-2 and so on.
                drNew.Item("CallListAllocationDetailID") = iTempCallListAllocationDetailID
                iTempCallListAllocationDetailID = iTempCallListAllocationDetailID - 1
                drNew.Item("CallListAllocationID") = iCallListAllocationID
                drNew.Item("OwnerID") = dr.Item("OwnerID")
                drNew.Item("Name") = dr.Item("Name")
                drNew.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dtCallListAllocationDetails.Rows.Add(drNew)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Counts prospects with no allocation detail, where the detail ID is null or 0, and shows that
    ''' count on the labels for the current mode. For example, 50 current rows with 12 unallocated
    ''' show 12, and show 38 as auto-allocated to the account manager.
    ''' </summary>
    Private Sub CalculateUnallocatedProspects()

        Dim iCount As Integer = 0
        Dim iNewCount As Integer = 0
        If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
            ' Both counts take current rows only, so rows marked deleted are left out.
            iCount = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("", Nothing, DataViewRowState.CurrentRows).Length
            Dim drUnAllocatedProspects() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID, 0) = 0", Nothing, DataViewRowState.CurrentRows)
            If drUnAllocatedProspects.Length > 0 Then
                iNewCount = drUnAllocatedProspects.Length
            End If
        End If
        ' The unallocated count is stored for use elsewhere in the form, and it is 0 when no list
        ' is loaded.
        iUnAllocatedProspectCount = iNewCount

        ' Email mode updates only its own unallocated label and textbox. The auto-allocated label
        ' is left as it was.
        If rbEmail.Checked Then
            lnkUnAllocatedProspectsEmail.Text = iNewCount.ToString
            txtAllocateCountEmail.Text = iNewCount.ToString
        Else
            lnkUnAllocatedProspects.Text = iNewCount.ToString
            txtAllocateCount.Text = iNewCount.ToString
            lnkAutoAllocatedProspectsToAccMgr.Text = (iCount - iNewCount).ToString
        End If

    End Sub
    ''' <summary>
    ''' The make-account-manager column is shown only for specific allocation with the Users or None
    ''' option. The other columns narrow to make room: 110+65+65 with the column, 140+75+75 without
    ''' it.
    ''' </summary>
    Private Sub SetAllocationGridWithMakeAccountManager()
        ' The check skips everything until the grid's columns have been created.
        If dgvAllocationOptions.Columns.Count > 0 Then
            If tAllocationType = AllocationType.AllocateToSpecific AndAlso (AllocationOption.Users = tAllocationOption OrElse AllocationOption.None = tAllocationOption) Then
                dgvAllocationOptions.Columns("bMakeAccountManager").Visible = True
                dgvAllocationOptions.Columns("Name").Width = 110
                dgvAllocationOptions.Columns("AllocatedCount").Width = 65
                dgvAllocationOptions.Columns("ProcessedCount").Width = 65
            Else
                dgvAllocationOptions.Columns("bMakeAccountManager").Visible = False
                dgvAllocationOptions.Columns("Name").Width = 140
                dgvAllocationOptions.Columns("AllocatedCount").Width = 75
                dgvAllocationOptions.Columns("ProcessedCount").Width = 75
            End If
        End If
    End Sub
#End Region

End Class
