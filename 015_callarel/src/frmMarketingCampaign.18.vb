' Option Compare Text makes string comparisons in this file case-insensitive. The code refreshes a
' marketing campaign, builds the grid of saved queries and drives the allocation tab of the
' campaign form. Two shared tables carry most of the state: the prospect list in
' dsCampaignProspectList and the allocation rows in dtCallListAllocationDetails. Processed counts
' and button states are worked out from these two tables. Choosing a query loads each chosen query
' from the web service into dsBuiltQuery, then removes the old prospects before the new queries
' are shown. Dialogs opened here are modal and owned by this form, and they are disposed once they
' close.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region "Campaign Refresh"

    ''' <summary>
    ''' Stores, on each current allocation row, how many prospect rows carry that row's
    ''' CallListAllocationDetailID and have bProcessed = 1. For example, an allocation row with ID 5
    ''' that owns three prospects, two of them processed, gets ProcessedCount 2. Deleted rows are
    ''' skipped in both tables because only CurrentRows are selected. If either table is missing, no
    ''' counts change.
    ''' </summary>
    Private Sub UpdateProcessedCount()
        Dim drCallListAllocationDetailID As DataRow
        Dim N As Integer
        Try
            If Not dsCampaignProspectList Is Nothing AndAlso _
                Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then

                If Not dtCallListAllocationDetails Is Nothing AndAlso _
                dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 0 Then

                    '================================================================
                    ' UPDATE PROCESSED COUNT - START
                    '================================================================
                    For Each drCallListAllocationDetailID In dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)
                        N = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID =" & drCallListAllocationDetailID("CallListAllocationDetailID") & "And bProcessed = 1", Nothing, DataViewRowState.CurrentRows).Length
                        drCallListAllocationDetailID("ProcessedCount") = N
                    Next
                    '================================================================
                    ' UPDATE PROCESSED COUNT - END
                    '================================================================
                End If
            End If

        Catch ex As Exception
            ' Errors go back to the caller instead of being shown here, so the calling handler
            ' decides how to report them.
            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then reloads the whole campaign and reruns the entry logic of the tab
    ''' page the user was on. The selected tab is saved before ClearScreen and DisplayCampaign run,
    ''' and restored at the end.
    ''' </summary>
    Private Sub btnRefreshCampaign_Click(sender As Object, e As EventArgs) Handles btnRefreshCampaign.Click
        Try

            If mCommon.MsgBox("Are you sure you want to refresh the campaign?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No Then
                Exit Sub
            End If
            ' An index of -1 means no tab is selected, so the previously stored tab index is kept
            ' and restored later.
            If tcMain.SelectedIndex > -1 Then
                CurrentlyCativeTab = tcMain.SelectedIndex
            End If
            ClearScreen()
            DisplayCampaign(CampaignID)
            ' Only the first visible page in this order gets its enter handler called. The handler
            ' receives Nothing for both sender and event arguments.
            If tpProspectList.Visible = True Then
                tpProspectList_Enter(Nothing, Nothing)
            ElseIf tpAllocation.Visible = True Then
                tpAllocation_Enter(Nothing, Nothing)
            ElseIf tpMailMerge.Visible = True Then
                tpMailMerge_Enter(Nothing, Nothing)
            ElseIf tpAdvancedAllocation.Visible = True Then
                tpAdvancedAllocation_Enter(Nothing, Nothing)
            End If
            tcMain.SelectedIndex = CurrentlyCativeTab
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

#End Region

#Region "tpProspectList"

    Private Sub tpProspectList_Click(sender As Object, e As EventArgs) Handles tpProspectList.Click

    End Sub

    ''' <summary>
    ''' Rebuilds the query grid from scratch. The grid is unbound and given a new empty dtQuery, and
    ''' the table's schema is added before the grid is bound to it. The columns are then cleared and
    ''' defined by hand, so any columns produced automatically during binding are removed.
    ''' </summary>
    Private Sub GridInitializeQuery()
        Try

            dvgQuery.DataSource = Nothing
            dtQuery = New DataTable

            mCommon.GridStyling(dvgQuery)
            AddQueryGridViewColumns()
            dvgQuery.DataSource = dtQuery

            dvgQuery.AllowUserToAddRows = False
            dvgQuery.AllowUserToDeleteRows = False
            dvgQuery.AllowUserToOrderColumns = False
            dvgQuery.AllowUserToResizeColumns = False
            dvgQuery.AllowUserToResizeRows = False
            dvgQuery.ColumnHeadersVisible = True
            dvgQuery.RowHeadersVisible = True
            dvgQuery.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dvgQuery.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dvgQuery.MultiSelect = False
            dvgQuery.AutoGenerateColumns = False
            dvgQuery.SelectionMode = DataGridViewSelectionMode.FullRowSelect


            ' Only the six columns below are shown, and the three ID columns have width 0. The
            ' other dtQuery fields, such as QueryText and BaseQueryID, stay in the bound table as
            ' data the user does not see.
            With dvgQuery.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("CampaignBuiltQueryID", "CampaignBuiltQueryID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("CampaignID", "CampaignID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("BuiltQueryID", "BuiltQueryID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Query Name", "QueryName", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Display Query Text", "DisplayQueryText", 395, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The inserted date is shown in the "dd/MMM/yyyy" format, which gives a day, a
                ' short month name and a four-digit year.
                .Add(mCommon.AddDataGridViewColumn("Inserted Date", "InsertedDate", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Defines the schema of dtQuery, so it must run on a new, empty table before the grid is
    ''' bound. Calling it a second time on the same table would fail because the column names would
    ''' be duplicated.
    ''' </summary>
    Private Sub AddQueryGridViewColumns()

        dtQuery.Columns.Add("CampaignBuiltQueryID", Type.GetType("System.Int32"))
        dtQuery.Columns.Add("CampaignID", Type.GetType("System.Int32"))
        dtQuery.Columns.Add("BuiltQueryID", Type.GetType("System.Int32"))
        dtQuery.Columns.Add("QueryName", Type.GetType("System.String"))
        dtQuery.Columns.Add("DisplayQueryText", Type.GetType("System.String"))
        dtQuery.Columns.Add("QueryText", Type.GetType("System.String"))
        dtQuery.Columns.Add("BaseQueryID", Type.GetType("System.Int32"))
        dtQuery.Columns.Add("QueryTypeID", Type.GetType("System.Int32"))
        dtQuery.Columns.Add("InsertedDate", Type.GetType("System.DateTime"))
        dtQuery.Columns.Add("CreatedEmployeeID", Type.GetType("System.Int32"))
        dtQuery.Columns.Add("UpdatedEmployeeID", Type.GetType("System.Int32"))

        dtQuery.TableName = "tblBuiltQuery"

    End Sub

#End Region

#Region "tpAllocation"

    ''' <summary>
    ''' Works only when the allocation type is AllocateToSpecific or AllocateToAccountManager; for
    ''' any other type, no button is changed. The main allocation buttons are enabled when at least
    ''' one row is ticked in dgvAllocationOptions.
    ''' </summary>
    Private Sub SetButtonEnable()

        If tAllocationType = AllocationType.AllocateToSpecific OrElse _
               tAllocationType = AllocationType.AllocateToAccountManager Then

            Dim ControlEnable As Boolean = False
            For Each Row As System.Windows.Forms.DataGridViewRow In dgvAllocationOptions.Rows

                ' The search stops at the first ticked row, because one ticked row is enough to
                ' enable the buttons.
                If Row.Cells("bselect").Value = True Then
                    ControlEnable = True
                    Exit For
                End If

            Next

            If ControlEnable = True Then

                btnAllocate.Enabled = True
                btnQueryAndAllocate.Enabled = True
                btnViewListAllocate.Enabled = True
                btnUnallocate.Enabled = True

                ' The advanced buttons are checked again only for specific allocation while the
                ' second sub-tab (index 1) is selected. There they follow the ticks in
                ' dgvAdvancedAllocationDetails.
                If tAllocationType = AllocationType.AllocateToSpecific AndAlso _
                    tcAllocation.SelectedIndex = 1 Then
                    ControlEnable = False
                    For Each Row As System.Windows.Forms.DataGridViewRow In dgvAdvancedAllocationDetails.Rows
                        If Row.Cells("bselect").Value = True Then
                            ControlEnable = True
                            Exit For
                        End If
                    Next
                    If ControlEnable = True Then
                        btnAdvancedAllocate.Enabled = True
                        btnAnvancedUnallocate.Enabled = True
                    Else
                        btnAdvancedAllocate.Enabled = False
                        btnAnvancedUnallocate.Enabled = False
                    End If
                End If

                ' For account-manager allocation, every button is turned off again, and the
                ' unallocated-prospect link and reason are hidden, unless at least one prospect
                ' already has a nonzero allocation detail ID. IsNull counts a missing ID as 0.
                If tAllocationType = AllocationType.AllocateToAccountManager Then
                    Dim bFoundProspectToAllocate As Boolean = False
                    If Not dsCampaignProspectList Is Nothing AndAlso _
                        Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
                        Dim dr() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID,0) <>0", Nothing, DataViewRowState.CurrentRows)
                        If dr.Length > 0 Then
                            bFoundProspectToAllocate = True
                        End If
                    End If

                    If bFoundProspectToAllocate = False Then
                        btnAllocate.Enabled = False
                        btnQueryAndAllocate.Enabled = False
                        btnViewListAllocate.Enabled = False
                        btnUnallocate.Enabled = False
                        btnAdvancedAllocate.Enabled = False
                        btnAnvancedUnallocate.Enabled = False
                        lnkViewUnAllocatedProspects.Visible = False
                        lblUnAllocatedProspectsReason.Visible = False
                    End If


                End If


            Else
                btnAllocate.Enabled = False
                btnQueryAndAllocate.Enabled = False
                btnViewListAllocate.Enabled = False
                btnUnallocate.Enabled = False
                btnAdvancedAllocate.Enabled = False
                btnAnvancedUnallocate.Enabled = False
            End If


        End If
    End Sub

    ''' <summary>
    ''' Switches the layout between account-manager mode and normal mode. In both modes the
    ''' selection group ends at the same bottom edge: 106 + 299 and 5 + 400 both give 405. When the
    ''' first basic part is hidden, the second panel moves up from y=136 to y=45.
    ''' </summary>
    Private Sub SetAllocateToAccountManager(ByVal isAllocateToAccMgr As Boolean)
        If isAllocateToAccMgr Then
            gbSelection.Location = New Point(3, 106)
            gbSelection.Size = New Size(339, 299)
            gpAutoAllocateToAccMgr.Visible = True
            gbBasicAllocationPartOne.Visible = False
            pnlBasicAllocationPartTwo.Location = New Point(7, 45)
        Else
            gbSelection.Location = New Point(3, 5)
            gbSelection.Size = New Size(339, 400)
            gpAutoAllocateToAccMgr.Visible = False
            gbBasicAllocationPartOne.Visible = True
            pnlBasicAllocationPartTwo.Location = New Point(7, 136)
        End If
    End Sub

    ''' <summary>
    ''' Opens the prospect filter as a modal dialog owned by this form and disposes it once it
    ''' closes. The Finally block puts the cursor back even if the dialog throws.
    ''' </summary>
    Private Sub btnNewQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewQuery.Click
        Dim frm As frmProspectFilter
        Try

            frm = New frmProspectFilter
            frm.StartPosition = FormStartPosition.CenterParent
            frm.WindowState = FormWindowState.Normal
            frm.CalritroOwner = Me
            frm.ShowDialog()
            frm.Dispose()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick saved queries. If processed prospects already exist, a query change must
    ''' be confirmed. DisplayNumberOfProspects runs on every path that finishes, including cancel or
    ''' an empty selection.
    ''' </summary>
    Private Sub btnSelectQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectQuery.Click
        Dim bFetchQuery As Boolean
        Dim iQuerySearchFrm As frmProspectFilterQuerySearch
        Try

            iQuerySearchFrm = New frmProspectFilterQuerySearch
            iQuerySearchFrm.CalritroOwner = Me
            iQuerySearchFrm.StartPosition = FormStartPosition.CenterScreen
            iQuerySearchFrm.ShowDialog()

            If Not iQuerySearchFrm.BuiltQueryIDList Is Nothing Then
                If iQuerySearchFrm.BuiltQueryIDList.Count > 0 Then
                    bFetchQuery = True
                    If IsProcessedProspectsExists() = True Then
                        If mCommon.MsgBox("Processed prospects are already exists in previous list." & vbCrLf & "Are you sure, you want to change the query ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.No Then
                            bFetchQuery = False
                        End If
                    End If

                    If bFetchQuery = True Then
                        Me.Cursor = Cursors.WaitCursor
                        ' The selected IDs are kept on the form, and dsBuiltQuery is replaced
                        ' rather than added to, so queries from an earlier choice do not remain.
                        BuiltQueryIDList = iQuerySearchFrm.BuiltQueryIDList

                        dsBuiltQuery = New DataSet
                        If Not BuiltQueryIDList Is Nothing Then
                            If BuiltQueryIDList.Count > 0 Then

                                For Each BID As Integer In BuiltQueryIDList
                                    ' Each query is fetched one at a time from the web service for
                                    ' the current dealer and merged into the same dataset.
                                    dsBuiltQuery.Merge(Calritro.View.Common.Common.oWS.BuiltQueryListById(BID, cSession.DealerCode))
                                Next
                            End If
                        End If

                        ' The old prospects are removed before the new queries are shown.
                        DeleteExistingProspects()
                        DisplayBuiltQuery()
                    End If
                End If
            End If

            DisplayNumberOfProspects()
            iQuerySearchFrm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Works only once a prospect list is loaded. It calls the save handler with this button as the
    ''' sender, then sets the allocation option to Users.
    ''' </summary>
    Private Sub btnAutoAllocateToAccMgr_Click(sender As Object, e As EventArgs) Handles btnAutoAllocateToAccMgr.Click
        If Not dsCampaignProspectList Is Nothing AndAlso _
            Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then
            btnSave_Click(btnAutoAllocateToAccMgr, New System.EventArgs)
            SetAlloctionOption = AllocationOption.Users
        End If
    End Sub

    ''' <summary>
    ''' Builds a copy of the prospect table's structure that holds only the CampaignProspectListID
    ''' of prospects with a nonzero allocation detail ID, with every other column left empty. This
    ''' copy is passed to the prospect form. After that form closes, the prospect list is fetched
    ''' again and the counts and allocation details are recalculated.
    ''' </summary>
    Private Sub lnkAutoAllocatedProspectsToAccMgr_Click(sender As Object, e As EventArgs) Handles lnkAutoAllocatedProspectsToAccMgr.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim dteCampaignProspectList As New DataTable
            If Not dsCampaignProspectList Is Nothing AndAlso _
                Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then

                dteCampaignProspectList = dsCampaignProspectList.Tables("tblCampaignProspectList").Clone
                Dim dr() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID,0) <>0", Nothing, DataViewRowState.CurrentRows)
                If dr.Length > 0 Then
                    For Each drTemp As DataRow In dr
                        Dim drNewRow As DataRow = dteCampaignProspectList.NewRow
                        drNewRow("CampaignProspectListID") = drTemp("CampaignProspectListID")
                        dteCampaignProspectList.Rows.Add(drNewRow)
                    Next
                    ' The cursor is reset before the modal form opens so that the user does not
                    ' see a wait cursor while it is open.
                    Me.Cursor = Cursors.Default
                    Dim frm As New frmProspect(iCampaignID, True, txtCampaignName.Text.Trim)
                    frm.dtCampaignProspectList = dteCampaignProspectList
                    frm.CalritroOwner = Me
                    frm.StartPosition = FormStartPosition.CenterScreen
                    frm.ShowDialog()
                    frm.Dispose()
                    dsCampaignProspectList = Calritro.View.Common.Common.oWS.ListCampaignProspectList(CampaignID, cSession.DealerCode)
                    DisplayNumberOfProspects()
                    CalculateUnallocatedProspects()
                    SetAllocationOptionsDetailsForSiteAndManager()
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Each panel is enabled to match the Checked state of its own radio button, so only the panel
    ''' for the chosen contact mode can be edited.
    ''' </summary>
    Private Sub rbtMainContactOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtMainContactOnly.CheckedChanged
        pnlAllContacts.Enabled = rbtAllContacts.Checked
        pnlMainContact.Enabled = rbtMainContactOnly.Checked
    End Sub

    ''' <summary>
    ''' The note is shown when nothing is selected (index -1) or when the first entry (index 0) is
    ''' selected.
    ''' </summary>
    Private Sub cmbProcessingSequence_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbProcessingSequence.SelectedIndexChanged
        If cmbProcessingSequence.SelectedIndex > 0 Then
            lblProcessingSequenceNote.Visible = False
        Else
            lblProcessingSequenceNote.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the group search or the user search, depending on the current allocation option. For
    ''' the user search, bUserSearchForAllocation is set before the dialog opens. The email combo is
    ''' then locked or unlocked again.
    ''' </summary>
    Private Sub btnAllocationOptionsEmail_Click(sender As Object, e As EventArgs) Handles btnAllocationOptionsEmail.Click
        Try
            If tAllocationOption = AllocationOption.Groups Then

                Dim frm As New frmUserGroupSearch
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                frm.Dispose()


            ElseIf tAllocationOption = AllocationOption.Users Then

                bUserSearchForAllocation = True

                Dim frm As New frmUserSearch
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                frm.Dispose()

            End If

            RestrictAllocationComboEmail()

            If Not dtCallListAllocationDetails Is Nothing AndAlso _
                   dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 1 Then
                ' When there are at least two allocation rows, the combo is set to the second
                ' row's ID and then to the first. This way the final assignment is a real change
                ' in value whenever the two IDs differ, and the combo ends on the first row.
                cbProspectsFromEmail.SelectedValue = dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)(1)("CallListAllocationDetailID")
                cbProspectsFromEmail.SelectedValue = dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)(0)("CallListAllocationDetailID")
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Locks the email allocation-option combo as soon as any current allocation detail row exists.
    ''' It unlocks the combo only when there are none or the table is missing.
    ''' </summary>
    Private Sub RestrictAllocationComboEmail()
        Try
            If Not dtCallListAllocationDetails Is Nothing AndAlso _
                   dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 0 Then

                cmbAllocationOptionEmail.Enabled = False
            Else
                cmbAllocationOptionEmail.Enabled = True
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' When bClear is True, the combo is unbound before its items are cleared, because the items of
    ''' a bound combo cannot be cleared directly. Otherwise the combo is bound to the options table,
    ''' filtered to allocation option 1, and the first entry is selected.
    ''' </summary>
    Private Sub SetAllocationOptionComboEmail(ByVal bClear As Boolean)
        Dim dv As DataView
        If bClear = True Then
            If Not cmbAllocationOptionEmail.DataSource Is Nothing Then
                cmbAllocationOptionEmail.DataSource = Nothing
            End If
            If cmbAllocationOptionEmail.Items.Count > 0 Then
                cmbAllocationOptionEmail.Items.Clear()
            End If
        Else
            dv = dsLookups.Tables("tblCallListAllocationOption").DefaultView

            ' The filter is set on the table's DefaultView, which is shared, so every control
            ' bound to that same view sees only option 1 as well.
            dv.RowFilter = "AllocationOptionID = 1"

            If Not dsLookups Is Nothing AndAlso _
                Not dsLookups.Tables("tblCallListAllocationOption") Is Nothing Then

                With cmbAllocationOptionEmail
                    .DisplayMember = "Name"
                    .ValueMember = "AllocationOptionID"
                    .DataSource = dv
                    If cmbAllocationOptionEmail.Items.Count > 0 Then
                        .SelectedIndex = 0
                    End If
                End With

            End If
        End If
    End Sub

End Class
