' Moves campaign data between a DataRow and the campaign form's controls, copies an existing
' campaign into a new unsaved one, and saves the form's pending edits through the web service.
' DisplayCampaignDataRow fills the controls from a tblCampaign row, and SetCampaign writes them
' back in the opposite direction using the same codes for the sending-address and processing-order
' options. Save calls SetCampaign first, then collects the changed rows of every working table
' into one change set, sends it, and redisplays the campaign from the returned row.
' AddNewCopyOfCampaign reuses DisplayCampaignDataRow and queues new prospect rows, which Save
' later sends as Added rows. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region " Private "

    ''' <summary>
    ''' Fills the form from one tblCampaign row. Nullable IDs fall back to fixed defaults: 1 for
    ''' group, category and processing order, 0 for sales channel and the hidden IDs, and the
    ''' current time for dates.
    ''' </summary>
    Private Sub DisplayCampaignDataRow(ByVal drCampaign As DataRow)
        txtCampaignName.Text = drCampaign("Name")
        txtCode.Text = "" & drCampaign("Campaigncode")
        SetStatus = CShort(drCampaign("CampaignStatusID"))
        SetChannel = CShort(drCampaign("CampaignChannelID"))
        cbCampaignGroup.SelectedValue = IIf(IsDBNull(drCampaign("CampaignGroupID")), 1, drCampaign("CampaignGroupID"))
        cbCompaignCategory.SelectedValue = IIf(IsDBNull(drCampaign("CampaignCategoryID")), 1, drCampaign("CampaignCategoryID"))
        cmbProcessingSequence.SelectedValue = IIf(IsDBNull(drCampaign("CampaignProcessingOrderTypeID")), 1, drCampaign("CampaignProcessingOrderTypeID"))
        cbSalesChannel.SelectedValue = IIf(IsDBNull(drCampaign("PreferredSalesChannelID")), 0, drCampaign("PreferredSalesChannelID"))
        BuiltQueryID = IIf(IsDBNull(drCampaign("BuiltQueryID")), 0, drCampaign("BuiltQueryID"))
        txtDescription.Text = "" & drCampaign("Description")
        txtObjective.Text = "" & drCampaign("Objective")
        ManagerEmployeeID = IIf(IsDBNull(drCampaign("ManagerEmployeeID")), 0, drCampaign("ManagerEmployeeID"))
        ' A null StartDate or EndDate shows today's date, and SetCampaign will then save that date
        ' rather than null.
        dtpStartDate.Value = IIf(IsDBNull(drCampaign("StartDate")), Date.Now, drCampaign("StartDate"))
        dtpEndDate.Value = IIf(IsDBNull(drCampaign("EndDate")), Date.Now, drCampaign("EndDate"))
        iCallListAllocationID = IIf(IsDBNull(drCampaign("CallListAllocationID")), 0, drCampaign("CallListAllocationID"))
        iMailMergeTemplateID = IIf(IsDBNull(drCampaign("MailMergeTemplateID")), 0, drCampaign("MailMergeTemplateID"))
        If Not IsDBNull(drCampaign("EstimatedCost")) Then
            ' The amount is rounded to two places with banker's rounding, turned into text, parsed
            ' back, and formatted with thousands separators. For example, 1234.567 becomes
            ' "1,234.57", and 2.345 becomes "2.34".
            txtEstimateCost.Text = decimal.Round((CDec(drCampaign("EstimatedCost"))), 2)
            txtEstimateCost.Text = Format(Decimal.Round(CDec(txtEstimateCost.Text), 2), "#,##0.00")
        Else
            ' A null estimate is shown as "0.00", so SetCampaign saves it as 0 and not as null.
            txtEstimateCost.Text = Decimal.Zero
            txtEstimateCost.Text = Format(Decimal.Round(CDec(txtEstimateCost.Text), 2), "#,##0.00")
        End If

        If Not IsDBNull(drCampaign("EstimatedRevenue")) Then
            txtEstimateRevenue.Text = decimal.Round((CDec(drCampaign("EstimatedRevenue"))), 2)
            txtEstimateRevenue.Text = Format(Decimal.Round(CDec(txtEstimateRevenue.Text), 2), "#,##0.00")
        Else
            txtEstimateRevenue.Text = Decimal.Zero
            txtEstimateRevenue.Text = Format(Decimal.Round(CDec(txtEstimateRevenue.Text), 2), "#,##0.00")
        End If

        If Not IsDBNull(drCampaign("EstimatedGP")) Then
            txtEstimateGP.Text = decimal.Round((CDec(drCampaign("EstimatedGP"))), 2)
            txtEstimateGP.Text = Format(Decimal.Round(CDec(txtEstimateGP.Text), 2), "#,##0.00")
        Else
            txtEstimateGP.Text = Decimal.Zero
            txtEstimateGP.Text = Format(Decimal.Round(CDec(txtEstimateGP.Text), 2), "#,##0.00")
        End If

        txtNotes.Text = IIf(IsDBNull(drCampaign("Notes")), "", drCampaign("Notes"))

        'set bProspectListByScheduler
        ProspectListByScheduler = IIf(IsDBNull(drCampaign("bProspectListByScheduler")), 0, drCampaign("bProspectListByScheduler"))

        'set sending options
        Dim intSendingAddressOption As Integer = IIf(IsDBNull(drCampaign("EmailSendingAddressesOption")), 1, drCampaign("EmailSendingAddressesOption"))
        ' Codes 1 and 2 select the main-contact group, and 3 and 4 select the all-contacts group.
        ' Odd codes pick the preferred address and even codes pick all addresses. Any other value
        ' leaves the radio buttons as they were.
        Select Case intSendingAddressOption
            Case 1
                Me.rbtMainContactOnly.Checked = True
                Me.rbtMainContactPreferred.Checked = True
            Case 2
                Me.rbtMainContactOnly.Checked = True
                Me.rbtMainContactAll.Checked = True
            Case 3
                Me.rbtAllContacts.Checked = True
                Me.rbtAllContactsPreferred.Checked = True
            Case 4
                Me.rbtAllContacts.Checked = True
                Me.rbtAllContactsAll.Checked = True
        End Select

        'set processing order option
        Dim intProcessingDateSequence As Integer = IIf(IsDBNull(drCampaign("ProcessingDateSequence")), 1, drCampaign("ProcessingDateSequence"))
        ' Only 1 means future dates first. Any other stored value, including the 2 that
        ' SetCampaign writes, selects past dates first.
        If intProcessingDateSequence = 1 Then
            Me.rbtFutureDatesFirst.Checked = True
        Else
            Me.rbtPastDatesFirst.Checked = True
        End If


    End Sub

    ''' <summary>
    ''' Loads the current campaign and its prospects, resets the form to a new campaign, and refills
    ''' it from the old row. The prospects are queued as new rows for the next Save. Nothing happens
    ''' unless iCampaignID is positive.
    ''' </summary>
    Private Sub AddNewCopyOfCampaign()
        Dim oCampaignDataSet As New DataSet
        Dim oCampaignProspectsDataSet As New DataSet
        Dim newRow As DataRow
        Dim oldDataRow As DataRow
        Try
            If iCampaignID > 0 Then

                ' Both datasets are fetched before ClearScreen and the ID reset, because after the
                ' reset CampaignID no longer refers to the source campaign.
                oCampaignDataSet.Merge(oWS.CampaignList(CampaignID, cSession.DealerCode).Tables("tblCampaign"))
                oCampaignProspectsDataSet.Merge(oWS.ListCampaignProspectList(CampaignID, cSession.DealerCode))
                ' The table is copied so the source row stays available after the form is cleared
                ' and redisplayed.
                Dim newCampaign = oCampaignDataSet.Tables("tblCampaign").Copy

                ClearScreen()
                CampaignID = -1
                DisplayCampaign(CampaignID)
                If newCampaign.Rows.Count > 0 Then
                    Dim drCampaign As DataRow = newCampaign.Rows(0)


                    DisplayCampaignDataRow(drCampaign)
                    ' The copy takes a prefixed name and a blank code, while every other field
                    ' comes from the source row.
                    txtCampaignName.Text = "Copy of " + drCampaign("Name")
                    txtCode.Text = ""

                    ' The copy starts as Pending with no call list allocation, whatever state the
                    ' source was in.
                    SetStatus = CampaignStatus.Pending
                    iCallListAllocationID = 0
                    dsCampaignProspectList = New DataSet
                    ' The list is loaded for the new CampaignID so that its
                    ' tblCampaignProspectList supplies the schema for NewRow below.
                    dsCampaignProspectList = oWS.ListCampaignProspectList(CampaignID, cSession.DealerCode)
                    If oCampaignProspectsDataSet IsNot Nothing AndAlso oCampaignProspectsDataSet.Tables("tblCampaignProspectList") IsNot Nothing Then
                        ' Each source prospect becomes a new Added row reset to an unprocessed
                        ' state. Type, owner and connection IDs are carried over, so Save's
                        ' GetChanges will send every copied prospect.
                        For Each oldDataRow In oCampaignProspectsDataSet.Tables("tblCampaignProspectList").Rows
                            newRow = dsCampaignProspectList.Tables("tblCampaignProspectList").NewRow
                            newRow("CampaignID") = iCampaignID
                            newRow("ProspectTypeID") = oldDataRow("ProspectTypeID")
                            newRow("OwnerID") = oldDataRow("OwnerID")
                            newRow("bProcessed") = 0
                            newRow("CampaignProspectStatusID") = 1
                            newRow("bRemoved") = 0
                            newRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            newRow("ConnectionID") = oldDataRow("ConnectionID")
                            newRow("CustomerExternalConnectionID") = oldDataRow("CustomerExternalConnectionID")
                            newRow("CallResultID") = 0

                            dsCampaignProspectList.Tables("tblCampaignProspectList").Rows.Add(newRow)
                        Next
                    End If
                Else
                    ' If the source campaign returned no row, the form is simply left as a blank
                    ' new campaign.
                    ClearScreen()
                    CampaignID = -1
                    DisplayCampaign(CampaignID)
                End If
            End If

        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so the caller continues with whatever
            ' state the form reached.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns "FirstName LastName" for the first tblEmployee row matching the ID. It returns an
    ''' empty string when the lookups, the table or a match are missing, and a single space when
    ''' both name fields are null.
    ''' </summary>
    Public Function GetManagerName(ByVal iEmployeeID As Integer) As String
        Dim strName As String = ""
        If Not dsLookups Is Nothing Then
            If Not dsLookups.Tables("tblEmployee") Is Nothing Then
                If dsLookups.Tables("tblEmployee").Rows.Count > 0 Then
                    ' The ID is concatenated into the filter expression, and
                    ' DataViewRowState.CurrentRows excludes deleted rows.
                    Dim rows() As DataRow = dsLookups.Tables("tblEmployee").Select("EmployeeID =" & iEmployeeID, Nothing, DataViewRowState.CurrentRows)
                    If rows.Length > 0 Then
                        strName = IIf(IsDBNull(rows(0)("FirstName")), "", rows(0)("FirstName")) + " " + IIf(IsDBNull(rows(0)("LastName")), "", rows(0)("LastName"))
                    End If
                End If
            End If
        End If
        Return strName
    End Function

    ''' <summary>
    ''' This copies the controls into tblCampaign. An existing campaign edits Rows(0), and a new one
    ''' adds a row. Errors are shown and not rethrown. A failure sets bSetCampaignFailed, so Save
    ''' stops before sending anything.
    ''' </summary>
    Private bSetCampaignFailed As Boolean = False

    ''' <summary>
    ''' The failure flag is reset on every call, so a retry after an error starts clean.
    ''' </summary>
    Private Sub SetCampaign()
        bSetCampaignFailed = False
        Dim row As DataRow = Nothing
        Try
            If iCampaignID > 0 Then
                row = dsCampaign.Tables("tblCampaign").Rows(0)
            Else
                ' A new row takes the form's current CampaignID and is added to the table before
                ' it is filled, so a later error leaves it half-filled in the table.
                row = dsCampaign.Tables("tblCampaign").NewRow
                row("CampaignID") = CampaignID
                dsCampaign.Tables("tblCampaign").Rows.Add(row)
            End If
            row("Name") = txtCampaignName.Text.Trim
            row("CampaignCode") = txtCode.Text.Trim
            row("CampaignGroupID") = CInt(cbCampaignGroup.SelectedValue)
            ' Index 0 of the sales channel list counts as no preference and is stored as null,
            ' which DisplayCampaignDataRow shows again as value 0.
            If cbSalesChannel.SelectedIndex > 0 Then
                row("PreferredSalesChannelID") = CInt(cbSalesChannel.SelectedValue)
            Else
                row("PreferredSalesChannelID") = DBNull.Value
            End If

            row("CampaignCategoryID") = CInt(cbCompaignCategory.SelectedValue)
            row("CampaignProcessingOrderTypeID") = CInt(cmbProcessingSequence.SelectedValue)
            row("CampaignChannelID") = tCampaignChannel
            row("CampaignStatusID") = tCampaignStatus
            row("CallListAllocationID") = iCallListAllocationID
            row("BuiltQueryID") = iBuiltQueryID
            row("Description") = txtDescription.Text.Trim
            row("Objective") = txtObjective.Text.Trim
            row("ManagerEmployeeID") = iManagerEmployeeID
            ' The formatted text written by DisplayCampaignDataRow, such as "1,234.57", is parsed
            ' back here. Blank text is stored as null, and text that is not numeric throws into
            ' the Catch block.
            If txtEstimateCost.Text.Trim.ToString.Length > 0 Then
                row("EstimatedCost") = CDec(txtEstimateCost.Text.Trim.ToString)
            Else
                row("EstimatedCost") = DBNull.Value
            End If
            If txtEstimateRevenue.Text.Trim.ToString.Length > 0 Then
                row("EstimatedRevenue") = CDec(txtEstimateRevenue.Text.Trim.ToString)
            Else
                row("EstimatedRevenue") = DBNull.Value
            End If
            If txtEstimateGP.Text.Trim.ToString.Length > 0 Then
                row("EstimatedGP") = CDec(txtEstimateGP.Text.Trim.ToString)
            Else
                row("EstimatedGP") = DBNull.Value
            End If
            row("StartDate") = dtpStartDate.Value
            row("EndDate") = dtpEndDate.Value
            row("Notes") = txtNotes.Text.Trim
            row("MailMergeTemplateID") = iMailMergeTemplateID

            'set  bProspectListByScheduler
            row("bProspectListByScheduler") = bPopulateProspectsByScheduler

            'set email fields
            row("EmailFrom") = txtEmailFrom.Text.Trim
            row("EmailSubject") = txtEmailSubject.Text.Trim
            ' The body is stored as ASCII bytes, so any character outside ASCII is saved as '?'.
            row("EmailText") = System.Text.Encoding.ASCII.GetBytes(txtEmailBody.Text.Trim)

            row("CommunicationMediaTypeID") = tCommunicationMediaType
            row("HTMLSourceFilePath") = txtEmailHtmlSourceFilePath.Text.Trim

            row("CreatedEmployeeID") = cSession.LogedInEmployeeID

            'set sendingAddressesOption
            If rbEmail.Checked Then
                ' These codes are the reverse of the mapping in DisplayCampaignDataRow. When email
                ' is not the medium the option is null, and reloading then shows code 1.
                If Me.rbtMainContactOnly.Checked Then
                    If Me.rbtMainContactPreferred.Checked Then
                        row("EmailSendingAddressesOption") = 1
                    Else
                        row("EmailSendingAddressesOption") = 2
                    End If
                Else
                    If Me.rbtAllContactsPreferred.Checked Then
                        row("EmailSendingAddressesOption") = 3
                    Else
                        row("EmailSendingAddressesOption") = 4
                    End If
                End If
            Else
                row("EmailSendingAddressesOption") = DBNull.Value
            End If

            'set processing order sequence
            If Me.rbtFutureDatesFirst.Checked Then
                row("ProcessingDateSequence") = 1
            Else
                row("ProcessingDateSequence") = 2
            End If

        Catch ex As Exception
            bSetCampaignFailed = True
            ' On failure, a newly added row is removed so that Save, or a later retry, does not
            ' send or reuse a partly filled campaign row.
            If iCampaignID <= 0 AndAlso row IsNot Nothing AndAlso row.RowState = DataRowState.Added Then
                row.Table.Rows.Remove(row)
            End If
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The call order is required: SetCampaign, then SetCallListAllocation, then the gathering of
    ''' changes. Each table contributes only its changed rows, and the server's reply replaces
    ''' dsCampaign.
    ''' </summary>
    Public Sub Save(Optional ByVal isAutoAllocateToAccountManager As Boolean = False)
        Try

            'set data
            SetCampaign()
            ' Stops before allocation or sending when the controls could not be copied into the
            ' row; SetCampaign has already shown the error.
            If bSetCampaignFailed Then Exit Sub
            ' Runs before the changes are gathered so that any edits it makes to the allocation
            ' tables are included.
            SetCallListAllocation()

            ' Each save builds a fresh change set. GetChanges returns Nothing for an unchanged
            ' table, so that table is skipped.
            dsCampaignChanges = New DataSet
            Dim dtCampaignProspectListToLoop As New DataTable
            If dsCampaign IsNot Nothing AndAlso dsCampaign.Tables("tblCampaign") IsNot Nothing AndAlso dsCampaign.Tables("tblCampaign").GetChanges IsNot Nothing Then
                dsCampaignChanges.Merge(dsCampaign.Tables("tblCampaign").GetChanges)
            End If
            If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList").GetChanges IsNot Nothing Then
                dsCampaignChanges.Merge(dsCampaignProspectList.Tables("tblCampaignProspectList").GetChanges)
            End If
            If dtCallListAllocation IsNot Nothing AndAlso dtCallListAllocation.GetChanges IsNot Nothing Then
                dsCampaignChanges.Merge(dtCallListAllocation.GetChanges)
            End If
            If dtCallListAllocationDetails IsNot Nothing AndAlso dtCallListAllocationDetails.GetChanges IsNot Nothing Then
                dsCampaignChanges.Merge(dtCallListAllocationDetails.GetChanges)
            End If
            If dsCampaignAttachment IsNot Nothing AndAlso dsCampaignAttachment.Tables("tblCampaignAttachment") IsNot Nothing AndAlso dsCampaignAttachment.Tables("tblCampaignAttachment").GetChanges IsNot Nothing Then
                dsCampaignChanges.Merge(dsCampaignAttachment.Tables("tblCampaignAttachment").GetChanges)
            End If
            If dtQuery IsNot Nothing AndAlso dtQuery.GetChanges IsNot Nothing Then
                dsCampaignChanges.Merge(dtQuery.GetChanges)
            End If


            ' For originating-site allocation, the entire prospect list is sent, not only its
            ' changes, under a separate table name. If there is no list, an empty table with that
            ' name is sent instead.
            If tAllocationType = AllocationType.AllocateToOriginatingSite Then
                If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then
                    dtCampaignProspectListToLoop = dsCampaignProspectList.Tables("tblCampaignProspectList").Copy

                End If
                dtCampaignProspectListToLoop.TableName = "dtCampaignProspectListToLoop"
                dsCampaignChanges.Merge(dtCampaignProspectListToLoop)
            End If

            ' The full list is sent for account-manager allocation only when the caller asks for
            ' auto-allocation and its button is enabled.
            If tAllocationType = AllocationType.AllocateToAccountManager AndAlso isAutoAllocateToAccountManager = True Then
                If Me.btnAutoAllocateToAccMgr.Enabled Then
                    If dsCampaignProspectList IsNot Nothing AndAlso dsCampaignProspectList.Tables("tblCampaignProspectList") IsNot Nothing Then
                        dtCampaignProspectListToLoop = dsCampaignProspectList.Tables("tblCampaignProspectList").Copy

                    End If
                    dtCampaignProspectListToLoop.TableName = "dtCampaignProspectListToLoop"
                    dsCampaignChanges.Merge(dtCampaignProspectListToLoop)
                End If
            End If

            Dim returnError As Integer = 0
            ' The compressed call is used only when prospect changes exist under
            ' tblCampaignProspectList. The renamed full copy above does not trigger it on its own.
            If dsCampaignChanges IsNot Nothing AndAlso dsCampaignChanges.Tables("tblCampaignProspectList") IsNot Nothing Then
                Dim arrbytCampaignChanges As Byte()
                arrbytCampaignChanges = mCommon.CompressDataset(dsCampaignChanges)

                Dim arrOriginalLength As Integer = 0
                Dim returnedByteArr As Byte()
                returnedByteArr = oWS.SaveCampaignCompressed(arrbytCampaignChanges, returnError, cSession.DealerCode)
                dsCampaign = mCommon.DecompressDataSet(returnedByteArr, arrOriginalLength)
            Else
                dsCampaign = oWS.SaveCampaign(dsCampaignChanges, returnError, cSession.DealerCode)
            End If

            ClearVariables()

            ' Setting the index to 0 and back to 1 makes the tab control raise its selection
            ' change again while the allocation tab stays selected.
            If Me.tcAllocation.SelectedIndex = 1 Then
                Me.tcAllocation.SelectedIndex = 0
                Me.tcAllocation.SelectedIndex = 1
            End If

            ' The form continues with the CampaignID of the first returned campaign row, so a
            ' newly created campaign becomes an existing one. An empty reply throws and is
            ' reported by the Catch block.
            CampaignID = dsCampaign.Tables("tblCampaign").Rows(0)("CampaignID")

            ' The working sets are replaced with empty ones so that the next save does not resend
            ' rows that were just saved.
            dsBuiltQuery = New DataSet
            dsCampaignProspectList = New DataSet
            dsCallListAllocation = New DataSet
            dsCampaignAttachment = New DataSet

            dtCallListAllocation = New DataTable
            dtCallListAllocationDetails = New DataTable
            dsProspectDetailList = New DataSet
            dsCustomerCommunicationHistory = New DataSet
            dsMailMergeDocumentList = New DataSet

            If dsCampaign.Tables("tblCampaign").Rows.Count > 0 Then
                Dim row As DataRow
                row = dsCampaign.Tables("tblCampaign").Rows(0)
                DisplayCampaignDataRow(row)

            End If
            ' returnError is passed to the save call. A positive value still means the save
            ' succeeded, but some prospects were skipped because they had already changed.
            If returnError > 0 Then
                MessageBox.Show("Successfully saved." & vbNewLine & "Some of the prospects already been changed and those are not affected by the save process.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
