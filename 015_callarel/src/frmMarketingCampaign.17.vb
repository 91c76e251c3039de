' Moves campaign prospects between an unowned pool and the ticked call-list allocation details,
' one ticked call result at a time, and keeps the advanced allocation grid's counts in step.
' CalculateAndDisplayAdvancedGridCounts rebuilds each call result row's AllocateCount (prospects
' whose CallListAllocationDetailID is null or 0) and UnAllocateCount (prospects held by ticked
' allocation details). SetAllocatedAndUnAllocatedAdvancedTextBoxCounts then sums the ticked rows
' into the two text boxes and into the caps that the buttons check. The allocate and unallocate
' handlers rewrite CallListAllocationDetailID, bProcessed and bProcessedUserID on rows of
' tblCampaignProspectList, and their Finally blocks recount both totals on every path. Option
' Compare Text makes the string comparisons here, such as column names and InStr, ignore case.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmMarketingCampaign
    Inherits callarel.frmBase

    ''' <summary>
    ''' Counts are rebuilt from zero on each call, so the tallies can be added onto freshly cleared
    ''' cells. For every ticked allocation detail and every grid row's call result, the matching
    ''' prospects are added to that row's UnAllocateCount, and the second loop counts unowned
    ''' prospects into AllocateCount. Example: two ticked details holding 3 and 4 prospects with
    ''' call result 5 give that row an UnAllocateCount of 7.
    ''' </summary>
    Private Sub CalculateAndDisplayAdvancedGridCounts()
        Try
            Dim iCallListAllocationDetailID As Integer
            Dim iCallResultID As Integer
            Dim iCount As Integer
            ClearAdvancedAllocationGrid()
            ' Nothing is counted unless all three tables exist, and in that case the values just
            ' cleared remain.
            If Not (dtAdvancedAllocationDetails Is Nothing) AndAlso Not (dtCallListAllocationDetails Is Nothing) AndAlso Not (dsCampaignProspectList Is Nothing) AndAlso Not (dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing) Then
                For Each drCallListAllocationDetail As DataRow In dtCallListAllocationDetails.Select("bSelect =" & 1, "", DataViewRowState.CurrentRows)
                    ' A null detail ID becomes 0, so the filters below then match only prospects
                    ' whose stored ID is 0.
                    iCallListAllocationDetailID = CType(IIf(IsDBNull(drCallListAllocationDetail("CallListAllocationDetailID")), 0, drCallListAllocationDetail("CallListAllocationDetailID")), Integer)
                    For iIndex As Integer = 0 To dtAdvancedAllocationDetails.Rows.Count - 1
                        iCallResultID = CType(dtAdvancedAllocationDetails.Rows(iIndex)("CallResultID"), Integer)
                        ' Call result 0 stands for unprocessed, so prospects with a null
                        ' CallResultID are counted with it, while every other call result needs an
                        ' exact match.
                        If iCallResultID = 0 Then 'Unprocessed

                            iCount = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID =" & iCallListAllocationDetailID & "And (CallResultID =" & iCallResultID & "Or IsNull(CallResultID,0) = 0)", "", DataViewRowState.CurrentRows).Length
                        Else
                            iCount = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID =" & iCallListAllocationDetailID & "And CallResultID =" & iCallResultID, "", DataViewRowState.CurrentRows).Length
                        End If

                        ' The count is added only when exactly one grid row carries this
                        ' CallResultID; with no row or with duplicates it is dropped. A null cell
                        ' is read as 0 before the addition.
                        Dim dr As DataRow() = dtAdvancedAllocationDetails.Select("CallResultID=" & iCallResultID, "", DataViewRowState.CurrentRows)
                        If Not (dr Is Nothing) AndAlso dr.Length = 1 Then
                            dr(0)("UnAllocateCount") = IIf(IsDBNull(dr(0)("UnAllocateCount")), 0, dr(0)("UnAllocateCount")) + iCount
                        End If
                    Next
                Next

                For iIndex As Integer = 0 To dtAdvancedAllocationDetails.Rows.Count - 1
                    iCallResultID = CType(dtAdvancedAllocationDetails.Rows(iIndex)("CallResultID"), Integer)
                    ' IsNull(...,0) = 0 treats a null and a 0 detail ID alike, so prospects
                    ' cleared by the unallocate handler, which writes 0, count as available here.
                    ' Prospects with a null call result fall into the row whose CallResultID is 0.
                    iCount = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID,0) = 0 And IsNull(CallResultID,0) =" & iCallResultID, "", DataViewRowState.CurrentRows).Length
                    Dim dr As DataRow() = dtAdvancedAllocationDetails.Select("CallResultID=" & iCallResultID, "", DataViewRowState.CurrentRows)
                    If Not (dr Is Nothing) AndAlso dr.Length = 1 Then
                        dr(0)("AllocateCount") = IIf(IsDBNull(dr(0)("AllocateCount")), 0, dr(0)("AllocateCount")) + iCount
                    End If
                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Zeroes both count columns on all current rows; the counting method depends on this before it
    ''' accumulates.
    ''' </summary>
    Private Sub ClearAdvancedAllocationGrid()
        Try
            If Not (dtAdvancedAllocationDetails Is Nothing) Then
                For Each dr As DataRow In dtAdvancedAllocationDetails.Select("", "", DataViewRowState.CurrentRows)
                    dr("AllocateCount") = 0
                    dr("UnAllocateCount") = 0
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Only rows whose bSelect is 1 contribute, so ticking or unticking grid rows changes the
    ''' totals the next time this runs.
    ''' </summary>
    Private Sub SetAllocatedAndUnAllocatedAdvancedTextBoxCounts()
        Try
            Dim iAllocatedCount As Integer = 0
            Dim iUnAllocatedCount As Integer = 0

            If Not (dtAdvancedAllocationDetails Is Nothing) AndAlso dtAdvancedAllocationDetails.Rows.Count > 0 Then
                For Each dr As DataRow In dtAdvancedAllocationDetails.Select("bSelect=" & 1, "", DataViewRowState.CurrentRows)
                    iAllocatedCount += IIf(IsDBNull(dr("AllocateCount")), 0, dr("AllocateCount"))
                    iUnAllocatedCount += IIf(IsDBNull(dr("UnAllocateCount")), 0, dr("UnAllocateCount"))
                Next 'dr
            End If

            ' These fields are the upper bounds the allocate and unallocate handlers compare the
            ' typed quantity against.
            iAdvancedAllocatedProspectCount = iAllocatedCount
            iAdvancedUnallocatedProspectCount = iUnAllocatedCount

            txtAdvancedAllocate.Text = iAllocatedCount.ToString
            txtAdvancedUnallocate.Text = iUnAllocatedCount.ToString
        Catch ex As Exception
            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Hands the typed number of unowned prospects to the ticked allocation details, working
    ''' through the ticked call result rows in order until the quantity is met. iAllocatedCount
    ''' tracks how many have been handed out across call results, so each pass fills only the
    ''' remaining need, iInputValue - iAllocatedCount. Every moved prospect also gets its processed
    ''' flags set through UpdateProcessedByAllocation.
    ''' </summary>
    Private Sub btnAdvancedAllocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvancedAllocate.Click
        Try
            Dim iInputValue As Integer = 0
            Dim iAllocatedCount As Integer = 0
            ' Text that does not parse leaves nothing done except the Finally refresh.
            If Integer.TryParse(txtAdvancedAllocate.Text.Trim, iInputValue) Then

                ' Zero ends the handler here, and the Finally block still refreshes the counts.
                If iInputValue < 1 Then Exit Sub

                ' The cap is the total from SetAllocatedAndUnAllocatedAdvancedTextBoxCounts, so it
                ' reflects the ticked rows as of that method's last run.
                If iAdvancedAllocatedProspectCount >= iInputValue Then

                    For Each drAdvancedAllocationDetail As DataRow In dtAdvancedAllocationDetails.Select("bSelect = 1", "", DataViewRowState.CurrentRows)
                        ' Candidates are unowned prospects, with a null or 0 detail ID, that carry
                        ' this row's call result, taken in the order Select returns them.
                        Dim drUnAllocatedColl As DataRow() = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID,0) = 0 And IsNull(CallResultID,0) =" & drAdvancedAllocationDetail("CallResultID"), "", DataViewRowState.CurrentRows)
                        Dim drSelectedAllocationDetailIDColl As DataRow() = dtCallListAllocationDetails.Select("bSelect = 1", "", DataViewRowState.CurrentRows)


                        ' With no ticked allocation detail the user is told and nothing moves. The
                        ' check sits inside the loop, so it is reached only when at least one call
                        ' result row is ticked.
                        If drSelectedAllocationDetailIDColl.Length = 0 Then
                            mCommon.MsgBox("Please select " & btnAllocationOptions.Text & " to continue with allocation.", MsgBoxStyle.Information, "salestar connect")
                            Exit Sub
                        End If

                        If Not (drUnAllocatedColl Is Nothing) AndAlso drUnAllocatedColl.Length > 0 Then
                            ' More candidates than still needed: only the remaining need is
                            ' assigned, and the method then ends because the quantity is met.
                            If drUnAllocatedColl.Length > iInputValue - iAllocatedCount Then
                                ' When the need is smaller than the number of ticked details, an
                                ' even split would give each detail 0, so all of it goes to the
                                ' first detail. Example: a need of 2 with 3 details puts both
                                ' prospects on the first.
                                If iInputValue - iAllocatedCount < drSelectedAllocationDetailIDColl.Length Then
                                    For iRowIndex As Integer = 0 To iInputValue - iAllocatedCount - 1
                                        drUnAllocatedColl(iRowIndex).Item("CallListAllocationDetailID") = IIf(IsDBNull(drSelectedAllocationDetailIDColl(0).Item("CallListAllocationDetailID")), 0, drSelectedAllocationDetailIDColl(0).Item("CallListAllocationDetailID"))
                                        UpdateProcessedByAllocation(drUnAllocatedColl(iRowIndex), drAdvancedAllocationDetail("CallResultID"))
                                    Next
                                Else
                                    Dim iRowCountForEachAllocationUser As Integer = 0
                                    Dim iExcessRowsAfterRowCountAllocation As Integer = 0
                                    ' Even split with the remainder going to the first detail.
                                    ' Example: a need of 7 across 3 details divides to 2.33,
                                    ' truncated to 2 each (candidates 0-1, 2-3, 4-5), and Mod
                                    ' leaves 1, so index 6 goes to the first detail.
                                    iRowCountForEachAllocationUser = Convert.ToInt32(Decimal.Truncate((iInputValue - iAllocatedCount) / drSelectedAllocationDetailIDColl.Length))
                                    iExcessRowsAfterRowCountAllocation = (iInputValue - iAllocatedCount) Mod drSelectedAllocationDetailIDColl.Length
                                    Dim iRowIndex As Integer = 0
                                    Dim iOldRowCount As Integer = 0

                                    For Each drAllocateToUser As DataRow In drSelectedAllocationDetailIDColl
                                        For iIndex As Integer = 0 To iRowCountForEachAllocationUser - 1
                                            drUnAllocatedColl(iIndex + iOldRowCount).Item("CallListAllocationDetailID") = IIf(IsDBNull(drAllocateToUser("CallListAllocationDetailID")), 0, drAllocateToUser("CallListAllocationDetailID"))
                                            UpdateProcessedByAllocation(drUnAllocatedColl(iIndex + iOldRowCount), drAdvancedAllocationDetail("CallResultID"))
                                        Next
                                        ' iOldRowCount moves past the block just assigned, so the
                                        ' next detail starts at the next unused candidate.
                                        iOldRowCount += iRowCountForEachAllocationUser
                                    Next

                                    For iRowIndex = 0 To iExcessRowsAfterRowCountAllocation - 1
                                        ' Remainder rows follow the evenly split block and all go
                                        ' to the first ticked detail.
                                        drUnAllocatedColl(iRowIndex + iOldRowCount).Item("CallListAllocationDetailID") = IIf(IsDBNull(drSelectedAllocationDetailIDColl(0).Item("CallListAllocationDetailID")), 0, drSelectedAllocationDetailIDColl(0).Item("CallListAllocationDetailID"))
                                        UpdateProcessedByAllocation(drUnAllocatedColl(iRowIndex + iOldRowCount), drAdvancedAllocationDetail("CallResultID"))
                                    Next
                                End If
                                ' Exit Sub still runs the Finally block, so the grid and totals
                                ' are recounted.
                                Exit Sub
                            ElseIf drUnAllocatedColl.Length = iInputValue - iAllocatedCount Then
                                ' Exactly enough candidates: all of them are assigned under the
                                ' same split rules, after which the quantity is met.
                                If drUnAllocatedColl.Length < drSelectedAllocationDetailIDColl.Length Then
                                    For iRowIndex As Integer = 0 To drUnAllocatedColl.Length - 1
                                        drUnAllocatedColl(iRowIndex).Item("CallListAllocationDetailID") = IIf(IsDBNull(drSelectedAllocationDetailIDColl(0).Item("CallListAllocationDetailID")), 0, drSelectedAllocationDetailIDColl(0).Item("CallListAllocationDetailID"))
                                        UpdateProcessedByAllocation(drUnAllocatedColl(iRowIndex), drAdvancedAllocationDetail("CallResultID"))
                                    Next

                                Else
                                    Dim iRowCountForEachAllocationUser As Integer = 0
                                    Dim iExcessRowsAfterRowCountAllocation As Integer = 0
                                    iRowCountForEachAllocationUser = Convert.ToInt32(Decimal.Truncate(drUnAllocatedColl.Length / drSelectedAllocationDetailIDColl.Length))
                                    iExcessRowsAfterRowCountAllocation = drUnAllocatedColl.Length Mod drSelectedAllocationDetailIDColl.Length
                                    Dim iEndRowIndex As Integer = 0
                                    Dim iStartRowIndex As Integer = 0

                                    For Each drAllocateToUser As DataRow In drSelectedAllocationDetailIDColl
                                        For iIndex As Integer = 0 To iRowCountForEachAllocationUser - 1
                                            drUnAllocatedColl(iIndex + iEndRowIndex).Item("CallListAllocationDetailID") = IIf(IsDBNull(drAllocateToUser("CallListAllocationDetailID")), 0, drAllocateToUser("CallListAllocationDetailID"))
                                            UpdateProcessedByAllocation(drUnAllocatedColl(iIndex + iEndRowIndex), drAdvancedAllocationDetail("CallResultID"))
                                        Next
                                        iEndRowIndex += iRowCountForEachAllocationUser
                                    Next

                                    For iStartRowIndex = 0 To iExcessRowsAfterRowCountAllocation - 1
                                        drUnAllocatedColl(iStartRowIndex + iEndRowIndex).Item("CallListAllocationDetailID") = IIf(IsDBNull(drSelectedAllocationDetailIDColl(0).Item("CallListAllocationDetailID")), 0, drSelectedAllocationDetailIDColl(0).Item("CallListAllocationDetailID"))
                                        UpdateProcessedByAllocation(drUnAllocatedColl(iStartRowIndex + iEndRowIndex), drAdvancedAllocationDetail("CallResultID"))
                                    Next

                                End If
                                Exit Sub

                            Else
                                ' Fewer candidates than needed: all of them are assigned, and the
                                ' loop carries on to the next ticked call result for the rest.
                                If drUnAllocatedColl.Length < drSelectedAllocationDetailIDColl.Length Then
                                    For iRowIndex As Integer = 0 To drUnAllocatedColl.Length - 1
                                        drUnAllocatedColl(iRowIndex).Item("CallListAllocationDetailID") = IIf(IsDBNull(drSelectedAllocationDetailIDColl(0).Item("CallListAllocationDetailID")), 0, drSelectedAllocationDetailIDColl(0).Item("CallListAllocationDetailID"))
                                        UpdateProcessedByAllocation(drUnAllocatedColl(iRowIndex), drAdvancedAllocationDetail("CallResultID"))
                                    Next
                                Else
                                    Dim iRowCountForEachAllocationUser As Integer = 0
                                    Dim iExcessRowsAfterRowCountAllocation As Integer = 0
                                    iRowCountForEachAllocationUser = Convert.ToInt32(Decimal.Truncate(drUnAllocatedColl.Length / drSelectedAllocationDetailIDColl.Length))
                                    iExcessRowsAfterRowCountAllocation = drUnAllocatedColl.Length Mod drSelectedAllocationDetailIDColl.Length
                                    Dim iEndRowIndex As Integer = 0
                                    Dim iStartRowIndex As Integer = 0

                                    For Each drAllocateToUser As DataRow In drSelectedAllocationDetailIDColl
                                        For iIndex As Integer = 0 To iRowCountForEachAllocationUser - 1
                                            drUnAllocatedColl(iIndex + iEndRowIndex).Item("CallListAllocationDetailID") = IIf(IsDBNull(drAllocateToUser("CallListAllocationDetailID")), 0, drAllocateToUser("CallListAllocationDetailID"))
                                            UpdateProcessedByAllocation(drUnAllocatedColl(iIndex + iEndRowIndex), drAdvancedAllocationDetail("CallResultID"))
                                        Next
                                        iEndRowIndex += iRowCountForEachAllocationUser
                                    Next

                                    For iStartRowIndex = 0 To iExcessRowsAfterRowCountAllocation - 1
                                        drUnAllocatedColl(iStartRowIndex + iEndRowIndex).Item("CallListAllocationDetailID") = IIf(IsDBNull(drSelectedAllocationDetailIDColl(0).Item("CallListAllocationDetailID")), 0, drSelectedAllocationDetailIDColl(0).Item("CallListAllocationDetailID"))
                                        UpdateProcessedByAllocation(drUnAllocatedColl(iStartRowIndex + iEndRowIndex), drAdvancedAllocationDetail("CallResultID"))
                                    Next
                                End If


                            End If

                            ' Reached only from the fewer-candidates branch, because the other two
                            ' exit; it shrinks the need for the next call result.
                            iAllocatedCount += drUnAllocatedColl.Length
                        End If

                    Next

                Else
                    mCommon.MsgBox("Quantity to be allocate cannot be greater than the available quantity to allocate.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ' Errors raised in the Try block, including those rethrown by
            ' UpdateProcessedByAllocation, are shown in a message box.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        Finally
            ' Runs on every path, including the early exits and the validation messages, so the
            ' grid and text boxes are recounted from the prospect table after every click.
            CalculateAndDisplayAdvancedGridCounts()
            SetAllocatedAndUnAllocatedAdvancedTextBoxCounts()
            UpdateAllocationCount()
            UpdateProcessedCount()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the typed number of prospects from the ticked allocation details to the unowned
    ''' pool, walking each ticked detail and, within it, each ticked call result. A returned
    ''' prospect gets detail ID 0, bProcessed 0 and a null bProcessedUserID, which the allocate side
    ''' and the count queries treat as unowned. iUnAllocatedCount tracks how many have been
    ''' returned, so each step clears only the remaining need.
    ''' </summary>
    Private Sub btnAnvancedUnallocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnvancedUnallocate.Click
        Try
            Dim iInputValue As Integer = 0
            Dim iUnAllocatedCount As Integer = 0
            If (Integer.TryParse(txtAdvancedUnallocate.Text.Trim, iInputValue)) Then 'Row Count 

                If iInputValue < 1 Then Exit Sub
                ' The cap is the ticked UnAllocateCount total from the last text box refresh.
                If iAdvancedUnallocatedProspectCount >= iInputValue Then

                    For Each drCallListAllocationDetail As DataRow In dtCallListAllocationDetails.Select("bSelect =1", "", DataViewRowState.CurrentRows)
                        For Each drAdvancedAllocationDetail As DataRow In dtAdvancedAllocationDetails.Select("bSelect = 1", "", DataViewRowState.CurrentRows)
                            ' Matches prospects held by this detail whose call result, with null
                            ' read as 0, equals the grid row's.
                            Dim drProspectsToBeUnallocated As DataRow() = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID =" & drCallListAllocationDetail("CallListAllocationDetailID") & "And IsNull(CallResultID,0) =" & drAdvancedAllocationDetail("CallResultID"), "", DataViewRowState.CurrentRows)
                            ' More than needed: the first remaining-need rows are cleared and the
                            ' method ends. Example: a need of 3 with 5 found clears indices 0 to
                            ' 2.
                            If drProspectsToBeUnallocated.Length > iInputValue - iUnAllocatedCount Then

                                For iIndex As Integer = 0 To iInputValue - iUnAllocatedCount - 1
                                    drProspectsToBeUnallocated(iIndex).Item("CallListAllocationDetailID") = 0
                                    drProspectsToBeUnallocated(iIndex).Item("bProcessed") = 0
                                    drProspectsToBeUnallocated(iIndex).Item("bProcessedUserID") = DBNull.Value
                                Next

                                Exit Sub
                            ElseIf drProspectsToBeUnallocated.Length = iInputValue - iUnAllocatedCount Then
                                ' Exactly the remaining need: all are cleared and the quantity is
                                ' met.
                                For Each drProspectToBeUnallocated As DataRow In drProspectsToBeUnallocated
                                    drProspectToBeUnallocated.Item("CallListAllocationDetailID") = 0
                                    drProspectToBeUnallocated.Item("bProcessed") = 0
                                    drProspectToBeUnallocated.Item("bProcessedUserID") = DBNull.Value
                                Next
                                Exit Sub
                            Else
                                ' Fewer than needed: all are cleared, and the loops continue with
                                ' the next detail and call result pair.
                                For Each drProspectToBeUnallocated As DataRow In drProspectsToBeUnallocated
                                    drProspectToBeUnallocated.Item("CallListAllocationDetailID") = 0
                                    drProspectToBeUnallocated.Item("bProcessed") = 0
                                    drProspectToBeUnallocated.Item("bProcessedUserID") = DBNull.Value
                                Next

                            End If
                            ' Reached only from the fewer branch, since the other two exit.
                            iUnAllocatedCount += drProspectsToBeUnallocated.Length
                        Next

                    Next
                Else
                    mCommon.MsgBox("Quantity to be unallocate cannot be greater than the available quantity to unallocate.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        Finally
            CalculateAndDisplayAdvancedGridCounts()
            SetAllocatedAndUnAllocatedAdvancedTextBoxCounts()
            UpdateAllocationCount()
            UpdateProcessedCount()
            ' Unlike the allocate handler, this one also calls CalculateUnallocatedProspects after
            ' recounting.
            CalculateUnallocatedProspects()
        End Try
    End Sub
    ''' <summary>
    ''' Every character outside the ten digits and Backspace is suppressed, including other control
    ''' characters. Setting KeyChar to ChrW(0) discards the key.
    ''' </summary>
    Private Sub txtAdvancedAllocate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdvancedAllocate.KeyPress
        Try
            ' Allows only numeric input
            If InStr("1234567890", e.KeyChar) <= 0 AndAlso e.KeyChar <> ControlChars.Back Then
                e.KeyChar = ChrW(0)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same digit-and-Backspace filter as the allocate box. Pasted text does not pass through
    ''' KeyPress, so the click handler's TryParse is what rejects input that does not parse.
    ''' </summary>
    Private Sub txtAdvancedUnallocate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdvancedUnallocate.KeyPress
        Try
            If InStr("1234567890", e.KeyChar) <= 0 AndAlso e.KeyChar <> ControlChars.Back Then
                e.KeyChar = ChrW(0)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resizes each row's height to its current contents just before the row is painted.
    ''' </summary>
    Private Sub dgvAdvancedAllocationDetails_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles dgvAdvancedAllocationDetails.RowPrePaint
        Try
            dgvAdvancedAllocationDetails.AutoResizeRow(e.RowIndex)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' A checkbox edit stays pending until the cell is left; committing it at once pushes the
    ''' bSelect tick to the grid's data straight away, so later bSelect = 1 filters see it.
    ''' </summary>
    Private Sub dgvAdvancedAllocationDetails_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvAdvancedAllocationDetails.CurrentCellDirtyStateChanged
        Try
            If dgvAdvancedAllocationDetails.Columns(dgvAdvancedAllocationDetails.CurrentCell.ColumnIndex).Name = "bSelect" Then 'bselect

                dgvAdvancedAllocationDetails.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same immediate commit, applied to both the bSelect and the bMakeAccountManager columns.
    ''' </summary>
    Private Sub dgvAllocationOptions_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvAllocationOptions.CurrentCellDirtyStateChanged

        Try
            If dgvAllocationOptions.Columns(dgvAllocationOptions.CurrentCell.ColumnIndex).Name = "bSelect" Then 'bselect

                dgvAllocationOptions.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
            If dgvAllocationOptions.Columns(dgvAllocationOptions.CurrentCell.ColumnIndex).Name = "bMakeAccountManager" Then
                dgvAllocationOptions.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Marks a prospect that has just been given a detail: call result 0, meaning unprocessed,
    ''' clears the processed flag and user, and any other call result marks the prospect processed
    ''' by the logged-in employee.
    ''' </summary>
    Private Sub UpdateProcessedByAllocation(ByVal drCampaignProspect As DataRow, ByVal iCallResultID As Integer)
        Try
            If iCallResultID = 0 Then

                drCampaignProspect("bProcessed") = 0
                drCampaignProspect("bProcessedUserID") = DBNull.Value
            Else
                drCampaignProspect("bProcessed") = 1
                drCampaignProspect("bProcessedUserID") = cSession.LogedInEmployeeID
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
