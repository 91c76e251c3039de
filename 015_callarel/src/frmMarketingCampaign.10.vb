' Lets the user allocate a marketing campaign's prospects to employees, account managers or
' originating sites, and move prospects between those allocations. Prospect rows in
' tblCampaignProspectList of dsCampaignProspectList point at allocation detail rows in
' dtCallListAllocationDetails through CallListAllocationDetailID. The grid handlers keep the
' detail rows' bSelect and bMakeAccountManager flags in step with the grid checkboxes. Reassigning
' rewrites that link on prospect rows, then UpdateAllocationCount recounts each detail's
' AllocatedCount and refreshes the buttons. SetAllocationOptionsDetailsForSiteAndManager merges
' owners returned by the web service into the detail table under decreasing temporary IDs. Option
' Compare Text makes VB string comparisons in this file case-insensitive.
Option Compare Text
Imports Calritro.View.Common


Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region "Variables"
#End Region

#Region "Controls"
#End Region

#Region "Reassign Prospects between Employees in the Advance Tab"
    ''' <summary>
    ''' Moves the first iQuantity unprocessed prospects, in SortColumn order, from the detail chosen
    ''' in cbProspectsFrom to the one in cbProspectsTo. It returns silently when the target combo
    ''' has no value, when there are no current detail rows, or when the entered text is not an
    ''' integer of zero or more. For example, with iReassignCallListAllocatePeospectsCount at 10,
    ''' entering 4 moves four rows and leaves 6 in the counter and the textbox, while entering 12
    ''' shows a message and resets the textbox to 10.
    ''' </summary>
    Private Sub btnReassign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReassign.Click
        Dim iQuantity As Integer
        Dim oData() As DataRow
        Dim iRowIndex As Integer
        Try
            If (dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing) Then
                ' No target chosen means there is nowhere to move prospects, so the method leaves
                ' without a message.
                If cbProspectsTo.SelectedValue Is Nothing Then Exit Sub
                iQuantity = 0
                If (dtCallListAllocationDetails IsNot Nothing AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 0) Then
                    '--- If  reassign values are provided then check for them
                    If Integer.TryParse(txtReassignCount.Text.Trim(), iQuantity) AndAlso iQuantity >= 0 Then
                        ' The upper bound is the remaining reassignable count kept on the form,
                        ' not the number of rows the filter below finds.
                        If (iQuantity > iReassignCallListAllocatePeospectsCount) Then
                            mCommon.MsgBox("Quantity to be reassigned cannot be greater than the total allocated quantity.", MsgBoxStyle.Information, "calritro connect")
                            txtReassignCount.Text = iReassignCallListAllocatePeospectsCount.ToString()
                            Exit Sub
                        End If
                        '-- Get all prospects that to be assigned again
                        oData = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID, 0) =" & cbProspectsFrom.SelectedValue & "And IsNull(bProcessed,0) =0", "SortColumn ASC", DataViewRowState.CurrentRows)
                        ' Rows change only when at least iQuantity matching prospects exist;
                        ' otherwise nothing happens and no message is shown. A quantity of 0 with
                        ' matches moves no rows but still runs the counter and refresh steps.
                        If (oData.Length > 0 AndAlso oData.Length >= iQuantity) Then
                            For iRowIndex = 0 To iQuantity - 1
                                ' The prospect is re-pointed at the target detail and its
                                ' processed flag and processing user are cleared, so the new owner
                                ' gets it as unprocessed.
                                oData(iRowIndex).Item("CallListAllocationDetailID") = cbProspectsTo.SelectedValue
                                oData(iRowIndex).Item("bProcessed") = 0
                                oData(iRowIndex).Item("bProcessedUserID") = DBNull.Value
                            Next
                            ' The moved rows are taken off the remaining count, and the selected
                            ' count and the textbox follow it, so another click cannot move more
                            ' than was originally reassignable.
                            iReassignCallListAllocatePeospectsCount = iReassignCallListAllocatePeospectsCount - iQuantity
                            iSelectedCallListAllocateProspectsCount = iReassignCallListAllocatePeospectsCount
                            txtReassignCount.Text = iReassignCallListAllocatePeospectsCount.ToString()
                            ' For account-manager allocation the detail rows are merged again from
                            ' the service, which also refreshes each owner's AllocatedCount.
                            If (tAllocationType = AllocationType.AllocateToAccountManager) Then
                                SetAllocationOptionsDetailsForSiteAndManager()
                            End If
                            ' Recounts AllocatedCount from the prospect rows after the move.
                            UpdateAllocationCount()
                            CalculateUnallocatedProspects()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    '*** Restrict allocation Combo
    Private Sub RestrictAllocationCombo()
        ' Sets which allocation controls are enabled, based on whether allocation details or
        ' allocated prospects already exist. In account-manager mode the option is forced to Users
        ' and locked. The allocation-options and remove buttons are then enabled only when some
        ' prospect has a nonzero detail ID, and auto-allocate is enabled only when none has. In
        ' specific mode both buttons are enabled; in any other mode the button states are left as
        ' they were.
        Dim bIsDataAvailable As Boolean
        Dim oData() As DataRow
        Try
            ' The option combo is locked as soon as any current detail row exists, so the
            ' allocation option cannot change under existing allocations.
            If (dtCallListAllocationDetails IsNot Nothing AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 0) Then
                cmbAllocationOption.Enabled = False
            Else
                cmbAllocationOption.Enabled = True
            End If
            ' This branch runs after the lock above, so account-manager mode disables the combo
            ' even when no details exist.
            If rbAllocateToAccountMamager.Checked Then
                SetAllocationOptionCombo(False)
                SetAlloctionOption = AllocationOption.Users
                cmbAllocationOption.Enabled = False
                bIsDataAvailable = False
                If (dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing) Then
                    ' A detail ID of 0 or null means the prospect is not allocated; one nonzero
                    ' row is enough to count as existing data.
                    oData = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID,0) <>0", Nothing, DataViewRowState.CurrentRows)
                    If (oData.Length) > 0 Then
                        bIsDataAvailable = True
                    End If
                End If
                ' Auto-allocate and the manual buttons are mutually exclusive here: auto-allocate
                ' only before anything is allocated, manual edits only after.
                If (Not bIsDataAvailable) Then
                    btnAllocationOptions.Enabled = False
                    btnRemoveSelectedProspect.Enabled = False
                    btnAutoAllocateToAccMgr.Enabled = True
                Else
                    btnAllocationOptions.Enabled = True
                    btnRemoveSelectedProspect.Enabled = True
                    btnAutoAllocateToAccMgr.Enabled = False
                End If

            ElseIf rbAllocateToSpecific.Checked Then
                ' Specific allocation never touches the auto-allocate button.
                btnAllocationOptions.Enabled = True
                btnRemoveSelectedProspect.Enabled = True
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    '*** Grid Initialization for advanced tab. 
    Private Sub GridInitializeAdvancedAllocation()
        ' Prepares the advanced-tab grid: columns are cleared first, the counts are computed, then
        ' the common styling and fixed-size, single full-row selection settings are applied.
        ' Unlike the basic grid, rows do not auto-size, and the header height is fixed at 40.
        Try
            dgvAdvancedAllocationDetails.Columns.Clear()
            CalculateAndDisplayAdvancedGridCounts()
            SetAllocatedAndUnAllocatedAdvancedTextBoxCounts()
            mCommon.GridStyling(dgvAdvancedAllocationDetails)
            dgvAdvancedAllocationDetails.AllowUserToAddRows = False
            dgvAdvancedAllocationDetails.AllowUserToDeleteRows = False
            dgvAdvancedAllocationDetails.AllowUserToOrderColumns = False
            dgvAdvancedAllocationDetails.AllowUserToResizeColumns = True
            dgvAdvancedAllocationDetails.AllowUserToResizeRows = False
            dgvAdvancedAllocationDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvAdvancedAllocationDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvAdvancedAllocationDetails.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgvAdvancedAllocationDetails.MultiSelect = False
            dgvAdvancedAllocationDetails.RowHeadersVisible = False
            dgvAdvancedAllocationDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' With AutoGenerateColumns off, binding a data source does not create columns, so the
            ' columns cleared above must be added explicitly.
            dgvAdvancedAllocationDetails.AutoGenerateColumns = False
            dgvAdvancedAllocationDetails.ColumnHeadersVisible = True
            dgvAdvancedAllocationDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvAdvancedAllocationDetails.ColumnHeadersHeight = 40
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    '*** Grid Initialization for basic tab. 
    Private Sub GridInitialize()
        ' Prepares the basic allocation grid. Rows are cleared before columns, and rows auto-size
        ' to their displayed cells so that wrapped text stays visible.
        Try
            Me.dgvAllocationOptions.Rows.Clear()
            Me.dgvAllocationOptions.Columns.Clear()
            mCommon.GridStyling(dgvAllocationOptions)
            dgvAllocationOptions.AllowUserToAddRows = False
            dgvAllocationOptions.AllowUserToDeleteRows = False
            dgvAllocationOptions.AllowUserToOrderColumns = False
            dgvAllocationOptions.AllowUserToResizeColumns = True
            dgvAllocationOptions.AllowUserToResizeRows = False
            dgvAllocationOptions.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvAllocationOptions.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells
            dgvAllocationOptions.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgvAllocationOptions.MultiSelect = False
            dgvAllocationOptions.RowHeadersVisible = False
            dgvAllocationOptions.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvAllocationOptions.AutoGenerateColumns = False
            dgvAllocationOptions.ColumnHeadersVisible = True
            dgvAllocationOptions.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    '***  For each employee selected in the grid, the Allocated  prospect count is made accurate and is calculated. 
    Private Sub dgvAllocationOptions_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvAllocationOptions.CellClick
        ' Shows in txtUnallocateCount how many prospects of the clicked row's allocation detail
        ' have bProcessed equal to 0. This applies to specific and account-manager allocation
        ' only.
        Try
            If (tAllocationType = AllocationType.AllocateToSpecific OrElse tAllocationType = AllocationType.AllocateToAccountManager) Then
                If (e.RowIndex >= 0) Then
                    If (dsCampaignProspectList IsNot Nothing) Then
                        If (dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing) Then
                            ' This filter has no IsNull, so prospects whose bProcessed is null are
                            ' not counted, unlike the reassign filter.
                            iSelectedCallListAllocateProspectsCount = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID=" & dgvAllocationOptions.Rows(e.RowIndex).Cells("CallListAllocationDetailID").Value & "And bProcessed = 0", Nothing, DataViewRowState.CurrentRows).Length
                        End If
                    End If
                End If
                ' This runs even for a header click (RowIndex -1), where it shows the count left
                ' from the previous click.
                txtUnallocateCount.Text = Me.iSelectedCallListAllocateProspectsCount.ToString()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    '*** When a checkbox is enabled in the grid, the datatable values are also modified along with the is Select column value
    Private Sub dgvAllocationOptions_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvAllocationOptions.CellContentClick
        ' Copies checkbox clicks from the grid into the matching dtCallListAllocationDetails row,
        ' found by CallListAllocationDetailID, with a null ID treated as 0. Column 0 drives
        ' bSelect, refreshes the advanced tab counts and resets the buttons. The
        ' bMakeAccountManager column asks for confirmation before setting the flag.
        Try
            If (e.RowIndex < 0) Then
                Exit Sub
            End If
            If (dtCallListAllocationDetails IsNot Nothing AndAlso e.ColumnIndex = 0) Then
                Dim iCallListAllocationDetailID As Integer
                Dim dtClientRow() As DataRow
                iCallListAllocationDetailID = 0
                ' IIf evaluates both branches, so the cell value is read even when it is DBNull;
                ' only the result depends on the test.
                iCallListAllocationDetailID = IIf(IsDBNull(dgvAllocationOptions.Rows(e.RowIndex).Cells("CallListAllocationDetailID").Value), 0, dgvAllocationOptions.Rows(e.RowIndex).Cells("CallListAllocationDetailID").Value)
                dtClientRow = dtCallListAllocationDetails.Select("CallListAllocationDetailID =" & iCallListAllocationDetailID, Nothing, DataViewRowState.CurrentRows)
                ' When no detail row has this ID, the table is left unchanged but the refresh
                ' below still runs.
                If dtClientRow IsNot Nothing AndAlso dtClientRow.Length > 0 Then
                    If (dgvAllocationOptions.Rows(e.RowIndex).Cells("bselect").Value = True) Then
                        dtClientRow(0)("bSelect") = 1
                    Else
                        dtClientRow(0)("bSelect") = 0
                    End If
                End If

                ' Switching away from the advanced tab and back raises the tab control's
                ' selection-change events again, so whatever reacts to the advanced tab being
                ' shown reruns before its counts are recalculated.
                If (tcAllocation.SelectedIndex = 1) Then
                    tcAllocation.SelectedIndex = 0
                    tcAllocation.SelectedIndex = 1
                    CalculateAndDisplayAdvancedGridCounts()
                    SetAllocatedAndUnAllocatedAdvancedTextBoxCounts()
                End If
                SetButtonEnable()
            End If
            If (e.RowIndex < 0) Then
                Exit Sub
            End If
            ' The column is looked up by name because its position in the grid is not fixed like
            ' the selection column at index 0.
            If (dtCallListAllocationDetails IsNot Nothing AndAlso e.ColumnIndex = dgvAllocationOptions.Columns("bMakeAccountManager").Index) Then
                Dim iCallListAllocationDetailID As Integer
                Dim dtClientRow() As DataRow
                iCallListAllocationDetailID = 0
                iCallListAllocationDetailID = IIf(IsDBNull(dgvAllocationOptions.Rows(e.RowIndex).Cells("CallListAllocationDetailID").Value), 0, dgvAllocationOptions.Rows(e.RowIndex).Cells("CallListAllocationDetailID").Value)
                dtClientRow = dtCallListAllocationDetails.Select("CallListAllocationDetailID =" & iCallListAllocationDetailID, Nothing, DataViewRowState.CurrentRows)
                If (dtClientRow IsNot Nothing AndAlso dtClientRow.Length > 0) Then
                    If (dgvAllocationOptions.Rows(e.RowIndex).Cells("bMakeAccountManager").Value = True) Then

                        ' DefaultButton2 makes No the default answer. On No, the grid cell and the
                        ' detail row are both reset to unchecked.
                        If (mCommon.MsgBox("Marking selected employee as account manager, would change the account manager of allocated prospects. Do you want to continue?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No) Then
                            dgvAllocationOptions.Rows(e.RowIndex).Cells("bMakeAccountManager").Value = False
                            dtClientRow(0)("bMakeAccountManager") = 0
                            ' Committing and refreshing the edit makes the open checkbox editor
                            ' show the reverted unchecked value.
                            dgvAllocationOptions.CommitEdit(DataGridViewDataErrorContexts.Commit)
                            dgvAllocationOptions.RefreshEdit()
                        Else
                            dtClientRow(0)("bMakeAccountManager") = 1
                        End If

                    Else
                        ' Unchecking needs no confirmation and clears the flag directly.
                        dtClientRow(0)("bMakeAccountManager") = 0
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    '*** When a checkbox is enabled the allocation is done to the employee id corresponding to each row in the grid
    Private Sub dgvAllocationOptions_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvAllocationOptions.CellValueChanged
        Try

            ' Any cell change recomputes the selected detail count held by the form.
            iSelectedCallListDetailCount = GetSelectedAllocationDetailCount()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    '*** This method updates the change in value of allocated prospect against all employees and the unallcoated values are calculated acordingly.
    Private Sub UpdateAllocationCount()
        ' Recounts AllocatedCount for every current detail row, then refreshes the button state.
        ' For example, a detail ID that appears on three prospect rows gets AllocatedCount 3.
        ' Processed and unprocessed prospects both count. The buttons are refreshed even when
        ' either table is missing.
        Dim dr As DataRow
        Dim iAllocateProspectCount As Integer
        Dim dr1() As DataRow
        Dim iRowIndex As Integer
        Try
            If (dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing) Then
                If (dtCallListAllocationDetails IsNot Nothing AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 0) Then
                    ' An empty filter returns all current rows, skipping deleted ones.
                    dr1 = dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)
                    For iRowIndex = 0 To dr1.Length - 1
                        dr = dr1(iRowIndex)
                        iAllocateProspectCount = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID =" & dr("CallListAllocationDetailID"), Nothing, DataViewRowState.CurrentRows).Length
                        dr("AllocatedCount") = iAllocateProspectCount
                    Next
                End If
            End If
            ' Email campaigns use their own button rules.
            If (rbEmail.Checked) Then
                SetButtonEnableEmail()
            Else
                SetButtonEnable()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    '*** Set allocation detailed grid on basis of origination site or account managers
    Private Sub SetAllocationOptionsDetailsForSiteAndManager()
        ' Gets the site or account-manager allocation list from the web service for this campaign,
        ' allocation type and dealer code. On the first call it installs that table as the detail
        ' table. Later calls merge it by OwnerID: new owners get a new row under the current
        ' temporary ID, with their matching prospects pointed at it, and existing owners only get
        ' AllocatedCount. It then reports unallocated prospects. This method has no Try block, so
        ' exceptions go to its caller.
        Dim dsOriginationSiteAllocation As DataSet
        Dim dr As DataRow
        Dim dr1() As DataRow
        Dim drNew As DataRow
        Dim dr2() As DataRow
        Dim drProspect As DataRow
        Dim iRowIndex As Integer
        ' An empty result leaves the details and the unallocated link unchanged, because
        ' everything below depends on the returned table.
        dsOriginationSiteAllocation = Calritro.View.Common.Common.oWS.AllocationOptionListForOriginatingSiteAndAccountManager(iCampaignID, Me.tAllocationType, cSession.DealerCode)
        If dsOriginationSiteAllocation IsNot Nothing AndAlso dsOriginationSiteAllocation.Tables("tblCallListAlocationDetails") IsNot Nothing Then
            If (dtCallListAllocationDetails Is Nothing) Then
                ' The first call takes the service table as it is, so its rows keep the service's
                ' own IDs and no prospect is re-pointed.
                SetAllocationOptionTable = dsOriginationSiteAllocation.Tables("tblCallListAlocationDetails")
            Else
                '--- In case if we select or deselect site or account manager in the combo this logic or function will 
                '--- execute or be called.
                '--- In case of account manager this will be the combo's value's executed logic checking on assigned account manager if exists 
                For Each dr In dsOriginationSiteAllocation.Tables("tblCallListAlocationDetails").Rows
                    ' OwnerID is the merge key; a match of zero rows means this owner is new to
                    ' the detail table.
                    dr1 = dtCallListAllocationDetails.Select("OwnerID=" & dr("OwnerID"), Nothing, DataViewRowState.CurrentRows)
                    If dr1.Length <= 0 Then
                        drNew = dtCallListAllocationDetails.NewRow()
                        drNew("bSelect") = False
                        drNew("CallListAllocationDetailID") = iTempCallListAllocationDetailID
                        drNew("CallListAllocationID") = iCallListAllocationID
                        drNew("OwnerID") = dr("OwnerID")
                        drNew("Name") = dr("Name")
                        drNew("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        ' A null count from the service becomes 0.
                        drNew("AllocatedCount") = IIf(IsDBNull(dr("AllocatedCount")), 0, dr("AllocatedCount"))
                        dtCallListAllocationDetails.Rows.Add(drNew)
                        If (dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing) Then
                            ' Prospects whose AccountManagerID equals the new owner are pointed at
                            ' the new row's ID. For originating site allocation, OriginatingSiteID
                            ' is matched instead.
                            If (tAllocationType = AllocationType.AllocateToOriginatingSite) Then
                                ' Originating-site allocation matches prospects by site, any other
                                ' type by account manager; in both cases the prospect takes the
                                ' new row's temporary ID.
                                dr2 = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("OriginatingSiteID=" & dr("OwnerID"))
                            Else
                                dr2 = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("AccountManagerID=" & dr("OwnerID"))
                            End If
                            If dr2 IsNot Nothing AndAlso dr2.Length > 0 Then
                                For iRowIndex = 0 To dr2.Length - 1
                                    drProspect = dr2(iRowIndex)
                                    drProspect("CallListAllocationDetailID") = iTempCallListAllocationDetailID
                                Next
                            End If
                        End If
                    Else
                        '--  In case if both the dr & dr1 are there in the table then update only AllocatedCount to grid
                        dr1(0)("AllocatedCount") = IIf(IsDBNull(dr("AllocatedCount")), 0, dr("AllocatedCount"))
                    End If
                    ' The counter decreases after every service row, matched or not, so each row
                    ' added in one call gets a different ID.
                    iTempCallListAllocationDetailID = iTempCallListAllocationDetailID - 1
                Next
            End If
            If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then
                Dim drNotProcessedRecords() As DataRow = Nothing

                If (tAllocationType = AllocationType.AllocateToAccountManager) Then
                    ' For account managers, unallocated means no detail ID. For originating sites,
                    ' it means no site ID.
                    drNotProcessedRecords = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID,0) =0", Nothing, DataViewRowState.CurrentRows)
                ElseIf (tAllocationType = AllocationType.AllocateToOriginatingSite) Then
                    drNotProcessedRecords = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(OriginatingSiteID,0) =0", Nothing, DataViewRowState.CurrentRows)
                End If

                If drNotProcessedRecords.Length > 0 Then
                    lnkViewUnAllocatedProspects.Visible = True
                    lblUnAllocatedProspectsReason.Visible = True

                    If (tAllocationType = AllocationType.AllocateToAccountManager) Then
                        lblUnAllocatedProspectsReason.Text = " Prospect(s) without account managers have not been allocated."
                        ' When every current prospect is unallocated, nothing was allocated yet.
                        ' Auto-allocate is then offered and the link and label are hidden. For
                        ' example, 20 prospects with 20 unallocated enables the button, while 20
                        ' with 5 unallocated disables it and shows "5".
                        If (dsCampaignProspectList.Tables("tblCampaignProspectList").Select("", Nothing, DataViewRowState.CurrentRows).Length = drNotProcessedRecords.Length) Then
                            btnAutoAllocateToAccMgr.Enabled = True
                            lnkViewUnAllocatedProspects.Visible = False
                            lblUnAllocatedProspectsReason.Visible = False
                        Else
                            btnAutoAllocateToAccMgr.Enabled = False
                        End If
                    ElseIf (tAllocationType = AllocationType.AllocateToOriginatingSite) Then
                        lblUnAllocatedProspectsReason.Text = " Prospect(s) without an active connection."
                    End If

                    ' The link's text is the number of unallocated prospects; when there are none,
                    ' the link and label visibility is not changed here.
                    lnkViewUnAllocatedProspects.Text = drNotProcessedRecords.Length.ToString

                End If
            End If
        End If
    End Sub

#End Region

End Class
