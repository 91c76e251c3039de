' Code for the marketing campaign form: it sets up the allocation grids, filters keystrokes in the
' estimate boxes, and handles saving, creating and copying campaigns, picking the channel and
' editing the campaign's prospect queries. Built-query data flows from the web service into
' dsBuiltQuery, then through DisplayBuiltQuery into dtQuery, which backs the dvgQuery grid.
' BuiltQueryIDList is shared state: when it is Nothing, DisplayBuiltQuery fills it from every
' loaded query, and afterwards only the listed IDs are shown. The prospect-filter dialog can hand
' back a new prospect list, after which the queries are reloaded and the prospect count is
' redisplayed.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmMarketingCampaign
    Inherits callarel.frmBase

    ''' <summary>
    ''' Builds the allocation-options grid: a leading bSelect checkbox, the name and
    ''' allocated/processed counts, plus two hidden columns (the detail ID and the account-manager
    ''' flag) that keep per-row values without showing them.
    ''' </summary>
    Private Sub CreateGridColumnStyleForAllocationOptionGrid()
        Try
            dgvAllocationOptions.Columns.Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAllocationOptions.Columns.Add(mCommon.AddDataGridViewColumn("CallListAllocationDetailID", "CallListAllocationDetailID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAllocationOptions.Columns.Add(mCommon.AddDataGridViewColumn("Name", "Name", 140, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAllocationOptions.Columns.Add(mCommon.AddDataGridViewColumn("Allocated", "AllocatedCount", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAllocationOptions.Columns.Add(mCommon.AddDataGridViewColumn("Processed", "ProcessedCount", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAllocationOptions.Columns.Add(mCommon.AddDataGridViewColumn("Make A/C Manager", "bMakeAccountManager", 65, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            ' Columns are looked up by the name given as the second argument to
            ' AddDataGridViewColumn, so these names must match the ones used above.
            dgvAllocationOptions.Columns("CallListAllocationDetailID").Visible = False
            dgvAllocationOptions.Columns("bMakeAccountManager").Visible = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the advanced-allocation grid: a bSelect checkbox, a hidden CallResultID key and three
    ''' visible columns; errors are shown to the user instead of being raised.
    ''' </summary>
    Private Sub CreateGridColumnStyleForAdvancedAllocation()
        Try
            dgvAdvancedAllocationDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAdvancedAllocationDetails.Columns.Add(mCommon.AddDataGridViewColumn("CallResultID", "CallResultID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAdvancedAllocationDetails.Columns.Add(mCommon.AddDataGridViewColumn("Name", "Name", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAdvancedAllocationDetails.Columns.Add(mCommon.AddDataGridViewColumn("Unallocated Count", "AllocateCount", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAdvancedAllocationDetails.Columns.Add(mCommon.AddDataGridViewColumn("Allocated Count", "UnAllocateCount", 63, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvAdvancedAllocationDetails.Columns("CallResultID").Visible = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Keystroke filter for the estimated cost box; the same filter is repeated for GP and revenue
    ''' below.
    ''' </summary>
    Private Sub txtEstimateCost_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEstimateCost.KeyPress
        Try
            ' InStr returns 0 when the key is not found, so only digits, the period and backspace
            ' (Chr(8)) get through. Each key is checked on its own, without looking at the
            ' existing text, so the period can be typed more than once.
            If InStr("1234567890." & Chr(8), e.KeyChar) <= 0 Then e.KeyChar = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same digit, period and backspace filter as the cost box; any exception is swallowed so
    ''' typing is never interrupted.
    ''' </summary>
    Private Sub txtEstimateGP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEstimateGP.KeyPress
        Try
            If InStr("1234567890." & Chr(8), e.KeyChar) <= 0 Then e.KeyChar = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same filter again, for the estimated revenue box.
    ''' </summary>
    Private Sub txtEstimateRevenue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEstimateRevenue.KeyPress
        Try
            If InStr("1234567890." & Chr(8), e.KeyChar) <= 0 Then e.KeyChar = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Validates the campaign and then saves it; the tab the user was on is restored afterwards,
    ''' whether or not validation passes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' When no tab is selected (-1), CurrentlyCativeTab keeps its earlier value, and that
            ' value is restored at the end.
            If tcMain.SelectedIndex > -1 Then
                CurrentlyCativeTab = tcMain.SelectedIndex
            End If

            Me.Cursor = Cursors.WaitCursor
            If CampaignValidate() Then
                ' The auto-allocate button can pass itself as sender to reach Save(True); any
                ' other sender, including Nothing, gives Save(False). A sender that is not a
                ' Button makes CType throw, and the Catch below reports it.
                If sender IsNot Nothing AndAlso CType(sender, Button).Name = btnAutoAllocateToAccMgr.Name Then
                    Save(True)
                Else
                    Save(False)
                End If
                ' New and New Copy are disabled while a campaign is being created, and only a save
                ' that follows successful validation turns them back on.
                btnNew.Enabled = True
                btnNewCopy.Enabled = True
            End If
            tcMain.SelectedIndex = CurrentlyCativeTab
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSearchManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchManager.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The flag is set before ShowDialog so it is already in place while the modal search
            ' dialog runs with this form as its CalritroOwner.
            IsUserSearchForAllocation = False
            Dim f As New frmUserSearch
            f.CalritroOwner = Me
            f.StartPosition = FormStartPosition.CenterParent
            f.ShowDialog()
            f.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            ' All five channel rights must be False to block the action; holding rights to any
            ' single channel is enough to go on.
            If Not bAllAllowCall And Not bAllAllowMailMerg And Not bAllAllowEmail And Not bAllAllowSMS And Not bAllAllowOther Then
                MessageBox.Show("You need to have rights for at least one marketing channel to create marketing campaigns.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            tcMain.SelectedIndex = 0
            ' The screen is cleared first, and then campaign ID -1 is set and displayed, so the
            ' form shows an empty, unsaved campaign.
            ClearScreen()
            CampaignID = -1
            DisplayCampaign(CampaignID)
            btnNew.Enabled = False
            btnNewCopy.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNewCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewCopy.Click
        Try
            ' Same channel-rights check as New, applied before a copy of the current campaign is
            ' made.
            If Not bAllAllowCall And Not bAllAllowMailMerg And Not bAllAllowEmail And Not bAllAllowSMS And Not bAllAllowOther Then
                MessageBox.Show("You need to have rights for at least one marketing channel to create marketing campaigns.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            AddNewCopyOfCampaign()
            btnNew.Enabled = False
            btnNewCopy.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both on the button that loses its check and on the one that gains it,
    ''' so each handler changes the channel only when its own button becomes checked.
    ''' </summary>
    Private Sub rbCall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCall.CheckedChanged
        Try
            If rbCall.Checked Then
                Me.SetChannel = CampaignChannel.Allocate
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub rbEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEmail.CheckedChanged
        Try
            If rbEmail.Checked Then
                Me.SetChannel = CampaignChannel.Email
            End If
            ' Set outside the If so the email options group also hides when Email is unchecked.
            gbEmailOption.Visible = rbEmail.Checked
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub rbMailMerge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMailMerge.CheckedChanged
        Try
            If rbMailMerge.Checked Then
                Me.SetChannel = CampaignChannel.MailMerge
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub rbOther_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOther.CheckedChanged
        Try
            If rbOther.Checked Then
                Me.SetChannel = CampaignChannel.Other
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub rbSMS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSMS.CheckedChanged
        Try
            If rbSMS.Checked Then
                Me.SetChannel = CampaignChannel.SMS
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the prospect tab lazily: built queries and the prospect list are fetched from the web
    ''' service only when they are missing or have no rows, and otherwise the cached data is reused.
    ''' </summary>
    Private Sub tpProspectList_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpProspectList.Enter
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Both branches end in DisplayBuiltQuery; they differ only in whether dsBuiltQuery is
            ' first reloaded for the campaign.
            If dsBuiltQuery IsNot Nothing AndAlso dsBuiltQuery.Tables("tblBuiltQuery") IsNot Nothing AndAlso dsBuiltQuery.Tables("tblBuiltQuery").Rows.Count > 0 Then
                DisplayBuiltQuery()
            Else
                dsBuiltQuery = New DataSet
                dsBuiltQuery = Common.oWS.BuiltQueryListByCampaignId(iCampaignID, cSession.DealerCode)
                DisplayBuiltQuery()
            End If
            ' An empty prospect list counts as missing, so a campaign without prospects is fetched
            ' again on each visit to the tab.
            If dsCampaignProspectList Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Count() = 0 Then
                dsCampaignProspectList = New DataSet
                dsCampaignProspectList = Common.oWS.ListCampaignProspectList(Me.CampaignID, cSession.DealerCode)
            End If
            DisplayNumberOfProspects()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shows the built queries in dvgQuery. The first time (list Nothing) it records every loaded
    ''' query ID and shows a copy of the whole table; after that it rebuilds dtQuery from the listed
    ''' IDs only.
    ''' </summary>
    Private Sub DisplayBuiltQuery()
        Try
            If dsBuiltQuery IsNot Nothing AndAlso dsBuiltQuery.Tables("tblBuiltQuery") IsNot Nothing AndAlso dsBuiltQuery.Tables("tblBuiltQuery").Rows.Count > 0 Then
                ' Called before rows are added to dtQuery; does nothing when no tblBuiltQuery rows
                ' are loaded.
                GridInitializeQuery()
                If BuiltQueryIDList IsNot Nothing Then
                    ' With an empty list, nothing is added and the grid's DataSource is left as it
                    ' was.
                    If BuiltQueryIDList.Count > 0 Then
                        For Each BuiltQueryID As Integer In BuiltQueryIDList
                            ' Select filter text built by concatenation, e.g. ID 9 gives
                            ' "BuiltQueryID =9"; only current rows are matched, and an ID with no
                            ' loaded row is skipped.
                            Dim dr As DataRow() = dsBuiltQuery.Tables("tblBuiltQuery").Select("BuiltQueryID =" & BuiltQueryID, Nothing, DataViewRowState.CurrentRows)
                            If dr.Length > 0 Then
                                ' The new row is given values in dtQuery's column order: 0 first,
                                ' then the campaign ID, the query fields, and the logged-in
                                ' employee ID twice.
                                dtQuery.Rows.Add(0, iCampaignID, dr(0).Item("BuiltQueryID"), dr(0).Item("QueryName"),
                                                     dr(0).Item("DisplayQueryText"), dr(0).Item("QueryText"), dr(0).Item("BaseQueryID"), dr(0).Item("QueryTypeID"),
                                                     dr(0).Item("InsertedDate"), cSession.LogedInEmployeeID, cSession.LogedInEmployeeID)
                                ' The name and query text boxes are overwritten on every match, so
                                ' they end up showing the last listed ID that was found.
                                txtQueryName.Text = "" & dr(0).Item("QueryName")
                                Dim frm As New frmProspectFilter(Me.BuiltQueryID)
                                frm.SelectedBaseQueryType = CType(IIf(IsDBNull(dr(0).Item("QueryTypeID")) = True, 0, dr(0).Item("QueryTypeID")), Int16)
                                txtQuery.Text = "" & dr(0).Item("DisplayQueryText")
                            End If
                        Next
                        dvgQuery.DataSource = dtQuery
                    End If
                Else
                    ' Example: with loaded IDs 5 and 9 and no list yet, the list becomes {5, 9};
                    ' later calls then show only those IDs.
                    BuiltQueryIDList = New List(Of Integer)()
                    For Each dr As DataRow In dsBuiltQuery.Tables("tblBuiltQuery").Rows
                        BuiltQueryIDList.Add(dr.Item("BuiltQueryID"))
                    Next
                    ' A copy is taken so that edits to dtQuery through the grid do not change the
                    ' table loaded from the web service.
                    dtQuery = dsBuiltQuery.Tables("tblBuiltQuery").Copy()
                    dvgQuery.DataSource = dtQuery
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reopens the filter dialog for the current BuiltQueryID when it is positive, takes any
    ''' prospect list the dialog returns, then reloads just that query by ID and refreshes the
    ''' display.
    ''' </summary>
    Private Sub btnRefineEditQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If BuiltQueryID > 0 Then
                Dim frm As New frmProspectFilter(Me.BuiltQueryID)
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                ' The wait cursor is set only after the modal dialog closes, so it covers the
                ' reload and not the user's time in the dialog.
                Me.Cursor = Cursors.WaitCursor
                If frm.dsCampaignProspectList IsNot Nothing Then
                    Me.SetCampaignProspectList = frm.dsCampaignProspectList
                End If
                frm.Dispose()
                dsBuiltQuery = New DataSet
                dsBuiltQuery = Common.oWS.BuiltQueryListById(iBuiltQueryID, cSession.DealerCode)
                DisplayBuiltQuery()
                DisplayNumberOfProspects()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Edits the query in the first selected grid row, then reloads every query in BuiltQueryIDList
    ''' so the grid shows fresh data for all of them.
    ''' </summary>
    Private Sub btnRefineEditQuery2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefineEditQuery2.Click
        Try
            If dvgQuery.SelectedRows.Count > 0 Then
                ' Stores the selected row's ID in the form's BuiltQueryID, which the filter dialog
                ' is built with.
                BuiltQueryID = CInt(dvgQuery.SelectedRows(0).Cells("BuiltQueryID").Value)
                Dim frm As New frmProspectFilter(Me.BuiltQueryID)
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                If frm.dsCampaignProspectList IsNot Nothing Then
                    Me.SetCampaignProspectList = frm.dsCampaignProspectList
                End If
                frm.Dispose()
                Me.Cursor = Cursors.WaitCursor
                ' dsBuiltQuery starts empty and each query is merged in by ID; if the list is
                ' Nothing or empty, it stays without tblBuiltQuery and DisplayBuiltQuery shows
                ' nothing new.
                dsBuiltQuery = New DataSet
                If BuiltQueryIDList IsNot Nothing Then
                    If BuiltQueryIDList.Count > 0 Then
                        ' The loop variable is a new local that hides the form's BuiltQueryID
                        ' member, so the member keeps the selected row's ID.
                        For Each BuiltQueryID As Integer In BuiltQueryIDList
                            dsBuiltQuery.Merge(Common.oWS.BuiltQueryListById(BuiltQueryID, cSession.DealerCode))
                        Next
                    End If
                End If
                DisplayBuiltQuery()
                ' Called after the queries are reloaded, so the count reflects any prospect list
                ' the dialog returned.
                DisplayNumberOfProspects()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
