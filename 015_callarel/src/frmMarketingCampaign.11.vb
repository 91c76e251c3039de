' Lets the campaign form allocate prospects to allocation options, clear allocations, show
' unallocated prospects and prepare the email tab, all by reading and editing the in-memory tables
' dsCampaignProspectList and dtCallListAllocationDetails. The two allocation buttons open a
' prospect picker dialog, take its result as the prospects to allocate, and stamp the
' CallListAllocationDetailID of the option under the grid's current position onto matching rows of
' tblCampaignProspectList. UpdateAllocationCount and CalculateUnallocatedProspects then refresh
' the totals. The email tab only opens once the campaign has no unsaved changes, and it loads
' queries, prospects, attachments and allocated senders on demand. With Option Compare Text,
' string comparisons such as the empty-text checks are case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmMarketingCampaign
    Inherits frmBase

    ''' <summary>
    ''' Allocates prospects picked through the query filter dialog to the highlighted allocation
    ''' option, changing only the in-memory prospect table; nothing is saved here. It does nothing
    ''' unless the prospect list is loaded and at least one allocation option row is current.
    ''' </summary>
    Private Sub btnQueryAndAllocate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQueryAndAllocate.Click
        Try
            Dim oFrmProspectFilter As frmProspectFilter
            Dim dsFilterResult As DataSet
            If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
                ' The Select with an empty filter and CurrentRows counts only rows not marked
                ' Deleted, so options removed by ClearPreviousAllocation do not count as
                ' available.
                If Not dtCallListAllocationDetails Is Nothing AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                    ' When IsHililigtedRowDifferFromSelectedRow returns False, the user must
                    ' confirm that only the highlighted option receives prospects; answering No
                    ' leaves without opening the dialog.
                    If Not IsHililigtedRowDifferFromSelectedRow() Then
                        If (mCommon.MsgBox("Prospects will be allocated only to highlighted row. Are you sure you want to continue?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "salestar connect") = DialogResult.No) Then Exit Sub
                    End If
                    oFrmProspectFilter = New frmProspectFilter(BuiltQueryID, True, iCampaignID, "", "")
                    oFrmProspectFilter.SalestarOwner = Me
                    oFrmProspectFilter.StartPosition = FormStartPosition.CenterScreen
                    oFrmProspectFilter.ShowDialog()
                    If Not oFrmProspectFilter.dsCampaignProspectList Is Nothing Then
                        ' The result set is copied before the dialog is disposed a few lines
                        ' later, so the table handed on does not depend on the disposed form.
                        dsFilterResult = oFrmProspectFilter.dsCampaignProspectList.Copy
                        If Not dsFilterResult.Tables("tblCampaignProspectListResult") Is Nothing Then
                            ' The filter dialog returns its matches in
                            ' tblCampaignProspectListResult; they become the allocation set, and
                            ' the loops below read dtProspectsForAllocation.
                            SetProspectsForAllocation = dsFilterResult.Tables("tblCampaignProspectListResult")
                        End If
                    End If
                    oFrmProspectFilter.Dispose()
                    If Not dgvAllocationOptions Is Nothing AndAlso dgvAllocationOptions.Rows.Count > 0 AndAlso Not dgvAllocationOptions.CurrentCell Is Nothing Then
                        Dim iAllocationTypeID As Integer = 0
                        ' The CurrencyManager bound to the grid's DataView points at the row the
                        ' grid is positioned on, so its CallListAllocationDetailID identifies the
                        ' target option.
                        Dim cmCall As CurrencyManager = CType(Me.BindingContext(CType(dgvAllocationOptions.DataSource, DataView)), CurrencyManager)
                        ' If the current option's ID does not parse, iAllocationTypeID stays 0 and
                        ' both loops below are skipped, so no prospect is changed.
                        If Integer.TryParse(CType(cmCall.Current, System.Data.DataRowView)("CallListAllocationDetailID"), iAllocationTypeID) Then
                            iAllocationTypeID = Integer.Parse(CType(cmCall.Current, System.Data.DataRowView)("CallListAllocationDetailID").ToString)
                        End If
                        Dim bIsProspectsAlreadySentOtherAllocation As Boolean = False
                        If Not dtProspectsForAllocation Is Nothing AndAlso iAllocationTypeID <> 0 Then
                            For Each prosDr As DataRow In dtProspectsForAllocation.Rows
                                ' Each picked prospect is looked up in the campaign list by ID,
                                ' e.g. ID 42 gives the filter "CampaignProspectListID =42"; only
                                ' the first current match is used.
                                Dim drCampaignProspectList As DataRow() = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CampaignProspectListID =" & prosDr("CampaignProspectListID"), Nothing, DataViewRowState.CurrentRows)
                                If drCampaignProspectList.Length > 0 Then
                                    ' A null allocation counts as 0. With selected option 5, a
                                    ' prospect already on option 7 sets the flag, while one on 5
                                    ' or unallocated does not; the first hit ends the scan.
                                    If IIf(IsDBNull(drCampaignProspectList(0)("CallListAllocationDetailID")), 0, drCampaignProspectList(0)("CallListAllocationDetailID")) <> 0 AndAlso _
                                        IIf(IsDBNull(drCampaignProspectList(0)("CallListAllocationDetailID")), 0, drCampaignProspectList(0)("CallListAllocationDetailID")) <> iAllocationTypeID Then
                                        bIsProspectsAlreadySentOtherAllocation = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                        Dim bOptionFlag As Boolean = False
                        If bIsProspectsAlreadySentOtherAllocation Then
                            ' The question quotes the allocation button's caption in full, then
                            ' again with its last three characters dropped from the trimmed text.
                            If (mCommon.MsgBox("One or more prospect(s) already allocated to " & btnAllocationOptions.Text & ". All existing allocations will be replaced by the selected " & btnAllocationOptions.Text.Trim.Substring(0, btnAllocationOptions.Text.Trim.Length() - 3) & ". Are you sure you want to continue?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "salestar connect") = DialogResult.Yes) Then
                                bOptionFlag = True
                            End If
                        Else
                            bOptionFlag = True
                        End If
                        ' Allocation goes ahead when no prospect belongs to another option, or
                        ' when the user confirmed replacing those allocations.
                        If bOptionFlag Then
                            If Not dtProspectsForAllocation Is Nothing AndAlso iAllocationTypeID <> 0 Then
                                For Each prosDr As DataRow In dtProspectsForAllocation.Rows
                                    Dim drCampaignProspectList As DataRow() = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CampaignProspectListID =" & prosDr("CampaignProspectListID"), Nothing, DataViewRowState.CurrentRows)
                                    If drCampaignProspectList.Length > 0 Then
                                        If IIf(IsDBNull(drCampaignProspectList(0)("CallListAllocationDetailID")), 0, drCampaignProspectList(0)("CallListAllocationDetailID")) <> 0 Then
                                            bIsProspectsAlreadySentOtherAllocation = True
                                        End If
                                        ' The selected option's ID overwrites whatever allocation
                                        ' the prospect had, so confirmed reallocations replace
                                        ' earlier ones.
                                        drCampaignProspectList(0)("CallListAllocationDetailID") = iAllocationTypeID
                                    End If
                                Next
                            End If
                        End If
                    End If
                    ' Counts are refreshed whenever the dialog was shown, even if it was cancelled
                    ' or the user declined the replacement.
                    UpdateAllocationCount()
                    CalculateUnallocatedProspects()
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Allocates prospects that have no allocation yet to the highlighted option and saves right
    ''' away through ScilentSave, which is why it first insists that the campaign has no unsaved
    ''' changes.
    ''' </summary>
    Private Sub btnViewListAllocate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewListAllocate.Click
        Try
            Dim oFrmProspect As frmProspect

            If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
                If Not dtCallListAllocationDetails Is Nothing AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                    ' Blocks the action when dsCampaign or dsCampaignProspectList has pending
                    ' changes, or when allocation option rows have been added or deleted since the
                    ' last save.
                    If Not (dsCampaign.GetChanges() Is Nothing AndAlso dsCampaignProspectList.GetChanges() Is Nothing AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.Deleted).Length = 0 AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.Added).Length = 0) Then
                        mCommon.MsgBox("Please save the campaign to continue with allocation.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                    If Not IsHililigtedRowDifferFromSelectedRow() Then
                        If (mCommon.MsgBox("Prospects will be allocated only to highlighted row. Are you sure you want to continue?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "salestar connect") = DialogResult.No) Then Exit Sub
                    End If
                    Dim dtProspects As New DataTable
                    dtProspects = dsCampaignProspectList.Tables("tblCampaignProspectList").Clone()
                    ' Prospects whose CallListAllocationDetailID is NULL or 0 count as
                    ' unallocated; if there are none, the user is told all prospects are
                    ' allocated.
                    Dim dr() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID,0) =0", Nothing, DataViewRowState.CurrentRows)
                    If dr.Length > 0 Then
                        For Each dRow As DataRow In dr
                            ' The clone shares the prospect table's columns, but each new row
                            ' carries only CampaignProspectListID, which is what the prospect
                            ' dialog receives.
                            Dim drAllocated As DataRow = dtProspects.NewRow()
                            drAllocated("CampaignProspectListID") = dRow("CampaignProspectListID")
                            dtProspects.Rows.Add(drAllocated)
                        Next
                        oFrmProspect = New frmProspect(iCampaignID, True, txtCampaignName.Text.Trim())
                        oFrmProspect.SalestarOwner = Me
                        oFrmProspect.StartPosition = FormStartPosition.CenterScreen
                        oFrmProspect.dtCampaignProspectList = dtProspects
                        oFrmProspect.ShowDialog()
                        If Not oFrmProspect.dtCampaignProspectList Is Nothing Then
                            Dim dtProspectsResult As DataTable = oFrmProspect.dtCampaignProspectList.Copy
                            ' Whatever the prospect dialog leaves in dtCampaignProspectList
                            ' becomes the allocation set, copied before the dialog is disposed.
                            SetProspectsForAllocation = dtProspectsResult
                        End If
                        oFrmProspect.Dispose()
                        If Not dgvAllocationOptions Is Nothing AndAlso dgvAllocationOptions.Rows.Count > 0 AndAlso Not dgvAllocationOptions.CurrentCell Is Nothing Then
                            Dim iAllocationTypeID As Integer = 0
                            Dim cmCall As CurrencyManager = CType(Me.BindingContext(CType(dgvAllocationOptions.DataSource, DataView)), CurrencyManager)
                            If Integer.TryParse(CType(cmCall.Current, System.Data.DataRowView)("CallListAllocationDetailID"), iAllocationTypeID) Then
                                iAllocationTypeID = Integer.Parse(CType(cmCall.Current, System.Data.DataRowView)("CallListAllocationDetailID").ToString)
                            End If
                            If Not dtProspectsForAllocation Is Nothing AndAlso iAllocationTypeID <> 0 Then
                                For Each prosDr As DataRow In dtProspectsForAllocation.Rows
                                    Dim drCampaignProspectList As DataRow() = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CampaignProspectListID =" & prosDr("CampaignProspectListID"), Nothing, DataViewRowState.CurrentRows)
                                    If drCampaignProspectList.Length > 0 Then
                                        ' Unlike the query-based allocation, this overwrites the
                                        ' allocation without asking, even if the prospect already
                                        ' belongs to another option.
                                        drCampaignProspectList(0)("CallListAllocationDetailID") = iAllocationTypeID
                                    End If
                                Next
                                UpdateAllocationCount()
                                ' The save runs only when a valid option ID was found and a
                                ' prospect set exists, right after the counts are updated.
                                ScilentSave()
                            End If
                        End If
                        CalculateUnallocatedProspects()
                    Else
                        mCommon.MsgBox("All prospects are allocated.", MsgBoxStyle.Information, "salestar connect")
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reports whether the allocation type may still change: once any current prospect has
    ''' bProcessed = 1, it may not. When the prospect table is not loaded, nothing is returned
    ''' explicitly, so the Boolean default, False, comes back.
    ''' </summary>
    Private Function AllowToChangeTheAllocationType() As Boolean
        Dim bAllowType As Boolean = True
        If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
            Dim dr() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("bProcessed = 1", Nothing, DataViewRowState.CurrentRows)
            If dr.Length > 0 Then
                bAllowType = False
            End If
            Return bAllowType
        End If
    End Function

    ''' <summary>
    ''' Reports whether any current prospect has a non-zero, non-null allocation. Like the function
    ''' above, it yields False when the prospect table is not loaded.
    ''' </summary>
    Private Function IsAllocatedProspectsAvailable() As Boolean
        Dim bIsAvailable As Boolean = False
        If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
            Dim drAllocatedProspects() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID,0) <> 0", Nothing, DataViewRowState.CurrentRows)
            If drAllocatedProspects.Length > 0 Then
                bIsAvailable = True
            End If
            Return bIsAvailable
        End If
    End Function

    ''' <summary>
    ''' Undoes all allocation: unbinds the option grid, nulls every prospect's allocation ID and
    ''' deletes every current allocation option row, then rebuilds the reassign combos.
    ''' </summary>
    Private Sub ClearPreviousAllocation()
        If Not dgvAllocationOptions Is Nothing AndAlso dgvAllocationOptions.Rows.Count > 0 Then
            ' The current cell is cleared before the data source is removed, so the grid holds no
            ' position on a row that is about to go.
            dgvAllocationOptions.CurrentCell = Nothing
            dgvAllocationOptions.DataSource = Nothing
        End If
        If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
            Dim drProspect() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("", Nothing, DataViewRowState.CurrentRows)
            If drProspect.Length > 0 Then
                For Each dr As DataRow In drProspect
                    ' Setting DBNull rather than 0 still counts as unallocated, because the
                    ' filters here use IsNull(...,0).
                    dr("CallListAllocationDetailID") = DBNull.Value
                Next
            End If
        End If
        If Not dtCallListAllocationDetails Is Nothing AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 0 Then
            Dim drAllocationDetailsDrs() As DataRow = dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)
            For Each dr As DataRow In drAllocationDetailsDrs
                ' DataRow.Delete marks saved rows as Deleted, which keeps them for the next save,
                ' and drops rows added since the last AcceptChanges; either way they vanish from
                ' CurrentRows views.
                dr.Delete()
            Next
            FillReassignCombos(False, True)
            RestrictAllocationCombo()
        End If
    End Sub

    ''' <summary>
    ''' Shows the prospects still unallocated under the current allocation type in a read-only
    ''' prospect dialog; its result is not read back.
    ''' </summary>
    Private Sub lnkViewUnAllocatedProspects_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkViewUnAllocatedProspects.Click
        Dim dr() As DataRow = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim dtProspects As New DataTable
            If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
                dtProspects = dsCampaignProspectList.Tables("tblCampaignProspectList").Clone()
                ' What counts as unallocated depends on the allocation type: a missing
                ' CallListAllocationDetailID for account managers, a missing OriginatingSiteID for
                ' originating sites.
                If tAllocationType = AllocationType.AllocateToAccountManager Then
                    dr = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID,0) =0", Nothing, DataViewRowState.CurrentRows)
                ElseIf tAllocationType = AllocationType.AllocateToOriginatingSite Then
                    dr = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(OriginatingSiteID,0) =0", Nothing, DataViewRowState.CurrentRows)
                End If
                For Each dRow As DataRow In dr
                    Dim drAllocated As DataRow = dtProspects.NewRow()
                    drAllocated("CampaignProspectListID") = dRow("CampaignProspectListID")
                    dtProspects.Rows.Add(drAllocated)
                Next
                ' The wait cursor is reset before the modal dialog opens, and the Finally block
                ' resets it again if anything throws.
                Me.Cursor = Cursors.Default
                Dim oFrmProspect As New frmProspect(iCampaignID, True, txtCampaignName.Text.Trim())
                oFrmProspect.dtCampaignProspectList = dtProspects
                oFrmProspect.SalestarOwner = Me
                oFrmProspect.StartPosition = FormStartPosition.CenterScreen
                oFrmProspect.ShowDialog()
                oFrmProspect.Dispose()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the allocation option grid to the current option rows. When account-manager
    ''' allocation is chosen and no option rows remain, it seeds one row per account manager from
    ''' the web service.
    ''' </summary>
    Private Sub ResetAllocationOptionGrid()
        If Not dtCallListAllocationDetails Is Nothing Then
            If Not dgvAllocationOptions Is Nothing AndAlso Not dgvAllocationOptions.DataSource Is Nothing Then
                dgvAllocationOptions.DataSource = Nothing
            End If
            GridInitialize()
            CreateGridColumnStyleForAllocationOptionGrid()
            ' The DataView filters to CurrentRows, so options deleted by ClearPreviousAllocation
            ' stay hidden from the grid until the changes are saved.
            dgvAllocationOptions.DataSource = New DataView(dtCallListAllocationDetails, Nothing, Nothing, DataViewRowState.CurrentRows)
            RestrictAllocationCombo()
            If rbAllocateToAccountMamager.Checked Then
                ' Only current rows are counted, so rows marked Deleted by ClearPreviousAllocation
                ' do not stop the table from being reseeded.
                If dtCallListAllocationDetails Is Nothing OrElse dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length < 1 Then
                    ' Fetches the campaign's account managers. It goes on only if the result has
                    ' tblCallListAllocationDetail, and it also keeps that set's
                    ' tblCampaignProspectAccountManagers table.
                    Dim dsAccountMangers As DataSet = oWS.CampaignProspectAccountManagerList(iCampaignID, cSession.DealerCode)
                    If Not dsAccountMangers Is Nothing AndAlso Not dsAccountMangers.Tables("tblCallListAllocationDetail") Is Nothing Then
                        dtCampaignProspectAccountManagers = dsAccountMangers.Tables("tblCampaignProspectAccountManagers")
                        For Each drAccountManagers As DataRow In dsAccountMangers.Tables("tblCallListAllocationDetail").Rows
                            Dim dRow As DataRow = dtCallListAllocationDetails.NewRow()
                            dRow("bSelect") = False
                            ' Each new option takes the running temporary ID, and the counter then
                            ' drops by one so the IDs stay distinct; starting from -1, three
                            ' managers get -1, -2 and -3.
                            dRow("CallListAllocationDetailID") = iTempCallListAllocationDetailID
                            iTempCallListAllocationDetailID = iTempCallListAllocationDetailID - 1
                            dRow("CallListAllocationID") = iCallListAllocationID
                            dRow("OwnerID") = drAccountManagers("EmployeeID")
                            dRow("Name") = drAccountManagers("Name")
                            dRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            dtCallListAllocationDetails.Rows.Add(dRow)
                        Next
                        ' The grid is rebound after seeding, so the new option rows appear at
                        ' once.
                        dgvAllocationOptions.DataSource = New DataView(dtCallListAllocationDetails, Nothing, Nothing, DataViewRowState.CurrentRows)
                    End If
                End If
            End If
            SetAllocationGridWithMakeAccountManager()
        End If
    End Sub

    ''' <summary>
    ''' Prepares the email tab each time it is entered. With unsaved changes it sends the user back
    ''' to the first tab; with no prospects it sends them to the second tab.
    ''' </summary>
    Private Sub tpEmail_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpEmail.Enter
        Try
            If Not (dsCampaign.GetChanges() Is Nothing AndAlso dsCampaignProspectList.GetChanges() Is Nothing) Then
                mCommon.MsgBox("Please save the campaign to continue with email.", MsgBoxStyle.Information, "salestar connect")
                tcMain.SelectedIndex = 0
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' Built queries are fetched only when no cached rows exist, so later visits reuse the
            ' first result.
            If dsBuiltQuery Is Nothing OrElse dsBuiltQuery.Tables("tblBuiltQuery") Is Nothing OrElse dsBuiltQuery.Tables("tblBuiltQuery").Rows.Count = 0 Then
                dsBuiltQuery = New DataSet
                dsBuiltQuery = oWS.BuiltQueryListByCampaignId(iCampaignID, cSession.DealerCode)
            End If
            If Not dsBuiltQuery Is Nothing AndAlso Not dsBuiltQuery.Tables("tblBuiltQuery") Is Nothing AndAlso dsBuiltQuery.Tables("tblBuiltQuery").Rows.Count > 0 Then
                For Each dr As DataRow In dsBuiltQuery.Tables("tblBuiltQuery").Rows
                    Dim sQueryText As String = IIf(IsDBNull(dr("QueryText")), "", dr("QueryText"))
                    If sQueryText <> "" Then
                        ' Each non-empty query is run and its prospect details are merged into
                        ' dsProspectDetailList, so several queries add to one table.
                        dsProspectDetailList.Merge(oWS.GetProspectQueryResult(sQueryText, "tblProspectDetailList", cSession.DealerCode))
                    End If
                Next
            End If
            If dsCampaignProspectList Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count = 0 Then
                dsCampaignProspectList = New DataSet
                ' The prospect list is reloaded only when it is missing or empty; if it is still
                ' empty, email cannot continue.
                dsCampaignProspectList = oWS.ListCampaignProspectList(CampaignID, cSession.DealerCode)
                If dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count = 0 Then
                    Me.Cursor = Cursors.Default
                    mCommon.MsgBox("No prospects have been selected for the campaign. Please select prospects to continue.", MsgBoxStyle.Information, "salestar connect")
                    tcMain.SelectedIndex = 1
                    Exit Sub
                End If
            End If
            ' Attachments are loaded only while the attachment set has no tables, so this happens
            ' once.
            If dsCampaignAttachment.Tables.Count <= 0 Then
                dsCampaignAttachment = oWS.CampaignAttachmentList(iCampaignID, cSession.DealerCode)
            End If
            If Not dgvSendingEmails Is Nothing AndAlso Not dgvSendingEmails.DataSource Is Nothing Then
                dgvSendingEmails.DataSource = Nothing
            End If
            GridInitializeSendingEmail()
            dsCampaignAllocatedEmails = oWS.ListCampaignProspectListAllocatedEmail(CampaignID, cSession.LogedInEmployeeID, cSession.DealerCode)
            If Not dsCampaignAllocatedEmails Is Nothing AndAlso dsCampaignAllocatedEmails.Tables.Count > 0 AndAlso Not dsCampaignAllocatedEmails.Tables("tblCampaignProspectListAllocatedEmail") Is Nothing Then
                Dim sDistinctArray() As String = {"EmployeeID", "AllocatedTo", "ReplyTo"}
                ' ToTable with distinct set to True keeps one row per sender combination of
                ' EmployeeID, AllocatedTo and ReplyTo, even when a sender has many prospects.
                dtCampaignAllocatedEmails = dsCampaignAllocatedEmails.Tables("tblCampaignProspectListAllocatedEmail").DefaultView.ToTable(True, sDistinctArray)
                ' A row with EmployeeID 0 and the text N/A stands for prospects without an
                ' allocated sender. It is added when no sender rows came back, or when some
                ' current prospect has a NULL or 0 allocation ID.
                If dtCampaignAllocatedEmails.Rows.Count < 1 Then
                    dtCampaignAllocatedEmails.Rows.Add(New Object() {0, "N/A", ""})
                ElseIf dsCampaignProspectList.Tables("tblCampaignProspectList").Select("ISNULL(CallListAllocationDetailID,0) =0").Length > 0 Then
                    dtCampaignAllocatedEmails.Rows.Add(New Object() {0, "N/A", ""})
                End If
                dgvSendingEmails.DataSource = dtCampaignAllocatedEmails
            End If
            ' The email details and the attachment list are refreshed only after the sender grid
            ' has been rebound.
            DisplayEmailData()
            SetCampaignAttachmentListView()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
