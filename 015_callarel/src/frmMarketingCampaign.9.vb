Option Compare Text

Imports System.Text.RegularExpressions

Partial Public Class frmMarketingCampaign
    Inherits frmBase

    ''' <summary> This event handler is to remove all selected call list type details from allocations options datagrid. </summary>
    Private Sub btnRemoveSelectedProspect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveSelectedProspect.Click
        Try
            Dim dvCallListAllocationDetailsCount As DataView
            Dim bIsAllocationFound As Boolean = False
            Dim bClearAllocations As Boolean = False
            Dim drRemoveDetailRow As DataRow
            Dim drRemoveDetailChildRows() As DataRow
            ' this function is used to select all bSerlect Rows which is not processed.
            ' In drRemoveDetailRows variable all not processed rows are added.
            Dim drRemoveDetailRows() As DataRow

            ' here condition is apply to check selected Row count is more than 0
            If dtCallListAllocationDetails IsNot Nothing AndAlso dtCallListAllocationDetails.Select("").Length > 0 Then
                ' here bSelect means only selected rows.
                ' In drRemoveDetailRows variable only selected and not processed rows are added.
                drRemoveDetailRows = dtCallListAllocationDetails.Select("bSelect = 1 And IsNull(ProcessedCount, 0) < 1")

                For Each drRemoveDetailRow In drRemoveDetailRows
                    ' here condition is apply to check that dsCampaignProspectList tblCampaignProspectList is having data
                    If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then

                        ' here filter apply to check some prospects is allocated or not for removed item.
                        drRemoveDetailChildRows = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID =" & drRemoveDetailRow("CallListAllocationDetailID"))
                        ' One allocated prospect is enough to need the warning, so the scan stops
                        ' at the first hit.
                        If drRemoveDetailChildRows.Length > 0 Then
                            bIsAllocationFound = True
                            Exit For
                        End If

                    End If
                Next

                If bIsAllocationFound = True Then
                    ' No is the default button, so a stray Enter keeps the options.
                    If mCommon.MsgBox("Prospects have already been allocated to selected " & btnAllocationOptions.Text & ". Do you want to continue with the remove?", _
                              MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "calritro connect") = DialogResult.Yes Then
                        bClearAllocations = True
                    End If
                Else
                    bClearAllocations = True
                End If

                If bClearAllocations = True Then

                    ' here drRemoveDetailRows is Array which is having all selected row
                    For Each drRemoveDetailRow In drRemoveDetailRows
                        If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then

                            ' here filter apply to check some prospects is allocated or not for removed item.
                            drRemoveDetailChildRows = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID =" & drRemoveDetailRow("CallListAllocationDetailID"))
                            If drRemoveDetailChildRows.Length > 0 Then
                                ' In drDetailChildRow variable prospect of selected CallListAllocationDetails are stored. IF drRemoveDetailChildRows
                                ' array length is greater than 0.
                                For Each drDetailChildRow As DataRow In drRemoveDetailChildRows
                                    ' Whenever detail row is removed, allocation details is set as null.
                                    drDetailChildRow("CallListAllocationDetailID") = DBNull.Value
                                Next
                            End If
                        End If
                        ' removing row which is selected.
                        drRemoveDetailRow.Delete()
                    Next
                Else
                    ' Declining the prompt leaves the rows and counts untouched and skips the
                    ' refresh below.
                    Exit Sub
                End If
            End If

            ' For allocation to specific options, the unallocated total is recalculated before the
            ' combos are restricted. For account managers, this happens after the combos are
            ' refreshed.
            If tAllocationType = AllocationType.AllocateToSpecific Then
                CalculateUnallocatedProspects()
            End If

            RestrictAllocationCombo()

            If dtCallListAllocationDetails IsNot Nothing AndAlso dtCallListAllocationDetails.Select("").Length > 1 Then
                ' Setting row 1 and then row 0 makes SelectedValue really change, so
                ' SelectedValueChanged fires and the reassign list is rebuilt even when row 0 was
                ' already selected.
                Me.cbProspectsFrom.SelectedValue = dtCallListAllocationDetails.Select("")(1).Item("CallListAllocationDetailID")
                Me.cbProspectsFrom.SelectedValue = dtCallListAllocationDetails.Select("")(0).Item("CallListAllocationDetailID")
            ElseIf dtCallListAllocationDetails IsNot Nothing _
            AndAlso ((dtCallListAllocationDetails.Select("").Length = 0) Or (dtCallListAllocationDetails.Select("").Length = 1)) Then
                UpdateCbProspectTo()
            End If

            If tAllocationType = AllocationType.AllocateToAccountManager Then
                CalculateUnallocatedProspects()
                Dim iTotalUnallocatedProspect As Integer = 0
                If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then
                    Dim drAllocationDetails() As DataRow
                    ' In the account-manager view, a prospect is unallocated only when it has
                    ' neither a manager nor a detail ID.
                    drAllocationDetails = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(AccountManagerID, 0) = 0 AND IsNull(CallListAllocationDetailID,0)=0")

                    If drAllocationDetails.Length > 0 Then
                        iTotalUnallocatedProspect = drAllocationDetails.Length
                    End If
                    ' The link text shows the total even when it is 0.
                    lnkViewUnAllocatedProspects.Text = iTotalUnallocatedProspect.ToString()
                End If
            End If

        Catch ex As System.Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' This event handler is used to select or deselect all allocation option details.
    ''' </summary>
    Private Sub chkSelectAllAllocations_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAllAllocations.CheckedChanged
        Try
            Dim drDetails As DataRow
            ' With no options there is nothing to tick, and button states stay as they are.
            If dtCallListAllocationDetails Is Nothing OrElse dtCallListAllocationDetails.Select("").Length < 1 Then
                Return
            End If

            For Each drDetails In dtCallListAllocationDetails.Select("")
                ' The header checkbox overwrites bSelect on every current row, including rows the
                ' user ticked one by one.
                drDetails("bSelect") = chkSelectAllAllocations.Checked
            Next

            SetButtonEnable()
        Catch ex As System.Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' This function return total number of rows which is selected in allocationDetail control.
    ''' </summary>
    ''' <returns>Number of rows selected.</returns>
    Private Function GetSelectedAllocationDetailCount() As Integer
        ' Returns 0 when the table is missing or nothing is ticked.
        GetSelectedAllocationDetailCount = 0
        Dim drSelectCount() As DataRow
        If dtCallListAllocationDetails IsNot Nothing Then

            drSelectCount = dtCallListAllocationDetails.Select("bSelect= 1")
            If drSelectCount.Length > 0 Then
                GetSelectedAllocationDetailCount = drSelectCount.Length
            End If
        End If
    End Function

    ''' <summary>
    '''  This event is used to allocate Prospect to selected call list type.
    ''' </summary>
    Private Sub btnAllocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllocate.Click
        Try
            Dim iAllocatedProspectCount As Integer = 0
            Dim iEachCallListAllocatedProspectCount As Integer
            Dim iProspectDifferenceCount As Integer

            iSelectedCallListDetailCount = GetSelectedAllocationDetailCount()
            ' Empty or non-numeric text skips the allocation but still runs the recounts below.
            If Integer.TryParse(txtAllocateCount.Text.Trim(), iAllocatedProspectCount) Then

                ' The count may not exceed the unallocated total. The box is reset to that maximum
                ' so the user can retry.
                If iAllocatedProspectCount > iUnAllocatedProspectCount Then
                    mCommon.MsgBox("Quantity to be allocate cannot be greater than the unallocted quantity.", MsgBoxStyle.Information, "calritro connect")
                    txtAllocateCount.Text = iUnAllocatedProspectCount.ToString()
                    Exit Sub
                End If

                ' Each selected option must receive at least one prospect, so the share computed
                ' below is never 0. For example, 2 prospects cannot go to 3 options.
                If iAllocatedProspectCount < iSelectedCallListDetailCount Then
                    mCommon.MsgBox("Quantity cannot be distributed to all seleted " & btnAllocationOptions.Text & ".", MsgBoxStyle.Information, "calritro connect")
                    txtAllocateCount.Text = iUnAllocatedProspectCount.ToString()
                    Exit Sub
                End If

                ' With no option selected, a count of 0 gets past the check above and is caught
                ' here before the division below.
                If iSelectedCallListDetailCount = 0 Then
                    mCommon.MsgBox("Please select allocation option details to continue.", MsgBoxStyle.Information, "calritro connect")
                    txtAllocateCount.Text = iUnAllocatedProspectCount.ToString()
                    Exit Sub
                End If

                ' both the count is not 0 and allocated count is not more than unallocated count.
                If iAllocatedProspectCount <= iUnAllocatedProspectCount Then

                    ' This is used to find the number of prospect which will be allocated to each selected calllist type.
                    iEachCallListAllocatedProspectCount = Convert.ToInt32(Decimal.Truncate(CDec(iAllocatedProspectCount / iSelectedCallListDetailCount)))

                    ' This variable is used to identify the number of diiffrent propesct which will add in selected calllist type detail.
                    iProspectDifferenceCount = iAllocatedProspectCount Mod iSelectedCallListDetailCount
                    If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then
                        Dim drAllocationDetails() As DataRow
                        Dim drProspectList() As DataRow

                        drAllocationDetails = dtCallListAllocationDetails.Select("bSelect =1")
                        If drAllocationDetails.Length > 0 Then
                            ' Letter mode needs a range. The check runs before any prospect is
                            ' touched.
                            If (rbtAllocateToSpecificByName.Checked = True AndAlso txtAllocateToSpecificByName.Text.Trim = "") Then
                                mCommon.MsgBox("Please specify the range for starting letters of names to continue.", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If

                            For Each drAllocationDetail As DataRow In drAllocationDetails
                                ' here drProspectList is having following filter condtion applied on it.
                                ' filter applied is CallListAllocationDetailID is Null and bProcessed is 0
                                drProspectList = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID, 0) =0 " & " And bProcessed =0", "SortColumn ASC")

                                If tAllocationType = AllocationType.AllocateToSpecific Then
                                    If rbtAllocateToSpecificAll.Checked = True Then
                                        For iCount As Integer = 0 To iEachCallListAllocatedProspectCount - 1
                                            ' here according to the quantity number of prospects from array is given to selected calllist type
                                            drProspectList(iCount).Item("CallListAllocationDetailID") = drAllocationDetail.Item("CallListAllocationDetailID")

                                            ' A newly allocated prospect starts as unprocessed,
                                            ' with no processing user.
                                            drProspectList(iCount).Item("bProcessed") = 0
                                            drProspectList(iCount).Item("bProcessedUserID") = DBNull.Value
                                        Next
                                    Else
                                        Dim rgMatchString As Regex
                                        Dim sMatchString As String
                                        Dim iTotalUnAllocatedCount As Integer

                                        ' The typed text becomes a regex character class on the
                                        ' first letter. For example, "a-f" gives "^[a-f]", which
                                        ' matches names starting with a to f.
                                        sMatchString = "^[" & txtAllocateToSpecificByName.Text.ToLower & "]"

                                        Try
                                            ' A pattern the Regex class rejects, such as a
                                            ' reversed range, throws here and leaves rgMatchString
                                            ' as Nothing. That is reported just below.
                                            rgMatchString = New Regex(sMatchString.ToString, RegexOptions.IgnoreCase)
                                        Catch
                                        End Try

                                        If rgMatchString Is Nothing Then
                                            mCommon.MsgBox("Please specify valid range for starting letters of names to continue.", MsgBoxStyle.Information, "calritro connect")
                                            Exit Sub
                                        End If

                                        iTotalUnAllocatedCount = 0
                                        For iProspectCount As Integer = 0 To drProspectList.Length - 1
                                            ' The name is tested in lower and upper case as well
                                            ' as with IgnoreCase, so the letter case of the range
                                            ' and the name does not matter.
                                            If rgMatchString.IsMatch(drProspectList(iProspectCount)("FilterColumn").ToString.ToLower) _
                                            OrElse rgMatchString.IsMatch(drProspectList(iProspectCount)("FilterColumn").ToString.ToUpper) Then
                                                ' Once this option has its share, the scan stops. If
                                                ' fewer names match, the option gets only the
                                                ' matching ones and the rest stay unallocated.
                                                If iTotalUnAllocatedCount < iEachCallListAllocatedProspectCount Then
                                                    ' here according to the quantity number of prospects from array is given to selected calllist type
                                                    drProspectList(iProspectCount).Item("CallListAllocationDetailID") = drAllocationDetail.Item("CallListAllocationDetailID")
                                                    drProspectList(iProspectCount).Item("bProcessed") = 0
                                                    drProspectList(iProspectCount).Item("bProcessedUserID") = DBNull.Value
                                                    iTotalUnAllocatedCount = iTotalUnAllocatedCount + 1
                                                Else
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                Else
                                    For iCount As Integer = 0 To iEachCallListAllocatedProspectCount - 1
                                        ' here according to the quantity number of prospects from array is given to selected calllist type
                                        drProspectList(iCount).Item("CallListAllocationDetailID") = drAllocationDetail.Item("CallListAllocationDetailID")

                                        drProspectList(iCount).Item("bProcessed") = 0
                                        drProspectList(iCount).Item("bProcessedUserID") = DBNull.Value
                                    Next
                                    ' This branch adds the share to the option's AllocatedCount,
                                    ' with DBNull counted as 0.
                                    drAllocationDetail.Item("AllocatedCount") = IIf(IsDBNull(drAllocationDetail.Item("AllocatedCount")), 0, drAllocationDetail.Item("AllocatedCount")) + iEachCallListAllocatedProspectCount

                                End If
                            Next

                            ' This picks the prospects still free after the equal shares, in
                            ' SortColumn order, so the remainder takes the lowest-sorted ones.
                            drProspectList = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID, 0) = 0" _
                                                                                                             & " And IsNull(bProcessed, 0) =0", "SortColumn ASC")

                            ' In this section all different propest has been distributed to all selected call list type according to the list.
                            Dim iRemainderCount As Integer = 0
                            For iCount As Integer = 0 To drProspectList.Length - 1
                                If iRemainderCount >= iProspectDifferenceCount Then Exit For
                                If tAllocationType = AllocationType.AllocateToSpecific AndAlso rbtAllocateToSpecificAll.Checked = False _
                                AndAlso Not Regex.IsMatch(drProspectList(iCount)("FilterColumn").ToString, "^[" & txtAllocateToSpecificByName.Text.ToLower & "]", RegexOptions.IgnoreCase) Then Continue For
                                drProspectList(iCount).Item("CallListAllocationDetailID") = drAllocationDetails(0).Item("CallListAllocationDetailID")

                                drProspectList(iCount).Item("bProcessed") = 0
                                drProspectList(iCount).Item("bProcessedUserID") = DBNull.Value
                                iRemainderCount = iRemainderCount + 1
                            Next

                            ' A DBNull AllocatedCount counts as 0 before the remainder is added.
                            drAllocationDetails(0).Item("AllocatedCount") = IIf(IsDBNull(drAllocationDetails(0).Item("AllocatedCount")), 0, drAllocationDetails(0).Item("AllocatedCount")) + iRemainderCount
                        End If
                    End If
                End If
            End If

            ' Account-manager options are rebuilt before the counts are refreshed.
            If tAllocationType = AllocationType.AllocateToAccountManager Then
                SetAllocationOptionsDetailsForSiteAndManager()
            End If

            ' Counts and the unallocated total are refreshed after every click, even when the
            ' allocation was skipped.
            UpdateAllocationCount()
            CalculateUnallocatedProspects()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' This event is used to unallocate allocated prospect.
    ''' </summary>
    Private Sub btnUnallocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnallocate.Click
        Try
            ' This local hides the field of the same name. Here it holds the quantity to
            ' unallocate, and the field is reached only through Me.
            Dim iUnAllocatedProspectCount As Integer = 0

            If dtCallListAllocationDetails IsNot Nothing AndAlso dtCallListAllocationDetails.Select("").Length > 0 Then
                If Integer.TryParse(txtUnallocateCount.Text.Trim(), iUnAllocatedProspectCount) Then

                    ' When nothing is allocated to the highlighted option, the handler returns
                    ' without a message.
                    If iSelectedCallListAllocateProspectsCount = 0 Then
                        Exit Sub
                        ' Total Allocated Prospects cannot be lesser than Quantity to be Allocated.
                    ElseIf iUnAllocatedProspectCount > iSelectedCallListAllocateProspectsCount Then
                        mCommon.MsgBox("Quantity to be unallocate cannot be greater than the total allocated quantity.", MsgBoxStyle.Information, "calritro connect")
                        ' The box is reset to the total allocated to the highlighted option.
                        txtUnallocateCount.Text = iSelectedCallListAllocateProspectsCount.ToString()
                        Exit Sub
                    End If

                    If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then
                        ' Only the wording of the prompt depends on this check. Either way, only
                        ' the highlighted row is unallocated.
                        If Not IsHililigtedRowDifferFromSelectedRow() Then
                            ' DefaultButton2 makes No the default, so pressing Enter cancels.
                            If mCommon.MsgBox("Prospects will be unallocated only from highlighted row. Are you sure you want to continue?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or vbDefaultButton2, "calritro connect") = DialogResult.No Then
                                Exit Sub
                            End If
                        Else
                            If mCommon.MsgBox("Prospects will be unallocated from highlighted row. Are you sure you want to continue?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or vbDefaultButton2, "calritro connect") = DialogResult.No Then
                                Exit Sub
                            End If
                        End If
                        Dim iCurrentRowValue As Integer = 0
                        ' The CurrencyManager of the grid's DataView gives the highlighted row,
                        ' which can differ from the rows ticked with bSelect.
                        Dim cm As CurrencyManager = CType(Me.BindingContext(CType(dgvAllocationOptions.DataSource, DataView)), CurrencyManager)
                        ' Only a highlighted row with an integer detail ID goes on to the
                        ' unallocation.
                        If Integer.TryParse(CStr(CType(cm.Current, DataRowView).Item("CallListAllocationDetailID")), iCurrentRowValue) Then

                            iCurrentRowValue = Integer.Parse(CType(cm.Current, DataRowView).Item("CallListAllocationDetailID").ToString())
                            ' drProspectList any prospect is allocated to highlighted row Call List Type then
                            ' in drProspectList record is stored. 
                            Dim drProspectList() As DataRow
                            ' Rows come in SortColumn order, so unallocation takes the
                            ' lowest-sorted unprocessed prospects of the option first.
                            drProspectList = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID, 0) =" & iCurrentRowValue _
                                                                                                             & "And IsNull(bProcessed,0) =0", "SortColumn ASC")

                            ' Nothing changes unless the highlighted option has at least the
                            ' requested number of unprocessed prospects, so a partial unallocation
                            ' never happens.
                            If drProspectList.Length > 0 AndAlso drProspectList.Length >= iUnAllocatedProspectCount Then
                                For iCount As Integer = 0 To iUnAllocatedProspectCount - 1
                                    ' Here iUnAllocatedProspectCount is to be unallocate. In array drProspectList it is removing prospects.
                                    drProspectList(iCount).Item("CallListAllocationDetailID") = System.DBNull.Value
                                    ' A prospect returned to the pool is marked unprocessed again,
                                    ' with no processing user.
                                    drProspectList(iCount).Item("bProcessed") = 0
                                    drProspectList(iCount).Item("bProcessedUserID") = DBNull.Value
                                Next
                                ' The field and the box now show what is left on the highlighted
                                ' option, so a repeat click is checked against the new figure.
                                iSelectedCallListAllocateProspectsCount = iSelectedCallListAllocateProspectsCount - iUnAllocatedProspectCount
                                Me.txtUnallocateCount.Text = iSelectedCallListAllocateProspectsCount.ToString()
                                UpdateAllocationCount()
                                CalculateUnallocatedProspects()
                                If tAllocationType = AllocationType.AllocateToAccountManager Then
                                    Dim iTotalUnallocatedProspect As Integer = 0
                                    If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then
                                        Dim drAllocationDetails() As DataRow
                                        drAllocationDetails = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(AccountManagerID, 0) = 0 AND IsNull(CallListAllocationDetailID,0)=0")
                                        If drAllocationDetails.Length > 0 Then
                                            iTotalUnallocatedProspect = drAllocationDetails.Length
                                        End If
                                        lnkViewUnAllocatedProspects.Text = iTotalUnallocatedProspect.ToString()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    '''  This event handler is used to allow only enetring numeric value.
    ''' </summary>
    Private Sub txtUnallocateCount_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnallocateCount.KeyPress
        Try
            ' Any character outside the ten digits, other than Backspace, is replaced by Chr(0),
            ' which drops the keystroke. A minus sign can therefore not be typed.
            If e.KeyChar <> ControlChars.Back AndAlso InStr("1234567890", e.KeyChar) <= 0 Then
                e.KeyChar = Chr(0) : Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    '''  This event handler is used to allow only enetring numeric value.
    ''' </summary>
    Private Sub txtAllocateCount_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAllocateCount.KeyPress
        Try
            ' Only digits and Backspace pass, so the value parsed in btnAllocate_Click cannot be
            ' negative from typing.
            If e.KeyChar <> ControlChars.Back AndAlso InStr("1234567890", e.KeyChar) <= 0 Then
                e.KeyChar = Chr(0) : Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' This procedure will fill the combo with all calllist type names showing on allocation list.
    ''' </summary>
    Private Sub FillReassignCombos(ByVal bInitial As Boolean, ByVal bClear As Boolean)
        Try
            ' bClear decides between binding the From combo to the options table and emptying it.
            If bClear = False Then
                If dtCallListAllocationDetails IsNot Nothing Then
                    With cbProspectsFrom
                        .DisplayMember = "Name"
                        .ValueMember = "CallListAllocationDetailID"
                        .DataSource = dtCallListAllocationDetails
                    End With

                    If dtCallListAllocationDetails IsNot Nothing AndAlso dtCallListAllocationDetails.Select("").Length > 1 Then
                        ' Selecting row 1 and then row 0 forces a SelectedValueChanged event, so
                        ' UpdateCbProspectTo runs for the first row even if the combo already
                        ' showed it.
                        Me.cbProspectsFrom.SelectedValue = dtCallListAllocationDetails.Select("")(1).Item("CallListAllocationDetailID")
                        Me.cbProspectsFrom.SelectedValue = dtCallListAllocationDetails.Select("")(0).Item("CallListAllocationDetailID")
                    End If
                End If
            Else

                ' Clear combo
                If cbProspectsFrom.DataSource IsNot Nothing Then
                    ' The DataSource must be released first, because Items.Clear throws while a
                    ' ComboBox is data-bound.
                    cbProspectsFrom.DataSource = Nothing
                End If

                If cbProspectsFrom.Items.Count > 0 Then
                    cbProspectsFrom.Items.Clear()
                End If

                ' Clear combo
                If cbProspectsFrom.DataSource IsNot Nothing Then
                    cbProspectsFrom.DataSource = Nothing
                End If

                If cbProspectsFrom.Items.Count > 0 Then
                    cbProspectsFrom.Items.Clear()
                End If

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' This Event is arised whenever user selects a new item from the combo box. Based on this selection, contents of Prospects to will be changed.
    ''' </summary>
    Private Sub cbProspectsFrom_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProspectsFrom.SelectedValueChanged
        Try
            UpdateCbProspectTo()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' This function will update the reassign(right) panel as per the changed
    ''' </summary>
    Private Sub UpdateCbProspectTo()
        Dim dtTo As DataTable
        Dim drTo() As DataRow
        Dim drNew() As DataRow
        ' If cbProspectsFrom currently has a data source, remove the selected item(of From combo) from the copied
        ' Table and reset the To box's data source
        If cbProspectsFrom.DataSource IsNot Nothing Then
            ' A copy is used so that deleting the From selection does not touch the table bound to
            ' the grid and the From combo.
            dtTo = CType(cbProspectsFrom.DataSource, DataTable).Copy()
            ' Accepting changes on the copy drops rows that were already marked deleted, so
            ' removed options never show in the To list.
            dtTo.AcceptChanges()

            If dtTo.Rows.Count > 0 AndAlso cbProspectsFrom.SelectedValue IsNot Nothing Then
                ' SelectedValue is put into the filter as a number, so it must hold the ID and not
                ' a DataRowView.
                drTo = dtTo.Select("CallListAllocationDetailID =" & cbProspectsFrom.SelectedValue)

                If drTo.Length > 0 Then
                    drTo(0).Delete()
                    ' After this AcceptChanges, the deleted From option is removed from the copy
                    ' outright and does not appear as a To choice.
                    dtTo.AcceptChanges()
                    With cbProspectsTo
                        .DisplayMember = "Name"
                        .ValueMember = "CallListAllocationDetailID"
                        .DataSource = dtTo
                    End With
                End If
            Else
                ' With no rows or no From selection, the To list is emptied.
                If cbProspectsTo.DataSource IsNot Nothing Then
                    cbProspectsTo.DataSource = Nothing
                    cbProspectsTo.Items.Clear()
                End If
            End If
        End If

        If cbProspectsFrom.SelectedValue IsNot Nothing Then

            If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then

                ' The reassign count covers only unprocessed prospects of the From option, in
                ' SortColumn order.
                drNew = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("CallListAllocationDetailID =" & cbProspectsFrom.SelectedValue & "And IsNull(bProcessed, 0) = 0", "SortColumn ASC")
                iReassignCallListAllocatePeospectsCount = drNew.Length

                txtReassignCount.Text = iReassignCallListAllocatePeospectsCount.ToString()

            Else
                ' No prospect table means no count to show, so the box is blanked.
                txtReassignCount.Text = ""
            End If
        Else
            txtReassignCount.Text = ""
        End If

        ' When the last option is gone, the unallocate box is blanked.
        UpdateUnAllocatedCount()
    End Sub

    ''' <summary>
    ''' When the active datatable that stores revised prospects data gets completely removed, this procedure is called to make unallocated number as blank
    ''' </summary>
    Private Sub UpdateUnAllocatedCount()
        ' Select with an empty filter ignores deleted rows, so a table holding only deleted rows
        ' counts as empty here.
        If dtCallListAllocationDetails Is Nothing OrElse dtCallListAllocationDetails.Select("").Length = 0 Then
            txtUnallocateCount.Text = ""
        End If
    End Sub
End Class
