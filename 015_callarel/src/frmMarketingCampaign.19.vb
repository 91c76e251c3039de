' Runs the email allocation tab of a marketing campaign form. Entering the tab loads the
' campaign's prospect list and call list allocation from the web service, keeps copies of the
' originals, and binds the allocation detail rows to a grid. The grid's two check-box columns
' write their state back into those detail rows, and that state drives button enabling, counts and
' removal. Removing allocations unlinks the matching prospects before deleting the detail rows,
' then refreshes counts and the reassign From/To combos. The methods share form-level datasets,
' tables and the tAllocationType/tAllocationOption fields, and Option Compare Text makes string
' "=" comparisons here case-insensitive.
Option Compare Text
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports Calritro.View.Common
Imports Calritro.Reports


Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region "Variable Declaration"
#End Region

#Region "Events"


    ''' <summary>
    ''' Runs each time the tab is entered. The combo reset is called before the Try, so it happens
    ''' even when loading later fails or exits early.
    ''' </summary>
    Private Sub tpAllocationEmail_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpAllocationEmail.Enter
        SetAllocationOptionComboEmail(False)
        Try

            'BEGIN TASK TA401
            Me.Cursor = Cursors.WaitCursor
            ' The prospect list is fetched only when it is missing or empty, so an in-memory list
            ' with edits is kept. If the fetch also returns no rows, the user is sent back to tab
            ' 1, and the Finally block still restores the cursor.
            If dsCampaignProspectList Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count = 0 Then
                dsCampaignProspectList = New DataSet
                'TASK TFS3684 09 Sep 2014
                dsCampaignProspectList = Common.oWS.ListCampaignProspectList(CampaignID, cSession.DealerCode)
                If dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count = 0 Then
                    Me.Cursor = Cursors.Default
                    mCommon.MsgBox("No prospects have been selected for the campaign. Please select prospects to continue.", MsgBoxStyle.Information, "calritro connect")
                    tcMain.SelectedIndex = 1
                    Exit Sub
                End If
                'End Task  TA401
            End If
            ' The snapshot is taken after any reload, so it holds the list exactly as it was when
            ' the tab was entered.
            dsCampaignProspectListOriginal = dsCampaignProspectList.Copy

            ' The empty Then branch is the "no pending changes" path. Any unsaved change in either
            ' dataset blocks allocation and returns the user to tab 0.
            If dsCampaign.GetChanges() Is Nothing AndAlso dsCampaignProspectList.GetChanges Is Nothing Then
            Else
                Me.Cursor = Cursors.Default
                mCommon.MsgBox("Please save the campaign to continue with allocation.", MsgBoxStyle.Information, "calritro connect")
                tcMain.SelectedIndex = 0
                Exit Sub
            End If

            Me.Cursor = cursors.waitcursor

            ' The allocation is fetched only when the dataset object exists but holds no tables. A
            ' Nothing dataset skips the fetch, and so does one that is already loaded.
            If Not dsCallListAllocation Is Nothing AndAlso Not dsCallListAllocation.Tables.Count > 0 Then
                dsCallListAllocation = Common.oWS.CallListAllocationList(iCallListAllocationID, cSession.DealerCode)
                ' Exactly two tables are expected. Any other count leaves the table fields and
                ' their copies as they were.
                If dsCallListAllocation.Tables.Count = 2 Then
                    dtCallListAllocation = dsCallListAllocation.Tables("tblCallListAllocation")
                    dtCallListAllocationOriginal = dtCallListAllocation.Copy()
                    dtCallListAllocationDetails = dsCallListAllocation.Tables("tblCallListAllocationDetail")
                    dtCallListAllocationDetailsOriginal = dtCallListAllocationDetails.Copy()
                    If dtCallListAllocation.Rows.Count > 0 Then
                        ' This flag stays True while the setters below run and is cleared in
                        ' Finally, so other code can tell an initial load from a user change.
                        bInitiallyLoadedAllocation = True
                        ' A DBNull type ID becomes 0 before the cast. For example, a null
                        ' CallListAllocationTypeID yields AllocationType value 0.
                        SetAlloctionType = CType(IIf(IsDBNull(dtCallListAllocation.Rows(0).Item("CallListAllocationTypeID")), 0, dtCallListAllocation.Rows(0).Item("CallListAllocationTypeID")), AllocationType)
                        ' The original is read from tAllocationType after the setter has run, so
                        ' it holds whatever the setter stored.
                        tAllocationTypeOriginal = tAllocationType
                        SetAlloctionOptionEmail = CType(IIf(IsDBNull(dtCallListAllocation.Rows(0).Item("CallListAllocationOptionID")), 0, dtCallListAllocation.Rows(0).Item("CallListAllocationOptionID")), AllocationOption)
                        tAllocationOptionOriginal = tAllocationOption
                    End If
                End If

            End If
            'End Task: Call List Tab 10 October 2014
            If Not dgvAllocationOptionsEmail Is Nothing AndAlso Not dgvAllocationOptionsEmail.DataSource Is Nothing Then
                ' The grid must be unbound before GridInitializeEmail clears its rows, because a
                ' data-bound DataGridView does not allow Rows.Clear.
                dgvAllocationOptionsEmail.DataSource = Nothing
            End If

            GridInitializeEmail()
            CreateGridColumnStyleForAllocationOptionGridEmail()
            If Not dsCallListAllocation Is Nothing Then
                ' A CurrentRows view hides detail rows marked deleted by the remove button, so
                ' they drop out of the grid before any AcceptChanges.
                dgvAllocationOptionsEmail.DataSource = New DataView(dtCallListAllocationDetails, Nothing, Nothing, DataViewRowState.CurrentRows)
            End If
            RestrictAllocationComboEmail()
            'End Task: TA401
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
            ' This is reset in Finally, so it is cleared on every exit path, including the early
            ' Exit Sub returns.
            bInitiallyLoadedAllocation = False
        End Try

    End Sub

    Private Sub cmbAllocationOptionEmail_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAllocationOptionEmail.SelectedIndexChanged
        Try

            ' Routes the combo's value through the setter so the button state follows it. A value
            ' that cannot be cast to the enum is reported in a message box.
            SetAlloctionOptionEmail = CType(cmbAllocationOptionEmail.SelectedValue, AllocationOption)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

#Region "Allocation Tab Specific Codes Email"

    ''' <summary>
    ''' Always stores the option. ToPerson disables the add button, and ToPosition enables it and
    ''' syncs the combo. Any other value only stores. Setting SelectedValue to the value it already
    ''' has does not change the index, so the re-entry from SelectedIndexChanged ends there.
    ''' </summary>
    Public WriteOnly Property SetAlloctionOptionEmail() As AllocationOption
        Set(ByVal Value As AllocationOption)

            tAllocationOption = Value

            Select Case Value
                Case AllocationOption.ToPerson
                    btnAllocationOptionsEmail.Enabled = False
                    btnAllocationOptionsEmail.Text = mCommon.TranslateText("Add User(s)", "")
                Case AllocationOption.ToPosition
                    btnAllocationOptionsEmail.Enabled = True
                    btnAllocationOptionsEmail.Text = mCommon.TranslateText("Add User(s)", "")
                    If Not cmbAllocationOptionEmail.Items Is Nothing AndAlso cmbAllocationOptionEmail.Items.Count > 0 Then
                        cmbAllocationOptionEmail.SelectedValue = tAllocationOption
                    End If
                Case Else : Exit Select
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Resets the grid to an unbound, column-less state with fixed behaviour. AutoGenerateColumns
    ''' is False, so once bound the grid shows only the columns added in
    ''' CreateGridColumnStyleForAllocationOptionGridEmail.
    ''' </summary>
    Private Sub GridInitializeEmail()
        Try
            dgvAllocationOptionsEmail.Rows.Clear()
            dgvAllocationOptionsEmail.Columns.Clear()
            mCommon.GridStyling(dgvAllocationOptionsEmail)
            dgvAllocationOptionsEmail.AllowUserToAddRows = False
            dgvAllocationOptionsEmail.AllowUserToDeleteRows = False
            dgvAllocationOptionsEmail.AllowUserToOrderColumns = False
            dgvAllocationOptionsEmail.AllowUserToResizeColumns = True
            dgvAllocationOptionsEmail.AllowuserToresizeRows = False
            dgvAllocationOptionsEmail.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvAllocationOptionsEmail.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells
            dgvAllocationOptionsEmail.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.disableresizing
            dgvAllocationOptionsEmail.MultiSelect = False
            dgvAllocationOptionsEmail.RowHeadersVisible = False
            dgvAllocationOptionsEmail.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
            dgvAllocationOptionsEmail.AutoGenerateColumns = False
            dgvAllocationOptionsEmail.ColumnHeadersVisible = True
            dgvAllocationOptionsEmail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The second argument is the name the handlers use to look columns up ("bSelect",
    ''' "CallListAllocationDetailID", "bMakeAccountManager"). The select check box is added first,
    ''' which is why CellContentClick tests ColumnIndex = 0. The ID column is hidden but is read to
    ''' find the matching detail row.
    ''' </summary>
    Private Sub CreateGridColumnStyleForAllocationOptionGridEmail()
        Try
            dgvAllocationOptionsEmail.Columns.Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAllocationOptionsEmail.Columns.Add(mCommon.AddDataGridViewColumn("CallListAllocationDetailID", "CallListAllocationDetailID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAllocationOptionsEmail.Columns.Add(mCommon.AddDataGridViewColumn("Name", "Name", 110, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAllocationOptionsEmail.Columns.Add(mCommon.AddDataGridViewColumn("Allocated", "AllocatedCount", 65, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAllocationOptionsEmail.Columns.Add(mCommon.AddDataGridViewColumn("Processed", "ProcessedCount", 65, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAllocationOptionsEmail.Columns.Add(mCommon.AddDataGridViewColumn("Make A/C Manager", "bMakeAccountManager", 65, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAllocationOptionsEmail.Columns("CallListAllocationDetailID").Visible = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Counts prospects whose CallListAllocationDetailID is null or 0 and writes the result to the
    ''' field, the link label and the textbox. For example, 10 prospects with 3 linked gives 7. With
    ''' no prospect table, all three show 0.
    ''' </summary>
    Private Sub CalculateUnallocatedProspectsEmail()
        Dim iProspectCount, iUnAllocatedCount As Integer
        iUnAllocatedCount = 0
        iProspectCount = 0
        If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
            iProspectCount = dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count
            Dim drUnAllocatedRows As DataRow() = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID, 0) = 0", Nothing, DataViewRowState.CurrentRows)
            If drUnAllocatedRows.Length > 0 Then
                iUnAllocatedCount = drUnAllocatedRows.Length
            End If
        End If
        iUnAllocatedProspectCount = iUnAllocatedCount
        lnkUnAllocatedProspectsEmail.Text = iUnAllocatedCount.ToString
        txtAllocateCountEmail.Text = iUnAllocatedCount.ToString

    End Sub

    ''' <summary>
    ''' Both the allocate and unallocate buttons switch together. One ticked row is enough to enable
    ''' them, and the loop stops at the first one found.
    ''' </summary>
    Private Sub SetButtonEnableEmail()
        ' Checks if atleast one allocation option is selected.
        Dim bIsAtleastRowSelected As Boolean = False

        Dim dgvRow As DataGridViewRow
        For Each dgvRow In dgvAllocationOptionsEmail.Rows
            If dgvRow.Cells("bselect").Value = True Then
                bIsAtleastRowSelected = True
                Exit For
            End If
        Next

        If bIsAtleastRowSelected Then
            btnAllocateEmail.Enabled = True
            btnUnallocateEmail.Enabled = True
        Else
            btnAllocateEmail.Enabled = False
            btnUnallocateEmail.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Acts only in AllocateToSpecific mode. It counts the clicked detail's unprocessed prospects.
    ''' A header click (RowIndex -1) keeps the previous count but still writes it to the textbox.
    ''' </summary>
    Private Sub dgvAllocationOptionsEmail_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvAllocationOptionsEmail.CellClick
        Try
            If tAllocationType = AllocationType.AllocateToSpecific Then
                If e.RowIndex >= 0 Then
                    If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
                        iSelectedCallListAllocateProspectsCount = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID=" & dgvAllocationOptionsEmail.Rows(e.RowIndex).Cells("CallListAllocationDetailID").Value & "And bProcessed = 0", Nothing, DataViewRowState.CurrentRows).Length
                    End If
                End If
                txtUnallocateCountEmail.Text = iSelectedCallListAllocateProspectsCount.ToString
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub

    ''' <summary>
    ''' Mirrors ticks in the grid into the detail rows so DataTable filters such as the remove
    ''' button's "bSelect = 1" can see them. It reads the cell's Value; the dirty-state handler
    ''' below commits check-box edits immediately for this reason.
    ''' </summary>
    Private Sub dgvAllocationOptionsEmail_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvAllocationOptionsEmail.CellContentClick
        Try
            If e.RowIndex < 0 Then
                Exit Sub
            End If

            If Not dtCallListAllocationDetails Is Nothing AndAlso e.ColumnIndex = 0 Then
                Dim iCallListAllocationDetailID As Integer = 0
                ' A DBNull ID becomes 0, which matches no detail row, so nothing is written back.
                iCallListAllocationDetailID = CType(IIf(IsDBNull(dgvAllocationOptionsEmail.Rows(e.RowIndex).Cells("CallListAllocationDetailID").Value), 0, dgvAllocationOptionsEmail.Rows(e.RowIndex).Cells("CallListAllocationDetailID").Value), Integer)
                Dim DrDetails As DataRow() = dtCallListAllocationDetails.Select("CallListAllocationDetailID =" & iCallListAllocationDetailID, Nothing, DataViewRowState.CurrentRows)
                If Not DrDetails Is Nothing AndAlso DrDetails.Length > 0 Then
                    If dgvAllocationOptionsEmail.Rows(e.RowIndex).Cells("bselect").Value = True Then
                        ' The tick is stored as 1/0 in the detail row.
                        DrDetails(0).Item("bSelect") = 1
                    Else
                        DrDetails(0).Item("bSelect") = 0
                    End If
                End If
                SetButtonEnableEmail()
            End If

            If e.RowIndex < 0 Then
                Exit Sub
            End If

            If Not dtCallListAllocationDetails Is Nothing AndAlso e.ColumnIndex = dgvAllocationOptionsEmail.Columns("bMakeAccountManager").Index Then
                Dim iCallListAllocationDetailID As Integer = 0
                iCallListAllocationDetailID = CType(IIf(IsDBNull(dgvAllocationOptionsEmail.Rows(e.RowIndex).Cells("CallListAllocationDetailID").Value), 0, dgvAllocationOptionsEmail.Rows(e.RowIndex).Cells("CallListAllocationDetailID").Value), Integer)
                Dim DrDetails As DataRow() = dtCallListAllocationDetails.Select("CallListAllocationDetailID =" & iCallListAllocationDetailID, Nothing, DataViewRowState.CurrentRows)
                If Not DrDetails Is Nothing AndAlso DrDetails.Length > 0 Then
                    If dgvAllocationOptionsEmail.Rows(e.RowIndex).Cells("bMakeAccountManager").Value = True Then
                        ' The prompt defaults to No. Declining unticks both the cell and the row,
                        ' then commits and refreshes the edit so the grid shows the reverted
                        ' value.
                        If mCommon.MsgBox("Marking selected employee as account manager, would change the account manager of allocated prospects. Do you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No Then
                            dgvAllocationOptionsEmail.Rows(e.RowIndex).Cells("bMakeAccountManager").Value = False
                            DrDetails(0).Item("bMakeAccountManager") = 0
                            dgvAllocationOptionsEmail.CommitEdit(DataGridViewDataErrorContexts.Commit)    'TFS4145
                            dgvAllocationOptionsEmail.RefreshEdit()    'TFS4145
                        Else
                            DrDetails(0).Item("bMakeAccountManager") = 1
                        End If

                    Else
                        ' Unticking clears the flag without any prompt.
                        DrDetails(0).Item("bMakeAccountManager") = 0
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub dgvAllocationOptionsEmail_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAllocationOptionsEmail.CellValueChanged
        Try
            ' Recomputes the selected-detail count on every cell value change. Commits from the
            ' dirty-state handler make this fire as soon as a box is ticked.
            iSelectedCallListDetailCount = GetSelectedAllocationDetailCount()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Commits check-box edits in the two flag columns at once, so value-changed handling runs
    ''' without the user leaving the cell. Any exception here, for example when there is no current
    ''' cell, is ignored.
    ''' </summary>
    Private Sub dgvAllocationOptionsEmail_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvAllocationOptionsEmail.CurrentCellDirtyStateChanged
        Try
            If dgvAllocationOptionsEmail.Columns(dgvAllocationOptionsEmail.CurrentCell.ColumnIndex).Name = "bSelect" Then
                dgvAllocationOptionsEmail.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If

            If dgvAllocationOptionsEmail.Columns(dgvAllocationOptionsEmail.CurrentCell.ColumnIndex).Name = "bMakeAccountManager" Then
                dgvAllocationOptionsEmail.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only details that are ticked and have a ProcessedCount that is null or below 1 can be
    ''' removed. For example, with ticked rows A (0 processed) and B (2 processed), only A is
    ''' removed.
    ''' </summary>
    Private Sub btnRemoveSelectedProspectEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveSelectedProspectEmail.Click
        Try
            Dim bIsAllocatedToProspect As Boolean = False
            Dim bWantToDeAllocateForOther As Boolean = False

            If Not dtCallListAllocationDetails Is Nothing AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                Dim drSelectedAllocations As DataRow() = dtCallListAllocationDetails.Select("bSelect = 1 And IsNull(ProcessedCount, 0) < 1", Nothing, DataViewRowState.CurrentRows)
                Dim drAllocation As DataRow
                ' This first pass only checks whether any candidate still has prospects linked. It
                ' stops at the first match so the user is prompted once.
                For Each drAllocation In drSelectedAllocations
                    If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
                        Dim drCampaignAllocation As DataRow() = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID =" & drAllocation.Item("CallListAllocationDetailID"), Nothing, DataViewRowState.CurrentRows)
                        If drCampaignAllocation.Length > 0 Then
                            bIsAllocatedToProspect = True
                            Exit For
                        End If
                    End If
                Next
                If bIsAllocatedToProspect Then
                    ' The prompt text includes the add button's caption as the allocation target.
                    If mCommon.MsgBox("Prospects have already been allocated to selected " + btnAllocationOptionsEmail.Text + ". Do you want to continue with the remove?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                        bWantToDeAllocateForOther = True
                    End If
                Else
                    bWantToDeAllocateForOther = True
                End If

                If bWantToDeAllocateForOther Then
                    Dim drAllocatedToDelete As DataRow
                    ' Linked prospects are set back to DBNull first, so
                    ' CalculateUnallocatedProspectsEmail counts them as unallocated again. The
                    ' detail row is then marked deleted, or dropped outright if it was newly
                    ' added.
                    For Each drAllocatedToDelete In drSelectedAllocations
                        If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
                            Dim drCampaignAllocation As DataRow() = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID =" & drAllocatedToDelete.Item("CallListAllocationDetailID"), Nothing, DataViewRowState.CurrentRows)
                            If drCampaignAllocation.Length > 0 Then
                                Dim drProspectAllocationID As DataRow
                                For Each drProspectAllocationID In drCampaignAllocation
                                    drProspectAllocationID.Item("CallListAllocationDetailID") = DBNull.Value
                                Next
                            End If
                        End If
                        drAllocatedToDelete.Delete()
                    Next
                Else
                    ' Declining leaves every row untouched and skips all the recalculation below.
                    Exit Sub
                End If
            End If

            ' The unallocated count is refreshed only in AllocateToSpecific mode.
            If tAllocationType = AllocationType.AllocateToSpecific Then
                CalculateUnallocatedProspectsEmail()
            End If
            RestrictAllocationComboEmail()

            ' With two or more details left, setting the From combo to the second ID and then the
            ' first forces a real selection change, even when the first was already selected. With
            ' zero or one left, the To combo is rebuilt directly.
            If Not dtCallListAllocationDetails Is Nothing AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 1 Then
                cbProspectsFromEmail.SelectedValue = dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)(1).Item("CallListAllocationDetailID")
                cbProspectsFromEmail.SelectedValue = dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)(0).Item("CallListAllocationDetailID")
            ElseIf Not dtCallListAllocationDetails Is Nothing AndAlso (dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length = 0 Or dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length = 1) Then
                UpdateCbProspectToEmail()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the To combo from a copy of the From combo's table minus the selected From row, so a
    ''' detail cannot be reassigned to itself. For example, From rows 10, 11, 12 with 11 selected
    ''' gives To choices 10 and 12. With no rows or no selection, the To combo is cleared; if the
    ''' selected ID is not found, the To combo is left as it was.
    ''' </summary>
    Private Sub UpdateCbProspectToEmail()
        If Not cbProspectsFromEmail.DataSource Is Nothing Then
            Dim dtToPopulateTo As DataTable = CType(cbProspectsFromEmail.DataSource, DataTable).Copy()
            ' Committing the copy's pending row states lets the single Delete and second
            ' AcceptChanges remove the row outright. The From combo's own table is not touched.
            dtToPopulateTo.AcceptChanges()
            If dtToPopulateTo.Rows.Count > 0 AndAlso Not cbProspectsFromEmail.SelectedValue Is Nothing Then
                Dim drSelectedRow As DataRow() = dtToPopulateTo.Select("CallListAllocationDetailID =" & cbProspectsFromEmail.SelectedValue, Nothing, DataViewRowState.CurrentRows)
                If drSelectedRow.Length > 0 Then
                    drSelectedRow(0).Delete()
                    dtToPopulateTo.AcceptChanges()
                    With cbProspectsToEmail
                        .DisplayMember = "Name"
                        .ValueMember = "CallListAllocationDetailID"
                        .DataSource = dtToPopulateTo
                    End With
                End If
            Else
                If Not cbProspectsToEmail.DataSource Is Nothing Then
                    cbProspectsToEmail.DataSource = Nothing
                    cbProspectsToEmail.Items.Clear()
                End If
            End If
        End If

        If Not cbProspectsFromEmail.SelectedValue Is Nothing Then
            If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
                ' The reassign count is the number of unprocessed prospects linked to the From
                ' detail. The sort order has no effect, because only the length is used.
                Dim drCampaignProspectsNotProcessed As DataRow() = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID =" & cbProspectsFromEmail.SelectedValue & "And IsNull(bProcessed, 0) = 0", "SortColumn ASC", DataViewRowState.CurrentRows)
                iReassignCallListAllocatePeospectsCount = drCampaignProspectsNotProcessed.Length
                txtReassignCountEmail.Text = iReassignCallListAllocatePeospectsCount.ToString
            Else
                txtReassignCountEmail.Text = ""
            End If
        Else
            txtReassignCountEmail.Text = ""
        End If

        ' Clears the unallocate count once no current detail rows remain.
        If dtCallListAllocationDetails Is Nothing OrElse dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length = 0 Then
            txtUnallocateCountEmail.Text = ""
        End If

    End Sub

#End Region

End Class
