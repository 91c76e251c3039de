' Event handlers for the customer call form, which record one call against a customer or lead
' prospect. Picking a call result sets the task controls and stores the prospect status in
' SetProspectStatus. The search buttons load a different prospect through a fixed sequence of load
' calls. Save and close checks the call fields, saves, and can then pass an unknown phone number
' to the customer or lead form as a new activity. The two time spinners keep an hours.minutes
' format, and the recording browser fills the Recording fields. Option Compare Text makes the =
' string tests below ignore case, such as the "img" column name test.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports Calritro.View.Customer

Imports Calritro.View.Reports
Imports Calritro.View.Sale
Imports Calritro.View.Utility
Imports callarel.R_Common

Imports Salestar.Common
Partial Public Class frmCustomerCall
    Inherits callarel.frmBase


    Private Sub cmbCallResult_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCallResult.SelectedIndexChanged
        Dim drResults() As DataRow
        Dim iCallResultID As Integer
        Try

            ' The selected value is a CallResultID, which is used to find its row in dtCallResult.
            ' The task assignee box is locked first and is only unlocked again for status 2 when
            ' the permission check passes.
            iCallResultID = CInt(cmbCallResult.SelectedValue)
            Me.cmbTaskAssignedTo.Enabled = False
            drResults = dtCallResult.Select("CallResultID=" & iCallResultID.ToString())
            ' If no row matches, indexing drResults(0) throws, and the catch shows the message
            ' instead of changing the task controls.
            If drResults(0)("CampaignProspectStatusID") = 2 Then
                Me.chkCreateTask.Enabled = True
                Me.chkCreateTask.Checked = True
                ' Without permission 1116 the task box stays enabled but unchecked, so the user
                ' may still tick it, and the assignee box stays locked.
                If EmployeeAccessPermited(1116, False) = True Then
                    Me.cmbTaskAssignedTo.Enabled = True
                Else
                    cmbTaskAssignedTo.Enabled = False
                    chkCreateTask.Enabled = True
                    chkCreateTask.Checked = False
                End If
            Else
                Me.chkCreateTask.Enabled = False
                Me.chkCreateTask.Checked = False
            End If

            ' Status 5 can't be chosen by hand here. The selection goes back to the first item,
            ' which raises the selection events again for that item.
            If drResults(0)("CampaignProspectStatusID") = 5 Then
                MsgBox("Call result cannot set to this status without generating a sale to the prospect.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                cmbCallResult.SelectedIndex = 0

            End If

        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    Private Sub chkCreateTask_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreateTask.CheckedChanged

    End Sub

    Private Sub btnBrowseVoiceRecording_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseVoiceRecording.Click
        Try
            Dim ofd As New OpenFileDialog
            ofd.DefaultExt = "jpg"
            ofd.Filter = "Audio Files (*.mp3;*.wav)|*.mp3;*.wav"
            ' A cancelled dialog or a path that no longer exists leaves every recording field as
            ' it was.
            If ofd.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            If My.Computer.FileSystem.FileExists(ofd.FileName) = False Then Exit Sub
            Dim fInfo As New IO.FileInfo(ofd.FileName)
            ' The name is cut at the first dot, so "call.part2.mp3" gives "call". The extension
            ' keeps its dot, as in ".mp3".
            Me.RecordingName = fInfo.Name.Split(".")(0)
            RecordingExtention = fInfo.Extension
            Dim fStream As IO.FileStream = fInfo.OpenRead
            Dim lngBytes As Long = fStream.Length
            ' The buffer is sized to the whole file and filled by one Read call. A zero-length
            ' file gives an empty array, shows the message, and is still stored with its path
            ' below.
            Dim fileData(lngBytes - 1) As Byte
            If lngBytes > 0 Then
                fStream.Read(fileData, 0, lngBytes)
                fStream.Close()
            Else
                MsgBox("Invalid content in file", MsgBoxStyle.Information, "salestar connect")
            End If
            RecordingfileData = fileData
            txtVoiceRecordingPath.Text = fInfo.FullName

        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsmiCallCentre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnCustomerSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnCustomerSearch_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomerSearch.Click
        Try
            Dim frmCustomerSearchSimple As New frmCustomerSearchSimple
            frmCustomerSearchSimple.SalestarOwner = Me
            frmCustomerSearchSimple.StartPosition = FormStartPosition.CenterScreen
            frmCustomerSearchSimple.ShowDialog()
            ' customerInstance is read only after the search dialog closes with OK. Its CustomerID
            ' becomes the first entry of CustomerLeadID before the load calls run.
            If frmCustomerSearchSimple.DialogResult = Windows.Forms.DialogResult.OK Then
                ClearScreen()
                ' The prospect type is set after ClearScreen and before the load sequence.
                Me.tProspectType = ProspectType.Customer
                CustomerLeadID(0) = customerInstance.Item("CustomerID")
                GetProspectToDisplay()
                LoadLookUPs()
                DisplayProspect()
                LoadCustomerData()
                ' After any prospect load, the task assignee defaults to the logged-in employee
                ' and is locked.
                If Not cmbTaskAssignedTo Is Nothing AndAlso cmbTaskAssignedTo.Items.Count > 0 Then
                    Me.cmbTaskAssignedTo.SelectedValue = cSession.LogedInEmployeeID
                    Me.cmbTaskAssignedTo.Enabled = False
                End If
            End If
            frmCustomerSearchSimple.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLeadSearch_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeadSearch.Click
        Try
            Dim frmLeadSearch As New frmLeadSearch
            frmLeadSearch.SalestarOwner = Me
            frmLeadSearch.StartPosition = FormStartPosition.CenterScreen
            frmLeadSearch.ShowDialog()
            If frmLeadSearch.DialogResult = Windows.Forms.DialogResult.OK Then
                ClearScreen()
                ' Unlike the customer path, this path doesn't write CustomerLeadID itself before
                ' the shared load sequence.
                Me.tProspectType = ProspectType.Lead
                GetProspectToDisplay()
                LoadLookUPs()
                DisplayProspect()
                LoadLeadData()
                If Not cmbTaskAssignedTo Is Nothing AndAlso cmbTaskAssignedTo.Items.Count > 0 Then
                    Me.cmbTaskAssignedTo.SelectedValue = cSession.LogedInEmployeeID
                    Me.cmbTaskAssignedTo.Enabled = False
                End If
            End If
            frmLeadSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnSaveNClose_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNClose.Click
        Try

            Dim bResult As Boolean
            Dim lngCampaignProspectListID As String
            ' An empty prospect box is treated as nothing to save, so the user is only offered a
            ' close.
            If Not txtProspect.Text = String.Empty Then
                bResult = True
                If Not cmbCallResult Is Nothing AndAlso (Not cmbCallResult.SelectedValue Is Nothing) Then
                    ' A call result value of 0 counts as no result chosen, and the save stops.
                    If cmbCallResult.SelectedValue = 0 Then
                        MsgBox("Please select a call result for current call.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                        Exit Sub
                    End If
                End If
                ' This asks only when there is more than one campaign entry and value 0 is
                ' selected. Answering Yes stops so a campaign can be picked, while No saves
                ' without one.
                If Me.cboCampaignCode.Items.Count > 1 AndAlso Not Me.cboCampaignCode.SelectedValue Is Nothing AndAlso Me.cboCampaignCode.SelectedValue = 0 Then
                    If MsgBox("Do you want to select a campaign?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                End If
                ' A task needs an assignee and a call-back-after date or time. Without a task, a
                ' call-back-before value still needs a call-back-after value.
                If chkCreateTask.Checked = True Then
                    If Me.cmbTaskAssignedTo.SelectedValue = 0 Then
                        MsgBox("Please select a user to assign the task.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                        Exit Sub
                    End If
                    If Me.dtpCallBackAfterDate.Checked = False AndAlso chkCallBackAfterTime.Checked = False Then
                        MsgBox("Please select a call back after date and time.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                        Exit Sub
                    End If
                Else
                    If Me.dtpCallBackBeforeDate.Checked = True OrElse chkCallBackBeforeTime.Checked = True Then
                        If Me.dtpCallBackAfterDate.Checked = False AndAlso chkCallBackAfterTime.Checked = False Then
                            MsgBox("Please select a call back after date and time.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                            Exit Sub
                        End If
                    End If
                End If

                ' Saving happens only after ValidateCallBackTimes passes. SetCallData runs before
                ' Save, and the number check after them can't undo the save.
                If ValidateCallBackTimes() = True Then
                    SetCallData()
                    Save()
                    ' Errors in the new-number steps are reported here, and the success message
                    ' and close still follow.
                    Try
                        ' A phone number counts as new when no row of the combo's source table has
                        ' the same CommunicationData text.
                        If DirectCast(cmbPhoneNumber.DataSource, DataView).Table.Select("CommunicationData ='" & cmbPhoneNumber.Text.Trim() & "'").Length() < 1 Then
                            If MessageBox.Show("Do you want to save the new contact number?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                ' "0" is passed on as the list id when there is no campaign
                                ' prospect list row.
                                lngCampaignProspectListID = "0"
                                If Not dtCampaignProspectList Is Nothing AndAlso dtCampaignProspectList.Rows.Count > 0 Then
                                    lngCampaignProspectListID = dtCampaignProspectList.Rows(0)("CampaignProspectListID").ToString()
                                End If
                                If iCustomerLeadID > 0 Then
                                    Dim iContactID As Integer = 0
                                    Dim sContactName As String = ""
                                    ' The contact is optional. With no selection, ID 0 and an
                                    ' empty name go into the activity.
                                    If cmbContact.SelectedIndex >= 0 Then
                                        iContactID = cmbContact.SelectedValue
                                        sContactName = cmbContact.Text
                                    End If
                                    If tProspectType = ProspectType.Customer Then
                                        If frmUserRightsValidate.VerifyUserRight(21, 2, cSession.LogedInEmployeeID, False) = False Then
                                            MsgBox("You are not authorized to view personal customer.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                                            ' Returning here, or at the other right checks below,
                                            ' leaves the call already saved, but no success
                                            ' message is shown and the form stays open.
                                            Exit Sub
                                        End If
                                        Dim dtCustomerProspect As DataTable
                                        ' The customer row is fetched again so the customer form
                                        ' can be opened with it. If no row comes back, no form
                                        ' opens and the save still completes.
                                        dtCustomerProspect = Common.oWS.CustomerListForSale(iCustomerLeadID, cSession.DealerCode).Tables("tblCustomerSearch")
                                        If Not dtCustomerProspect Is Nothing AndAlso dtCustomerProspect.Rows.Count > 0 Then
                                            Dim dr As DataRow = dtCustomerProspect.Rows(0)
                                            If Me.tCustomerType = CustomerType.Personal Then
                                                Dim fmCustomer As New frmCustomer
                                                fmCustomer.CustomerID = iCustomerLeadID
                                                fmCustomer.SalestarOwner = Me
                                                fmCustomer.CustomerDataRow = dr
                                                fmCustomer.StartPosition = FormStartPosition.CenterParent
                                                fmCustomer.FocusTab = 6
                                                ' The activity always uses this seven-item order:
                                                ' number, notes, call result index (not its ID),
                                                ' campaign text, list id, contact ID and contact
                                                ' name. The lead path uses the same order.
                                                fmCustomer.NewActivity = {cmbPhoneNumber.Text, txtNotes.Text, cmbCallResult.SelectedIndex.ToString(), cboCampaignCode.Text, lngCampaignProspectListID, iContactID, sContactName}
                                                fmCustomer.ShowDialog()
                                                fmCustomer.Dispose()

                                            ElseIf Me.tCustomerType = CustomerType.Corporate Then
                                                If frmUserRightsValidate.VerifyUserRight(209, 2, cSession.LogedInEmployeeID, False) = False Then
                                                    MsgBox("You are not authorized to view corporate customer.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                                                    Exit Sub
                                                End If
                                                ' A corporate customer opens through the web
                                                ' application, and the handler then returns before
                                                ' the success message and close.
                                                OpenB2BCustomerFromWebApplication(iCustomerLeadID, Me)
                                                Exit Sub
                                            End If
                                        End If
                                    ElseIf tProspectType = ProspectType.Lead Then
                                        If frmUserRightsValidate.VerifyUserRight(232, 2, cSession.LogedInEmployeeID, False) = False Then
                                            MsgBox("You are not authorized to view lead.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                                            Exit Sub
                                        End If
                                        Dim frmLeads As New frmLeads
                                        frmLeads.LeadID = {iCustomerLeadID}
                                        frmLeads.LeadReferences = {lblReference.Text.Trim}
                                        ' The lead form takes this form's SalestarOwner and is
                                        ' shown modeless, so the code goes straight on to the
                                        ' success message and Close.
                                        frmLeads.SalestarOwner = SalestarOwner
                                        frmLeads.FocusTab = frmLeads.tpCommuniHistory.Name
                                        frmLeads.NewActivity = {cmbPhoneNumber.Text, txtNotes.Text, cmbCallResult.SelectedIndex.ToString(), cboCampaignCode.Text, lngCampaignProspectListID, iContactID, sContactName}
                                        frmLeads.Show()
                                    End If
                                End If
                            End If
                        End If

                    Catch ex As System.Exception
                        MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    ' bAllowProcessNextProspect is set only when the current prospect id still
                    ' equals iCustomerLeadOriginalID.
                    If iCustomerLeadID = iCustomerLeadOriginalID Then
                        bAllowProcessNextProspect = True
                    End If

                    MsgBox("Successfully saved", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
                    Me.Close()
                Else
                    Exit Sub
                End If
            Else
                If MessageBox.Show("No changes to save,Do you want to close?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Me.Close()
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbCallResult_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCallResult.SelectedValueChanged
        Dim dr() As DataRow
        Try
            If Not dtCallResult Is Nothing Then
                If Not cmbCallResult.SelectedValue Is Nothing Then
                    ' Unlike the index handler, this one checks for a missing table, a missing
                    ' value and an empty match before it reads the row.
                    dr = dtCallResult.Select("CallResultID =" & cmbCallResult.SelectedValue)
                    If Not dr Is Nothing AndAlso dr.Length > 0 Then
                        ' A DBNull or negative status leaves SetProspectStatus as it was.
                        ' Otherwise the status is stored as a Short.
                        If Not IsDBNull(dr(0)("CampaignProspectStatusID")) AndAlso dr(0)("CampaignProspectStatusID") > -1 Then
                            SetProspectStatus = CShort(dr(0)("CampaignProspectStatusID"))
                        End If
                    End If
                End If
            End If
            ' bUserEdited is set on every value change, even when no status was stored.
            bUserEdited = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub NumCallBAckAfter_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumCallBAckAfter.ValueChanged
        Dim iDiff As Decimal
        Try
            ' The value is read as hours before the point and minutes after it. It is clamped to
            ' the range 0 to 23.59.
            If NumCallBAckAfter.Value < 0 Then
                NumCallBAckAfter.Value = 0
            Else
                If NumCallBAckAfter.Value > 23.59 Then
                    NumCallBAckAfter.Value = 23.59
                End If
            End If
            ' A fraction above 0.59 is not a valid minute, so the direction of the change decides
            ' the fix. Going up from 9.59 to 9.60 gives 10, and going down from 10.00 to 9.99
            ' gives 9.59.
            iDiff = NumCallBAckAfter.Value - Math.Truncate(NumCallBAckAfter.Value)
            If iDiff > 0.59 Then
                If NumCallBAckAfter.Value > dPreviousCallBackAfterVal Then
                    ' Setting Value raises this handler again. The new fraction is 0 or 0.59, so
                    ' the second run only updates the previous value.
                    NumCallBAckAfter.Value = Math.Truncate(NumCallBAckAfter.Value) + 1
                ElseIf NumCallBAckAfter.Value < dPreviousCallBackAfterVal Then
                    NumCallBAckAfter.Value = Math.Truncate(NumCallBAckAfter.Value) + 0.59
                End If
            End If
            ' The previous value must be kept after every change, because the next step's
            ' direction is judged against it. If the value equals the previous one, it is left
            ' unchanged.
            dPreviousCallBackAfterVal = NumCallBAckAfter.Value
            bUserEdited = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same hours.minutes rules as the call-back-after spinner, but uses its own
    ''' previous value, so the two spinners never affect each other.
    ''' </summary>
    Private Sub NumCallBackBefore_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumCallBackBefore.ValueChanged
        Dim iDiff As Decimal
        Try
            If NumCallBackBefore.Value < 0 Then
                NumCallBackBefore.Value = 0
            Else
                If NumCallBackBefore.Value > 23.59 Then
                    NumCallBackBefore.Value = 23.59
                End If
            End If
            iDiff = NumCallBackBefore.Value - Math.Truncate(NumCallBackBefore.Value)
            If iDiff > 0.59 Then
                If NumCallBackBefore.Value > dPreviousCallBackBeforeVal Then
                    NumCallBackBefore.Value = Math.Truncate(NumCallBackBefore.Value) + 1
                ElseIf NumCallBackBefore.Value < dPreviousCallBackBeforeVal Then
                    NumCallBackBefore.Value = Math.Truncate(NumCallBackBefore.Value) + 0.59
                End If
            End If
            dPreviousCallBackBeforeVal = NumCallBackBefore.Value
            bUserEdited = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvCallHistory_CellMouseEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCallHistory.CellMouseEnter
        Try
            ' The test ColumnIndex > 0 skips the row header and column 0, so only an "img" column
            ' placed after the first column shows the hand cursor.
            If e.ColumnIndex > 0 Then
                If dgvCallHistory.Columns(e.ColumnIndex).Name = "img" Then
                    Me.Cursor = Cursors.Hand
                End If
            End If

        Catch ex As Exception
            ' On any error the cursor goes back to the default, so a hand cursor is not left
            ' showing.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub dgvCallHistory_CellMouseLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCallHistory.CellMouseLeave
        Try
            ' This uses the same column test as the enter handler, so the hand cursor is cleared
            ' on leaving exactly the cells that set it.
            If e.ColumnIndex > 0 Then
                If dgvCallHistory.Columns(e.ColumnIndex).Name = "img" Then
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Handling the grid's DataError event at all stops the grid from showing its own data error
    ''' dialog.
    ''' </summary>
    Private Sub dgvCallHistory_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvCallHistory.DataError
        Try
        Catch ex As Exception

        End Try
    End Sub
End Class
