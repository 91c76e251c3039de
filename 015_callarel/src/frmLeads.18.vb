' Loads and edits the communication history grid on the lead form's history tab. Entering the tab
' or pressing search fetches the history from the web service, filtered by date range, media type
' and free text, and builds the grid columns with activity-type and call-result lookup combos
' before binding the result table. The shared flag mbCommunicationLoadedForCustomer caches the
' load, so callers clear it to force a refetch. New activity rows are opened one at a time and
' prefilled in DefaultValuesNeeded, optionally from the sNewActivity array. The audio and document
' menu items pass the selected row to a browse dialog and reload the grid unless that dialog is
' cancelled.
Imports Calritro.View.Common
Partial Public Class frmLeads
    Inherits frmBase

    ''' <summary>
    ''' Does nothing while mbCommunicationLoadedForCustomer is True, so repeated tab entries reuse
    ''' the bound data; callers set the flag to False first to force a fresh query.
    ''' </summary>
    Private Sub CustomerComminicationHistoryLoad()
        Try
            Me.Cursor = cSession.BusyMousePointer
            ' An unchecked date picker leaves its date at 1 Jan 1800, and that value is sent to
            ' the service as the bound.
            Dim dtFromDate As Date = "01/01/1800"
            Dim dtEndDate As Date = "01/01/1800"
            Dim iCommunicationMediaType As Integer

            If Not mbCommunicationLoadedForCustomer Then
                ' A lead that hasn't been saved has ID 0, so it has no history; the user is sent
                ' back to the first tab instead.
                If miLeadID <> 0 Then
                    If dtpFromDate.Checked Then dtFromDate = dtpFromDate.Value.Date
                    If dtpEndDate.Checked Then dtEndDate = dtpEndDate.Value.Date
                    ' Maps the combo position to the number sent to the service, following the row
                    ' order in BindMediaType: All→0, Document→3, Email→1, Audio→5, Call→4. Any
                    ' other index, including -1 before the combo is bound, leaves the default 0.
                    If cbMediaType.SelectedIndex = 0 Then
                        iCommunicationMediaType = 0
                    ElseIf cbMediaType.SelectedIndex = 1 Then
                        iCommunicationMediaType = 3
                    ElseIf cbMediaType.SelectedIndex = 2 Then
                        iCommunicationMediaType = 1
                    ElseIf cbMediaType.SelectedIndex = 3 Then
                        iCommunicationMediaType = 5
                    ElseIf cbMediaType.SelectedIndex = 4 Then
                        iCommunicationMediaType = 4
                    End If
                    mdsCommHistory = oWS.LeadCommunicationHistoryList(miLeadID, 0, iCommunicationMediaType, 0, 0, dtFromDate, dtEndDate, txtFreeText.Text, 0, cSession.DealerCode, cSession.LogedInEmployeeID)
                    mbCommunicationLoadedForCustomer = True
                Else
                    mCommon.MsgBox("Please save the lead to manage the activities.", MsgBoxStyle.Information, "salestar connect")
                    tcMain.SelectedIndex = 0
                    Exit Sub
                End If
                If Not mdsCommHistory Is Nothing Then
                    dgvComHistory.ReadOnly = False
                    dgvComHistory.AutoGenerateColumns = False
                    dgvComHistory.AllowUserToAddRows = False
                    dgvComHistory.AllowUserToDeleteRows = False
                    dgvComHistory.AutoGenerateColumns = False
                    dgvComHistory.MultiSelect = False
                    dgvComHistory.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    dgvComHistory.AllowUserToResizeColumns = True
                    dgvComHistory.RowHeadersVisible = False
                    dgvComHistory.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
                    Dim dtbActivityTypes As DataTable = ActivityTypes()
                    Dim dtbCallResults As DataTable = CallResults()
                    ' Both lookup functions return Nothing when their service call throws, because
                    ' their Catch shows the error and never returns a value. Clearing the flag
                    ' means the next tab entry tries the whole load again.
                    If dtbActivityTypes Is Nothing OrElse dtbCallResults Is Nothing Then
                        mbCommunicationLoadedForCustomer = False
                        Exit Sub
                    End If
                    ' The order of these Add calls fixes the column indexes that
                    ' dgvComHistory_DefaultValuesNeeded writes to by number (0 = ID, 4 =
                    ' CreatedDate, 5 = Contact, 6 = ActivityTypeID, 10 = CallResultID, 21 =
                    ' ContactID, and so on). Inserting or reordering columns here would shift
                    ' those writes into the wrong cells.
                    With dgvComHistory.Columns
                        .Clear()
                        .Add(mCommon.AddDataGridViewColumn("ID", "ID"))
                        .Add(mCommon.AddDataGridViewColumn("CallTypeID", "CallTypeID"))
                        .Add(mCommon.AddDataGridViewColumn("BPlayButton", "BPlayButton"))
                        .Add(mCommon.AddDataGridViewColumn("CallID", "CallID"))
                        .Add(mCommon.AddDataGridViewColumn("Date & Time", "CreatedDate", 140, , , , "dd/MMM/yyyy hh:mm:ss tt"))
                        .Add(mCommon.AddDataGridViewColumn("Contact", "Contact", 120))
                        .Add(mCommon.AddDataGridViewColumn("Activity", "ActivityTypeID", 90, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.ComboColumn, , , dtbActivityTypes.DefaultView, "Name", "ActivityTypeID"))
                        .Add(mCommon.AddDataGridViewColumn("MediaType", "MediaType"))
                        .Add(mCommon.AddDataGridViewColumn("Phone No.", "PhoneNo", 100, , False))
                        .Add(mCommon.AddDataGridViewColumn("Notes", "Note", 120, , False))
                        .Add(mCommon.AddDataGridViewColumn("Result", "CallResultID", 110, , False, GridColumnType.ComboColumn, , , dtbCallResults.DefaultView, "Name", "CallResultID"))
                        .Add(mCommon.AddDataGridViewColumn("Staff", "CreatedEmployee", 100))
                        .Add(mCommon.AddDataGridViewColumn("Description", "Description"))
                        .Add(mCommon.AddDataGridViewColumn("FileType", "FileType"))
                        .Add(mCommon.AddDataGridViewColumn("CommunicationMediaTypeID", "CommunicationMediaTypeID"))
                        .Add(mCommon.AddDataGridViewColumn("Campaign", "Campaign", 120))
                        .Add(mCommon.AddDataGridViewColumn("", "img", 80, , , GridColumnType.ImageColumn))
                        .Add(mCommon.AddDataGridViewColumn("CreatedEmployeeID", "CreatedEmployeeID"))
                        .Add(mCommon.AddDataGridViewColumn("LeadID", "LeadID"))
                        .Add(mCommon.AddDataGridViewColumn("Media", "Media"))
                        .Add(mCommon.AddDataGridViewColumn("CampaignProspectListID", "CampaignProspectListID"))
                        .Add(mCommon.AddDataGridViewColumn("ContactID", "ContactID"))

                    End With

                    mCommon.GridStyling(dgvComHistory)
                    dgvComHistory.DataSource = mdsCommHistory.Tables("tblCustomerCommunicationHistory")
                End If
                
                ' Columns that only carry keys or internal data are hidden but stay bound, so row
                ' handlers and the browse dialogs can still read them by name.
                dgvComHistory.ColumnHeadersHeight = 32
                dgvComHistory.Columns("ID").Visible = False
                dgvComHistory.Columns("CallTypeID").Visible = False
                dgvComHistory.Columns("BPlayButton").Visible = False
                dgvComHistory.Columns("CallID").Visible = False
                dgvComHistory.Columns("FileType").Visible = False
                dgvComHistory.Columns("CommunicationMediaTypeID").Visible = False
                dgvComHistory.Columns("Description").Visible = False
                dgvComHistory.Columns("MediaType").Visible = False
                dgvComHistory.Columns("CreatedEmployeeID").Visible = False
                dgvComHistory.Columns("LeadID").Visible = False
                dgvComHistory.Columns("Media").Visible = False
                dgvComHistory.Columns("CampaignProspectListID").Visible = False
                dgvComHistory.Columns("ContactID").Visible = False
                mbCommunicationLoadedForCustomer = True
                ' Also called after every sort, through dgvComHistory_Sorted.
                SetGridImage()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnComSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComSearch.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            ' Clears the cache flag so the load runs again with the current filter values.
            mbCommunicationLoadedForCustomer = False
            CustomerComminicationHistoryLoad()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub tsmiAudio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAudio.Click
        Dim tform As New frmAudioBrowse
        Try
            If dgvComHistory.SelectedRows.Count > 0 Then
                Me.Cursor = cSession.BusyMousePointer
                tform.SalestarOwner = Me
                tform.LeadID = miLeadID
                tform.isLead = True

                ' Find needs a primary key, so ID is made the key each time. If the table held
                ' duplicate IDs, setting the key would throw and the Catch would show the error.
                mdsCommHistory.Tables("tblCustomerCommunicationHistory").PrimaryKey = New DataColumn() {mdsCommHistory.Tables("tblCustomerCommunicationHistory").Columns("ID")}

                tform.CurrentCommHistory = mdsCommHistory
                ' Looks up the selected grid row's ID in the data table and converts it to a table
                ' row index. If no table row has that ID, Find gives Nothing and IndexOf gives -1,
                ' which leads to the commit prompt below.
                tform.SelectedRowID = mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows.IndexOf(mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows.Find(dgvComHistory.SelectedRows(0).Cells("ID").Value))
                If tform.SelectedRowID < 0 Then
                    mCommon.MsgBox("Please commit the row before you attached.", MsgBoxStyle.Exclamation, "salestar connect")
                Else
                    tform.StartPosition = FormStartPosition.CenterScreen

                    tform.ShowDialog()
                    ' Any result other than Cancel is treated as a possible change to the history,
                    ' so the cache flag is cleared and the grid is reloaded.
                    If Not tform.DialogResult = Windows.Forms.DialogResult.Cancel Then
                        mbCommunicationLoadedForCustomer = False
                        CustomerComminicationHistoryLoad()
                    End If
                End If
            End If
            tform.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub tsmiDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDocument.Click
        Dim tform As New frmDocBrowse
        Try
            If dgvComHistory.SelectedRows.Count > 0 Then
                Me.Cursor = cSession.BusyMousePointer
                tform.SalestarOwner = Me
                tform.LeadID = miLeadID
                tform.isLead = True

                ' Same keying and lookup as the audio handler, but opens the document browser.
                mdsCommHistory.Tables("tblCustomerCommunicationHistory").PrimaryKey = New DataColumn() {mdsCommHistory.Tables("tblCustomerCommunicationHistory").Columns("ID")}

                tform.CurrentCommHistory = mdsCommHistory
                tform.SelectedRowID = mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows.IndexOf(mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows.Find(dgvComHistory.SelectedRows(0).Cells("ID").Value))
                If tform.SelectedRowID < 0 Then
                    mCommon.MsgBox("Please commit the row before you attached.", MsgBoxStyle.Exclamation, "salestar connect")
                Else
                    tform.StartPosition = FormStartPosition.CenterScreen

                    tform.ShowDialog()
                    If Not tform.DialogResult = Windows.Forms.DialogResult.Cancel Then
                        mbCommunicationLoadedForCustomer = False
                        CustomerComminicationHistoryLoad()
                    End If
                End If
            End If
            tform.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Calls SetGridImage again after each sort, as the load does after binding.
    ''' </summary>
    Private Sub dgvComHistory_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvComHistory.Sorted
        Try
            SetGridImage()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' The row order here must match the index mapping in CustomerComminicationHistoryLoad, because
    ''' that method switches on SelectedIndex and not on the text. Name serves as both the display
    ''' value and the bound value.
    ''' </summary>
    Private Sub BindMediaType()
        Try
            Dim r As DataRow
            Dim vdata As New DataSet

            vdata.Tables.Add()
            vdata.Tables(0).Columns.Add("Name")

            r = vdata.Tables(0).NewRow
            r("Name") = "All"
            vdata.Tables(0).Rows.Add(r)
            r = Nothing

            r = vdata.Tables(0).NewRow
            r("Name") = "Document"
            vdata.Tables(0).Rows.Add(r)
            r = Nothing

            r = vdata.Tables(0).NewRow
            r("Name") = "Email"
            vdata.Tables(0).Rows.Add(r)
            r = Nothing


            r = vdata.Tables(0).NewRow
            r("Name") = "Audio"
            vdata.Tables(0).Rows.Add(r)
            r = Nothing

            r = vdata.Tables(0).NewRow
            r("Name") = "Call"
            vdata.Tables(0).Rows.Add(r)
            r = Nothing
            With cbMediaType
                .DisplayMember = "Name"
                .ValueMember = "Name"
                .DataSource = vdata.Tables(0)
                ' Resets the filter to All each time the history tab is entered.
                .SelectedIndex = 0
            End With
            vdata = Nothing
            r = Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub tpCommuniHistory_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpCommuniHistory.Enter
        Try
            Try
                Me.Cursor = cSession.BusyMousePointer
                ' The history loads before the media combo is bound, so on the first entry the
                ' combo's index does not match any mapped case and the query uses media type 0.
                CustomerComminicationHistoryLoad()
                BindMediaType()
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Finally
                Me.Cursor = cSession.NormalMousePointer
            End Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Allowing added rows creates the new-row placeholder at NewRowIndex. Unlocking its Phone,
    ''' Note and Result cells and starting an edit in Note lets the user type straight into the new
    ''' activity.
    ''' </summary>
    Private Sub btnNewActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewActivity.Click

        dgvComHistory.AllowUserToAddRows = True
        dgvComHistory.Rows(dgvComHistory.NewRowIndex).Cells("PhoneNo").ReadOnly = False
        dgvComHistory.Rows(dgvComHistory.NewRowIndex).Cells("Note").ReadOnly = False
        dgvComHistory.Rows(dgvComHistory.NewRowIndex).Cells("CallResultID").ReadOnly = False
        dgvComHistory.CurrentCell = dgvComHistory.Rows(dgvComHistory.NewRowIndex).Cells("Note")

        dgvComHistory.BeginEdit(True)

    End Sub
    'this event will be fired every time when a row is added
    Private Sub dgvComHistory_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvComHistory.UserAddedRow
        'set AllowUserToAddRows to false, because we only want one row at once
        dgvComHistory.AllowUserToAddRows = False
    End Sub
    ''' <summary>
    ''' Returns the dealer's call results with a "&lt;&lt;Not Set&gt;&gt;" row (ID 0) inserted at
    ''' the top. That row gives the Result combo a match for the 0 that new rows receive.
    ''' </summary>
    Private Function CallResults() As DataTable
        Try
            Dim dtbData As DataTable

            dtbData = oWS.CallResultList(0, cSession.DealerCode).Tables("tblCallResult")
            Dim drRow As DataRow

            drRow = dtbData.NewRow
            drRow("CallResultID") = 0
            drRow("Name") = mCommon.TranslateText("<<Not Set>>")
            dtbData.Rows.InsertAt(drRow, 0)

            Return dtbData
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Each InsertAt(…, 0) pushes the earlier rows down, so the final top of the list is
    ''' "&lt;&lt;Not Set&gt;&gt;" (0), "Inbound Call" (-2), "Outbound Call" (-1), and then the
    ''' service's own activity types. The negative IDs keep these two entries apart from the
    ''' service's IDs, and 0 matches the default given to new rows.
    ''' </summary>
    Private Function ActivityTypes() As DataTable
        Try
            Dim dtbData As DataTable
            dtbData = oWS.ActivityTypeList(0, cSession.DealerCode).Tables("tblActivityType")

            Dim drRowOutboundCall, drRowInboundCall, drRow As DataRow
            drRowOutboundCall = dtbData.NewRow
            drRowOutboundCall("ActivityTypeID") = -1
            drRowOutboundCall("Name") = "Outbound Call"
            dtbData.Rows.InsertAt(drRowOutboundCall, 0)

            drRowInboundCall = dtbData.NewRow
            drRowInboundCall("ActivityTypeID") = -2
            drRowInboundCall("Name") = "Inbound Call"
            dtbData.Rows.InsertAt(drRowInboundCall, 0)

            drRow = dtbData.NewRow
            drRow("ActivityTypeID") = 0
            drRow("Name") = mCommon.TranslateText("<<Not Set>>")
            dtbData.Rows.InsertAt(drRow, 0)

            Return dtbData
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub dgvComHistory_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvComHistory.CellBeginEdit
    End Sub
    ''' <summary>
    ''' Fills the grid's new row by column position. The indexes depend on the column order built in
    ''' CustomerComminicationHistoryLoad.
    ''' </summary>
    Private Sub dgvComHistory_DefaultValuesNeeded(sender As Object, e As DataGridViewRowEventArgs) Handles dgvComHistory.DefaultValuesNeeded
        Try
            If dgvComHistory.Rows(e.Row.Index).IsNewRow Then
                'all newrow having same id value it should be distinguish
                dgvComHistory(0, e.Row.Index).Value = -(dgvComHistory.Rows.Count + 1)
                ' ActivityTypeID and CallResultID start at 0, which selects "<<Not Set>>" in both
                ' combos.
                dgvComHistory(6, e.Row.Index).Value = 0

                dgvComHistory(10, e.Row.Index).Value = 0

                'createddate&time
                dgvComHistory(4, e.Row.Index).Value = Date.Now
                'createstaffid
                dgvComHistory(11, e.Row.Index).Value = cSession.UserName
                'createdbyemployeeid
                dgvComHistory(17, e.Row.Index).Value = cSession.LogedInEmployeeID
                'LeadID
                dgvComHistory(18, e.Row.Index).Value = miLeadID

                dgvComHistory(1, e.Row.Index).Value = 0

                dgvComHistory(2, e.Row.Index).Value = 0

                dgvComHistory(14, e.Row.Index).Value = 0

                'contact
                dgvComHistory(5, e.Row.Index).Value = Me.txtFirstName.Text & " " & Me.txtLastName.Text

                ' sNewActivity must hold at least seven items: phone, note, call result ID,
                ' campaign, campaign prospect list ID, contact ID and contact name. A shorter
                ' array, or a non-numeric value where CInt is applied, throws, and the Catch
                ' reports it.
                If Not sNewActivity Is Nothing Then
                    If sNewActivity.Length > 0 Then
                        dgvComHistory(8, e.Row.Index).Value = sNewActivity(0)
                        dgvComHistory(9, e.Row.Index).Value = sNewActivity(1)
                        dgvComHistory(10, e.Row.Index).Value = CInt(sNewActivity(2))
                        dgvComHistory(15, e.Row.Index).Value = sNewActivity(3)
                        dgvComHistory(20, e.Row.Index).Value = CInt(sNewActivity(4))
                        ' A contact ID of 0 keeps the lead's own name as the contact; any other ID
                        ' replaces it with the supplied contact name and ID.
                        If Not CInt(sNewActivity(5)) = 0 Then
                            dgvComHistory(5, e.Row.Index).Value = sNewActivity(6)
                            dgvComHistory(21, e.Row.Index).Value = CInt(sNewActivity(5))
                        End If
                        ' Cleared after use so the supplied values fill only one new row; later
                        ' rows get the plain defaults.
                        sNewActivity = Nothing
                    End If
                End If


            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
