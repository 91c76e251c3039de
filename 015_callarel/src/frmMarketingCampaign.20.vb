' Handles the email-channel allocation work of the marketing campaign form: splitting unallocated
' prospects among the chosen allocation details, taking prospects back from the highlighted
' detail, moving them between details, and setting up the reply-address grid. Every handler works
' on shared form state: the rows of tblCampaignProspectList in dsCampaignProspectList, and
' dtCallListAllocationDetails, whose bSelect flag marks the chosen details. A prospect row belongs
' to a detail through CallListAllocationDetailID, and a null or 0 value there means it is still
' unallocated. The allocate, unallocate and reassign buttons change those rows in memory, then
' call UpdateAllocationCount and a recalculation of the unallocated total so the counts on screen
' follow. A by-name option limits allocation to names whose first letter falls in a letter range
' typed by the user; the box is checked as it loses focus, and the text is later turned into a
' regex character class.
Option Compare Text

Imports System.Math
Imports System.Text.RegularExpressions
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon


Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region "EmailAllocation"
#End Region

#Region "General Declarations EMAIL"

#End Region

#Region "Property procedures"


#End Region

#Region "Email"

    'Load the combo of allocation option whenever selected value changes and prosepects combo box
    Private Sub cbProspectsFromEmail_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbProspectsFromEmail.SelectedValueChanged
        ' Runs UpdateCbProspectToEmail each time the source detail changes, so the target list
        ' follows the chosen source; any error is shown in a message box and is not raised to the
        ' caller.
        Try
            UpdateCbProspectToEmail()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    'Display the Rows in Reassign Option
    Private Sub FillReassignCombosEmail(ByVal bInitial As Boolean, ByVal bClear As Boolean)
        Try
            ' bClear picks the branch: False binds the source combo to the allocation details, and
            ' True unbinds and empties it.
            If Not bClear Then
                If Not dtCallListAllocationDetails Is Nothing Then
                    With cbProspectsFromEmail
                        .DisplayMember = "Name"
                        .ValueMember = "CallListAllocationDetailID"
                        .DataSource = dtCallListAllocationDetails
                    End With
                    ' Only the current rows are counted, so deleted detail rows are neither listed
                    ' nor selected.
                    If Not dtCallListAllocationDetails Is Nothing AndAlso dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length > 1 Then
                        ' Selecting the second row and then the first makes SelectedValueChanged
                        ' fire even when the first row was already selected. This forces the
                        ' target combo to refresh after a rebind. With one row or fewer, this step
                        ' is skipped.
                        cbProspectsFromEmail.SelectedValue = dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)(1)("CallListAllocationDetailID")
                        cbProspectsFromEmail.SelectedValue = dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)(0)("CallListAllocationDetailID")
                    End If
                End If
            Else
                ' The DataSource is set to Nothing before Items.Clear because WinForms won't let
                ' the Items collection change while the combo is bound.
                If Not cbProspectsFromEmail.DataSource Is Nothing Then
                    cbProspectsFromEmail.DataSource = Nothing
                End If
                If cbProspectsFromEmail.Items.Count > 0 Then
                    cbProspectsFromEmail.Items.Clear()
                End If

                If Not cbProspectsFromEmail.DataSource Is Nothing Then
                    cbProspectsFromEmail.DataSource = Nothing
                End If
                If cbProspectsFromEmail.Items.Count > 0 Then
                    cbProspectsFromEmail.Items.Clear()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    'Seperating the Undistributed Prospects as per Count Selected for Each Allocation Detail
    Private Sub btnAllocateEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllocateEmail.Click
        ' Allocation works in two passes. Each selected detail gets an equal share of the
        ' requested quantity, then the remainder goes to the first selected detail. For example,
        ' 10 prospects over 3 details gives 3 each, and the leftover 1 goes to the first detail.
        Dim iTotalAllocationQty As Integer = 0 ' Total quantity to be allocated
        Dim iNumberEachDistributed As Integer ' Number of prospect to be allocated to each detail selected
        Dim iNumberTobeDistributed As Integer ' Remaining number for distribution
        Dim dtSelectedCallListAllocationDetails() As DataRow ' Selected Allocation details
        Dim dtNonProcessedAllocatedProspectList() As DataRow ' Non-processed Allocated prospects
        Dim dtNotAllocatedProspectList() As DataRow ' Not yet distributed prospects
        Dim dtOneCallListAllocationDetail As DataRow ' One Allocation detail 
        Dim regExp As Regex ' For range of sorting name
        Dim iCount As Integer ' Counter 
        Dim iProcessed As Integer ' Processed counter
        Dim sExp As String ' Search string

        ' The checks run in a fixed order: the quantity may not exceed the unallocated count, it
        ' may not be smaller than the number of selected details (otherwise some detail would get
        ' zero), and at least one detail must be selected. Each failed check resets the box to the
        ' unallocated count.
        Try

            iTotalAllocationQty = 0
            'Selected call List allocatiion Details
            iSelectedCallListDetailCount = GetSelectedAllocationDetailCount()

            ' If the text does not parse as a whole number, nothing is allocated, but the counts
            ' are still refreshed at the end.
            If Integer.TryParse(txtAllocateCountEmail.Text.Trim(), iTotalAllocationQty) Then
                'Restrict qty o distribute count grater than unallcated prospect
                If iTotalAllocationQty > iUnAllocatedProspectCount Then

                    MsgBox("Quantity to be allocate cannot be greater than the unallocted quantity.", MsgBoxStyle.Information, "salestar connect")
                    txtAllocateCountEmail.Text = iUnAllocatedProspectCount.ToString
                    Return

                    'Validation on Selected Allocation Details and prospect count
                ElseIf iTotalAllocationQty < iSelectedCallListDetailCount Then
                    MsgBox("Quantity cannot be distributed to all seleted " & btnAllocationOptionsEmail.Text & ".", MsgBoxStyle.Information, "salestar connect")
                    txtAllocateCountEmail.Text = iUnAllocatedProspectCount.ToString
                    Return

                ElseIf iSelectedCallListDetailCount = 0 Then
                    MsgBox("Please select allocation option details to continue.", MsgBoxStyle.Information, "salestar connect")
                    txtAllocateCountEmail.Text = iUnAllocatedProspectCount.ToString
                    Return

                    'Seperate the Undistributed Prospects as per Count Selected for Each Allocation Detail         
                ElseIf iTotalAllocationQty <= iUnAllocatedProspectCount Then

                    ' Integer share for each detail. With 10 and 3, 10/3 = 3.33 is truncated to 3.
                    ' Truncating the Decimal avoids the rounding that CInt alone would apply to a
                    ' Double.
                    iNumberEachDistributed = CInt(Truncate(CDec(iTotalAllocationQty / iSelectedCallListDetailCount)))
                    ' The prospects left after the equal shares. For example, 10 Mod 3 = 1.
                    iNumberTobeDistributed = iTotalAllocationQty Mod iSelectedCallListDetailCount

                    If Not (dsCampaignProspectList Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing) Then

                        'Assigning selected Allocation Detail
                        dtSelectedCallListAllocationDetails = dtCallListAllocationDetails.Select("bSelect =1", Nothing, DataViewRowState.CurrentRows)

                        If dtSelectedCallListAllocationDetails.Length > 0 Then
                            ' For the by-name option, the range box must not be empty, because the
                            ' regex is built from its text.
                            If rbtAllocateProspectEmailByName.Checked = True AndAlso txtEmailByName.Text.Trim = "" Then
                                MsgBox("Please specify the range for starting letters of names to continue.", MsgBoxStyle.Information, "salestar connect")
                                Exit Sub
                            End If

                            'seperate each allocation detail
                            For Each dtOneCallListAllocationDetail In dtSelectedCallListAllocationDetails

                                ' This is selected again for each detail, so rows already given to
                                ' an earlier detail in this loop now have a non-zero ID and drop
                                ' out. Each detail then takes the next block in SortColumn order.
                                dtNonProcessedAllocatedProspectList = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID, 0) =0  And bProcessed =0", "SortColumn ASC", DataViewRowState.CurrentRows)

                                'Radio button selection for all prospects
                                If rbtAllocateProspectEmailAll.Checked = True Then
                                    ' The rows are taken by index. If fewer unallocated rows
                                    ' remain than the share, indexing throws and the outer Catch
                                    ' shows the message, which leaves any rows already changed as
                                    ' they are.
                                    For iCount = 0 To iNumberEachDistributed - 1
                                        'Sorted allocated to Allocation Detail
                                        dtNonProcessedAllocatedProspectList(iCount)("CallListAllocationDetailID") = dtOneCallListAllocationDetail("CallListAllocationDetailID")
                                        dtNonProcessedAllocatedProspectList(iCount)("bProcessed") = 0
                                        dtNonProcessedAllocatedProspectList(iCount)("bProcessedUserID") = DBNull.Value
                                    Next
                                Else  ' Allocation option is selected from specific range as per the values specified on text boxes.
                                    ' The range text becomes a regex character class anchored at
                                    ' the start of the name. For example, "a-c,m" gives
                                    ' "^[a-c,m]", which matches names that begin with a, b, c, a
                                    ' comma or m.
                                    sExp = "^[" + txtEmailByName.Text.ToLower() + "]"

                                    ' If the class is not a valid pattern, the exception is
                                    ' swallowed and regExp stays Nothing, and the check below then
                                    ' catches it. regExp keeps its value from an earlier pass of
                                    ' the loop.
                                    Try
                                        regExp = New Regex(sExp.ToString, RegexOptions.IgnoreCase)
                                    Catch
                                    End Try

                                    If regExp Is Nothing Then
                                        MsgBox("Please specify valid range for starting letters of names to continue.", MsgBoxStyle.Information, "salestar connect")
                                        Exit Sub
                                    End If
                                    iCount = 0 : iProcessed = 0
                                    ' Rows are scanned in sort order. Only rows whose FilterColumn
                                    ' matches are assigned, and the scan stops once the share is
                                    ' filled or the list runs out, so a detail can end up with
                                    ' fewer rows than its share.
                                    While iCount < iNumberEachDistributed
                                        'seperating and allocation prospects on the basis of letters mentioned
                                        If iProcessed < dtNonProcessedAllocatedProspectList.Length Then
                                            ' The name is tested in both lower and upper case.
                                            ' With IgnoreCase set, either test alone would already
                                            ' match.
                                            If regExp.IsMatch(dtNonProcessedAllocatedProspectList(iProcessed)("FilterColumn").ToString.ToLower) OrElse regExp.IsMatch(dtNonProcessedAllocatedProspectList(iProcessed)("FilterColumn").ToString.ToUpper) Then
                                                dtNonProcessedAllocatedProspectList(iProcessed)("CallListAllocationDetailID") = dtOneCallListAllocationDetail("CallListAllocationDetailID")
                                                dtNonProcessedAllocatedProspectList(iProcessed)("bProcessed") = 0
                                                dtNonProcessedAllocatedProspectList(iProcessed)("bProcessedUserID") = DBNull.Value
                                                iCount = iCount + 1
                                            End If
                                            iProcessed = iProcessed + 1
                                        Else
                                            Exit While
                                        End If
                                    End While
                                End If

                                ' A null AllocatedCount counts as 0 before the planned share is
                                ' added.
                                dtOneCallListAllocationDetail("AllocatedCount") = IIf(IsDBNull(dtOneCallListAllocationDetail("AllocatedCount")) = True, 0, dtOneCallListAllocationDetail("AllocatedCount")) + iNumberEachDistributed

                            Next


                            'Seperating the Remaining Prospects as equally as possible on all selected allocation Details
                            dtNotAllocatedProspectList = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID, 0) = 0 And IsNull(bProcessed, 0) =0", "SortColumn ASC", DataViewRowState.CurrentRows)

                            iCount = 0 : iProcessed = 0
                            ' In the all-prospects mode, the OrElse short-circuits before regExp
                            ' is used, so a Nothing regex is never touched there. That mode has no
                            ' end-of-list exit and relies on enough rows being left.
                            While iCount < iNumberTobeDistributed
                                If rbtAllocateProspectEmailAll.Checked = True OrElse regExp.IsMatch(dtNotAllocatedProspectList(iProcessed)("FilterColumn").ToString.ToLower) OrElse regExp.IsMatch(dtNotAllocatedProspectList(iProcessed)("FilterColumn").ToString.ToUpper) Then
                                    dtNotAllocatedProspectList(iProcessed)("CallListAllocationDetailID") = dtSelectedCallListAllocationDetails(0)("CallListAllocationDetailID")
                                    dtNotAllocatedProspectList(iProcessed)("bProcessed") = 0
                                    dtNotAllocatedProspectList(iProcessed)("bProcessedUserID") = DBNull.Value
                                    iCount = iCount + 1
                                End If
                                iProcessed = iProcessed + 1
                                ' In by-name mode the loop ends when the rows run out, even if the
                                ' remainder has not all been placed.
                                If iProcessed >= dtNotAllocatedProspectList.Length AndAlso rbtAllocateProspectEmailAll.Checked = False Then
                                    Exit While
                                End If
                            End While

                            'Assigning allocated counts  to remaining Prospects
                            dtSelectedCallListAllocationDetails(0)("AllocatedCount") = IIf(IsDBNull(dtSelectedCallListAllocationDetails(0)("AllocatedCount")) = True, 0, dtSelectedCallListAllocationDetails(0)("AllocatedCount")) + iNumberTobeDistributed

                        End If
                    End If
                End If

            End If
            ' The account-manager allocation type needs its site and manager detail refreshed
            ' before the counts are recalculated.
            If tAllocationType = AllocationType.AllocateToAccountManager Then
                SetAllocationOptionsDetailsForSiteAndManager()
            End If
            ' Runs on every path that does not return early or throw, including input that does
            ' not parse.
            UpdateAllocationCount()
            CalculateUnallocatedProspects()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    'Validate text box for special characters
    Private Sub txtEmailByName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmailByName.Validating
        Dim regExp As Regex

        ' Empty text passes. Any other text must be a comma-separated list of entries such as "a"
        ' or "a-c". Setting e.Cancel keeps focus in the box until the text matches.
        If Not (sender.Text.ToString.Trim = "") Then
            regExp = New Regex("^([a-zA-Z]|[a-zA-Z]-[a-zA-Z])(,([a-zA-Z[a-zA-Z]{0,1}|[a-zA-Z]-[a-zA-Z]))*$")
            If regExp.IsMatch(sender.Text) = True Then
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    ' Enabled text box for prospect name on radio button checked and viceversa
    Private Sub rbtAllocateProspectEmailByName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtAllocateProspectEmailByName.CheckedChanged
        ' The range box can be edited only while the by-name option is checked.
        txtEmailByName.Enabled = rbtAllocateProspectEmailByName.Checked
    End Sub

    'Seperating the Allocate Prospects as per Count Selected for Each Allocation Detail
    Private Sub btnUnallocateEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnallocateEmail.Click
        ' Unallocation takes from the detail highlighted in the grid, not from the bSelect flags.
        ' The quantity is checked against iSelectedCallListAllocateProspectsCount.
        Dim iCount As Integer
        Dim iTotalAllocationQty As Integer
        Dim cm As CurrencyManager
        Dim iCurrentAllocateDetailID As Integer
        Dim dtUnAllocatedProspectList() As DataRow ' Non-processed Allocated prospects
        Try
            iTotalAllocationQty = 0

            If Not (dtCallListAllocationDetails Is Nothing OrElse dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length <= 0) Then
                If Integer.TryParse(txtUnallocateCountEmail.Text.Trim(), iTotalAllocationQty) Then
                    ' If nothing is counted as allocated to the selection, the handler exits
                    ' without a message.
                    If iSelectedCallListAllocateProspectsCount = 0 Then
                        Exit Sub
                    ElseIf iTotalAllocationQty > iSelectedCallListAllocateProspectsCount Then
                        MsgBox("Quantity to be unallocate cannot be greater than the total allocated quantity.", MsgBoxStyle.Information, "salestar connect")
                        txtUnallocateCountEmail.Text = iSelectedCallListAllocateProspectsCount.ToString
                        Exit Sub
                    Else
                        If Not (dsCampaignProspectList Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing) Then
                            ' The result of the highlighted-row check only chooses which
                            ' confirmation text is shown. In both cases No cancels the action, and
                            ' No is the default button.
                            If Not IsHililigtedRowDifferFromSelectedRow() Then
                                If MsgBox("Prospects will be unallocated only from highlighted row. Are you sure you want to continue?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "salestar connect") = MsgBoxResult.No Then
                                    Exit Sub
                                End If
                            ElseIf MsgBox("Prospects will be unallocated from highlighted row. Are you sure you want to continue?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "salestar connect") = MsgBoxResult.No Then
                                Exit Sub
                            End If

                            iCurrentAllocateDetailID = 0
                            ' The CurrencyManager for the grid's DataView gives the highlighted
                            ' row, whose CallListAllocationDetailID decides which prospects are
                            ' released.
                            cm = Me.BindingContext(CType(dgvAllocationOptionsEmail.DataSource, DataView))
                            If Integer.TryParse(CType(CType(cm.Current, DataRowView)("CallListAllocationDetailID"), String), iCurrentAllocateDetailID) Then
                                iCurrentAllocateDetailID = Integer.Parse(CType(cm.Current, DataRowView)("CallListAllocationDetailID").ToString)

                                ' Unprocessed rows of that detail, in SortColumn order. For
                                ' example, with ID 5 the filter selects rows whose ID is 5 and
                                ' whose bProcessed is 0.
                                dtUnAllocatedProspectList = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID, 0) =" & iCurrentAllocateDetailID & "And IsNull(bProcessed,0) =0", "SortColumn ASC", DataViewRowState.CurrentRows)

                                ' Rows are released only if the detail holds at least the
                                ' requested number. Otherwise nothing changes and no message is
                                ' shown.
                                If dtUnAllocatedProspectList.Length > 0 AndAlso dtUnAllocatedProspectList.Length >= iTotalAllocationQty Then
                                    For iCount = 0 To iTotalAllocationQty - 1
                                        'Sorted allocated to Allocation Detail
                                        dtUnAllocatedProspectList(iCount)("CallListAllocationDetailID") = DBNull.Value
                                        dtUnAllocatedProspectList(iCount)("bProcessed") = 0
                                        dtUnAllocatedProspectList(iCount)("bProcessedUserID") = DBNull.Value
                                    Next

                                    ' The remaining count is written back to the box, so a second
                                    ' click by default releases no more than is left.
                                    iSelectedCallListAllocateProspectsCount = iSelectedCallListAllocateProspectsCount - iTotalAllocationQty
                                    txtUnallocateCountEmail.Text = iSelectedCallListAllocateProspectsCount.ToString

                                    UpdateAllocationCount()
                                    CalculateUnallocatedProspectsEmail()
                                End If
                            End If
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    'Check if the highlited row is different from the selected allocation details
    Private Function IsHililigtedRowDifferFromSelectedRowEmail() As Boolean
        Dim dtSelectedCallListAllocationDetails() As DataRow ' Selected Allocation details
        Dim cm As CurrencyManager
        Dim iCurrentAllocateDetailID As Integer

        ' Starts as True and stays True when any data is missing, when the grid has no current
        ' cell, or when no detail is selected.
        IsHililigtedRowDifferFromSelectedRowEmail = True
        If Not (dsCampaignProspectList Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing) Then
            If Not (dtCallListAllocationDetails Is Nothing OrElse dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length <= 0) Then
                If Not (dgvAllocationOptionsEmail Is Nothing OrElse dgvAllocationOptionsEmail.Rows.Count <= 0 OrElse dgvAllocationOptionsEmail.CurrentCell Is Nothing) Then
                    iCurrentAllocateDetailID = 0

                    ' Highlited row detail ID
                    cm = Me.BindingContext(CType(dgvAllocationOptionsEmail.DataSource, DataView))
                    If Integer.TryParse(CType(CType(cm.Current, DataRowView)("CallListAllocationDetailID"), String), iCurrentAllocateDetailID) Then
                        iCurrentAllocateDetailID = Integer.Parse(CType(cm.Current, DataRowView)("CallListAllocationDetailID").ToString)
                    End If

                    ' Selected allocation details
                    dtSelectedCallListAllocationDetails = dtCallListAllocationDetails.Select("bSelect =1", Nothing, DataViewRowState.CurrentRows)
                    ' With more than one detail selected, the result is False whatever row is
                    ' highlighted.
                    If dtSelectedCallListAllocationDetails.Length > 1 Then
                        IsHililigtedRowDifferFromSelectedRowEmail = False
                    ElseIf dtSelectedCallListAllocationDetails.Length = 1 Then
                        ' With exactly one detail selected, the result is False when its ID
                        ' differs from the highlighted row's ID. An ID that does not parse leaves
                        ' the highlighted ID at 0.
                        If iCurrentAllocateDetailID <> dtSelectedCallListAllocationDetails(0)("CallListAllocationDetailID") Then
                            IsHililigtedRowDifferFromSelectedRowEmail = False
                        End If
                    End If
                End If
            End If
        End If
    End Function

    'Reassign the Prospects distributed to one Allocation option to another user
    Private Sub btnReassignEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReassignEmail.Click
        Dim iTotalReassignQty As Integer
        Dim dtClosingEventList() As DataRow
        Dim iCount As Integer

        Try

            If Not (dsCampaignProspectList Is Nothing OrElse dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing) Then
                ' Without a target detail, the handler exits before anything is read.
                If cbProspectsToEmail.SelectedValue Is Nothing Then
                    Exit Sub
                End If

                iTotalReassignQty = 0

                If Not (dtCallListAllocationDetails Is Nothing OrElse dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length <= 0) Then

                    If Integer.TryParse(txtReassignCountEmail.Text.Trim(), iTotalReassignQty) Then
                        ' The quantity is checked against iReassignCallListAllocatePeospectsCount,
                        ' the count for the source detail.
                        If iTotalReassignQty > iReassignCallListAllocatePeospectsCount Then
                            MsgBox("Quantity to be reassigned cannot be greater than the total allocated quantity.", MsgBoxStyle.Information, "salestar connect")
                            txtReassignCountEmail.Text = iReassignCallListAllocatePeospectsCount.ToString
                            Exit Sub
                        End If
                        ' Unprocessed rows of the source combo's detail, in SortColumn order. The
                        ' first iTotalReassignQty of them move to the target.
                        dtClosingEventList = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID, 0) =" & cbProspectsFromEmail.SelectedValue & "And IsNull(bProcessed,0) =0", "SortColumn ASC", DataViewRowState.CurrentRows)

                        ' Rows are moved only when the source holds at least the requested number.
                        ' Otherwise nothing changes.
                        If Not dtClosingEventList.Length <= 0 AndAlso dtClosingEventList.Length >= iTotalReassignQty Then
                            For iCount = 0 To iTotalReassignQty - 1
                                dtClosingEventList(iCount)("CallListAllocationDetailID") = cbProspectsToEmail.SelectedValue
                                dtClosingEventList(iCount)("bProcessed") = 0
                                dtClosingEventList(iCount)("bProcessedUserID") = DBNull.Value
                            Next
                            iReassignCallListAllocatePeospectsCount = iReassignCallListAllocatePeospectsCount - iTotalReassignQty
                            ' After a move, the selection count is set to the source's remaining
                            ' count, so an unallocate that follows is checked against that number.
                            iSelectedCallListAllocateProspectsCount = iReassignCallListAllocatePeospectsCount
                            txtReassignCountEmail.Text = iReassignCallListAllocatePeospectsCount.ToString

                            UpdateAllocationCount()
                            CalculateUnallocatedProspectsEmail()
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    'Inital Grid Setup of Sending Email
    Private Sub GridInitializeSendingEmail()
        Try
            ' Rows are cleared before columns, so the grid is empty before its columns are
            ' rebuilt.
            dgvSendingEmails.Rows.Clear()
            dgvSendingEmails.Columns.Clear()

            Call GridStyling(dgvSendingEmails)
            dgvSendingEmails.AllowUserToAddRows = False
            dgvSendingEmails.AllowUserToDeleteRows = False
            dgvSendingEmails.AllowUserToOrderColumns = False
            dgvSendingEmails.AllowUserToResizeColumns = True
            dgvSendingEmails.AllowUserToResizeRows = False
            dgvSendingEmails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            dgvSendingEmails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvSendingEmails.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgvSendingEmails.MultiSelect = False
            dgvSendingEmails.RowHeadersVisible = False
            dgvSendingEmails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' With AutoGenerateColumns off, a bound source shows only the three columns added
            ' here. EmployeeID is kept for lookups but hidden.
            dgvSendingEmails.AutoGenerateColumns = False
            dgvSendingEmails.ColumnHeadersVisible = True

            dgvSendingEmails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvSendingEmails.Columns.Add(AddDataGridViewColumn("EmployeeID", "EmployeeID", 50, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
            dgvSendingEmails.Columns.Add(AddDataGridViewColumn("Allocated User", "AllocatedTo", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
            dgvSendingEmails.Columns.Add(AddDataGridViewColumn("Reply Email Address", "ReplyTo", 75, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn))
            dgvSendingEmails.Columns("EmployeeID").Visible = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Only the ReplyTo column is checked, and only while its cell is being edited. An empty value
    ''' is accepted, any other value must pass ValidateEmail, and Cancel keeps the editor open until
    ''' it does.
    ''' </summary>
    Private Sub dgvSendingEmails_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvSendingEmails.CellValidating
        'Check if it is in edit mode

        If e.RowIndex >= 0 AndAlso e.ColumnIndex = dgvSendingEmails.Columns("ReplyTo").Index _
                   AndAlso dgvSendingEmails.Rows(e.RowIndex).Cells(e.ColumnIndex).IsInEditMode Then

            If Not (e.FormattedValue <> "" AndAlso ValidateEmail(e.FormattedValue) = False) Then

            Else
                MessageBox.Show("Please enter valid Email", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' The handler is tied to the all option but reads the by-name option's state, so the range box
    ''' is enabled only while by-name is checked.
    ''' </summary>
    Private Sub rbtAllocateToSpecificAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtAllocateToSpecificAll.CheckedChanged
        txtAllocateToSpecificByName.Enabled = rbtAllocateToSpecificByName.Checked
    End Sub

    ''' <summary>
    ''' Same rule as the email range box: empty text passes, and any other text must be
    ''' comma-separated letters or letter ranges before focus can leave.
    ''' </summary>
    Private Sub txtAllocateToSpecificByName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAllocateToSpecificByName.Validating
        Dim regExp As Regex

        If Not (sender.Text.ToString.Trim = "") Then
            regExp = New Regex("^([a-zA-Z]|[a-zA-Z]-[a-zA-Z])(,([a-zA-Z[a-zA-Z]{0,1}|[a-zA-Z]-[a-zA-Z]))*$")
            If regExp.IsMatch(sender.Text) = True Then
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub btnProcessingSequence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessingSequence.Click
        Dim dsCampaignDetails As DataSet
        Try
            ' A campaign that has not been saved yet (ID 0 or less) cannot have a processing
            ' sequence.
            If CampaignID <= 0 Then
                MsgBox("Please save the campaign.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If tCampaignChannel = CampaignChannel.Allocate Then
                dsCampaignDetails = oWS.CallListAllocationList(iCallListAllocationID, cSession.DealerCode)
                ' For the Allocate channel, the service is asked for the allocation details. The
                ' warning is shown only when the dataset and its tblCallListAllocationDetail table
                ' both exist and the table has no rows.
                If Not (dsCampaignDetails Is Nothing OrElse dsCampaignDetails.Tables("tblCallListAllocationDetail") Is Nothing OrElse dsCampaignDetails.Tables("tblCallListAllocationDetail").Rows.Count <> 0) Then
                    MsgBox("Please complete the allocation to update processing sequence.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
            End If

            ' The sequence is stored by running the form's normal save handler with no sender or
            ' event arguments.
            btnSave_Click(Nothing, Nothing)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


End Class
