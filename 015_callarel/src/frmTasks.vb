' Shows one employee's tasks, fetched from the web service, in a checkbox grid, and lets the user
' open the first checked task in the form for its kind, or reassign, postpone or ignore the
' checked tasks. On Load, LoadLookUps, CreateGridColumnStyle and SetDefaultValues run in that
' order, and the last of them calls BindTaskList for the first time. The shared Status field comes
' from the cmbStatus index (0 gives 1, 1 gives 2, 2 gives 4) and is passed to BindTaskList by
' Search and after every action. FromMainAlert, FromMainSingleTask and TaskID are read only during
' that first bind, so callers must set them before the form loads.
Option Compare Text

Imports Calritro.View.Common

Public Class frmTasks
    ''' <summary>
    ''' Service status code taken from the cmbStatus index: 0 gives 1, 1 gives 2 and 2 gives 4. The
    ''' combo handler and each bulk action recompute it before rebinding.
    ''' </summary>
    Dim Status As Integer
    ''' <summary>
    ''' The most recent fetch; BindTaskList binds table 0 of it to the grid through that table's
    ''' DefaultView.
    ''' </summary>
    Dim dsTasks As DataSet
    Dim CampaignProspectListID As Integer = 0
    ''' <summary>
    ''' Set by btnSelect_Click from the first checked row. True means the row had no campaign
    ''' prospect list ID, which sends the selection to the customer or lead form instead of the
    ''' campaign form.
    ''' </summary>
    Dim CampaignProspectListIDIsNull As Boolean
    ''' <summary>
    ''' Filled only when the row's CampaignProspectListID is DBNull. A value of 1 opens frmCustomer
    ''' and 2 opens frmLeads, with OwnerID as the record ID.
    ''' </summary>
    Dim ProspectTypeID As Integer = 0
    Dim OwnerID As Integer = 0
    Dim TaskStatusID As Integer = 0
    ''' <summary>
    ''' Number of checked rows counted by the last btnSelect_Click. Only exactly 1 leads on to
    ''' opening a form.
    ''' </summary>
    Dim CheckedRows As Integer = 0

    ''' <summary>
    ''' When set, the first bind fetches status 1 whatever the combo shows, and it locks Search,
    ''' assignee and status. SetDefaultValues clears the flag straight after that bind.
    ''' </summary>
    Private bFromMainAlert As Boolean = False
    WriteOnly Property FromMainAlert() As Boolean
        Set(ByVal value As Boolean)
            bFromMainAlert = value
        End Set
    End Property

    ''' <summary>
    ''' When set, the first bind narrows the grid to the single row whose TaskID equals iTaskID and
    ''' locks the search controls. It is cleared after the first bind, like bFromMainAlert.
    ''' </summary>
    Private bFromMainSingleTask As Boolean = False
    WriteOnly Property FromMainSingleTask() As Boolean
        Set(ByVal value As Boolean)
            bFromMainSingleTask = value
        End Set
    End Property

    ''' <summary>
    ''' Used only together with bFromMainSingleTask, to build the "TaskID=" row filter in
    ''' BindTaskList.
    ''' </summary>
    Private iTaskID As Integer
    WriteOnly Property TaskID() As Integer
        Set(ByVal value As Integer)
            iTaskID = value
        End Set
    End Property

    ''' <summary>
    ''' Taken from a checked stock-take row and handed to frmBlindStockTake.
    ''' </summary>
    Private iStockTakeRequestID As Integer
    Private iSiteID As Integer

    ''' <summary>
    ''' Its tblStockTakeRequestDepartment table becomes the department list of the stock take form.
    ''' </summary>
    Private mdsStockTakeRequest As DataSet

    ''' <summary>
    ''' Fills the assignee combo from the employee list. EmployeeID is the ValueMember, so
    ''' SelectedValue is the ID that BindTaskList sends to the service. This must run before
    ''' SetDefaultValues selects the logged-in employee.
    ''' </summary>
    Private Sub LoadLookUps()
        Dim dsEmployee As DataSet
        Try
            dsEmployee = Common.oWS.GetEmployeeList(0, True, cSession.DealerCode)
            With cmbAssignTo
                .DisplayMember = "UserName"
                .ValueMember = "EmployeeID"
                .DataSource = dsEmployee.Tables("tblEmployee").DefaultView
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the logged-in employee and the first status, sets both pickers to now and disables
    ''' them, derives Status, then performs the first bind.
    ''' </summary>
    Private Sub SetDefaultValues()
        Dim UserID As Integer
        Try
            UserID = cSession.LogedInEmployeeID
            cmbAssignTo.SelectedValue = UserID
            cmbStatus.SelectedIndex = 0
            dtpFromDate.Value = Date.Now
            dtpToDate.Value = Date.Now
            Me.dtpFromDate.Enabled = False
            Me.dtpToDate.Enabled = False
            Me.dtpToDate.CustomFormat = "dd/MMM/yyyy"
            Me.dtpFromDate.CustomFormat = "dd/MMM/yyyy"

            If bFromMainAlert Then
                Status = 1
            Else
                ' SelectedIndex was just set to 0, so on this path Status comes out as 1, the same
                ' as the alert case.
                If cmbStatus.SelectedIndex = 0 Then
                    Status = 1
                ElseIf cmbStatus.SelectedIndex = 1 Then
                    Status = 2
                ElseIf cmbStatus.SelectedIndex = 2 Then
                    Status = 4
                End If
            End If
            BindTaskList(Status)
            ' Clearing the flags means later Search clicks fetch normally. The controls that
            ' BindTaskList disabled stay disabled.
            bFromMainAlert = False
            bFromMainSingleTask = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the grid columns by hand. AutoGenerateColumns is False, so only these columns appear,
    ''' and the action handlers read cells by the second argument ("TaskID", "CallID" and so on).
    ''' Renaming a column breaks those lookups.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(Me.dgvResult)
            Me.dgvResult.AllowUserToAddRows = False
            Me.dgvResult.AllowUserToDeleteRows = True
            Me.dgvResult.AutoGenerateColumns = False
            Me.dgvResult.MultiSelect = False
            Me.dgvResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvResult.AllowUserToResizeColumns = True
            Me.dgvResult.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            Dim dgvcc As DataGridViewColumnCollection
            dgvcc = Me.dgvResult.Columns
            With dgvcc
                .Clear()
                ' The checkbox column must stay first, because every handler tests Cells(0).Value
                ' to find checked rows.
                .Add(AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Ref.", "Reference", 80, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Due Date/Time", "DueDate", 120, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Description", "Description", 230, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Client", "Client", 190, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Status", "Status", 70, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The ID columns from here on are created with a different flag from the visible
                ' columns above. They carry the values the handlers read from each row.
                .Add(AddDataGridViewColumn("CampaignProspectListID", "CampaignProspectListID", 50, DataGridViewContentAlignment.BottomCenter, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("ProspectTypeID", "ProspectTypeID", 50, DataGridViewContentAlignment.BottomCenter, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("OwnerID", "OwnerID", 50, DataGridViewContentAlignment.BottomCenter, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("TaskID", "TaskID", 50, DataGridViewContentAlignment.BottomCenter, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("TaskStatusID", "TaskStatusID", 50, DataGridViewContentAlignment.BottomCenter, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("CallID", "CallID", 50, DataGridViewContentAlignment.BottomCenter, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("StockTakeRequestID", "StockTakeRequestID", 50, DataGridViewContentAlignment.BottomCenter, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("SiteID", "SiteID", 50, DataGridViewContentAlignment.BottomCenter, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("TaskTypeID", "TaskTypeID", 50, DataGridViewContentAlignment.BottomCenter, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("CampaignName", "CampaignName", 0, DataGridViewContentAlignment.BottomCenter, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("CampaignCode", "CampaignCode", 0, DataGridViewContentAlignment.BottomCenter, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("CampaignID", "CampaignID", 0, DataGridViewContentAlignment.BottomCenter, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            End With
            ' TaskTypeID is hidden explicitly here, on top of its column options.
            dgvResult.Columns("TaskTypeID").Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindTaskList(ByVal iStatus As Integer)
        Dim RowView As DataView
        Dim selectedTasks() As DataRow

        Try
            If iStatus = 0 Then
                dsTasks = Common.oWS.TaskList(CInt(cmbAssignTo.SelectedValue), iStatus, cSession.DealerCode)
            Else
                If iStatus = 1 OrElse iStatus = 2 Then
                    dsTasks = Common.oWS.TaskList(CInt(cmbAssignTo.SelectedValue), iStatus, cSession.DealerCode)
                ElseIf iStatus = 4 Then
                    dsTasks = Common.oWS.TaskList(CInt(cmbAssignTo.SelectedValue), iStatus, dtpFromDate.Value, dtpToDate.Value, cSession.DealerCode)
                End If
            End If

            ' Runs after the normal fetch and replaces its result with a status 1 fetch. iStatus
            ' is overwritten so any later step sees 1.
            If bFromMainAlert Then
                iStatus = 1
                dsTasks = Common.oWS.TaskList(CInt(cmbAssignTo.SelectedValue), iStatus, cSession.DealerCode)
                Me.btnSearch.Enabled = False
                Me.cmbAssignTo.Enabled = False
                Me.cmbStatus.Enabled = False
            End If

            If bFromMainSingleTask Then
                ' Refetches and picks the one row whose TaskID matches. For example, iTaskID 57
                ' gives the filter "TaskID=57". With no match, selectedTasks(0) throws after the
                ' table has been cleared, and the grid is not rebound.
                selectedTasks = Common.oWS.TaskList(CInt(cmbAssignTo.SelectedValue), iStatus, cSession.DealerCode).Tables(0).Select("TaskID=" & iTaskID.ToString)
                dsTasks.Tables(0).Clear()
                dsTasks.Tables(0).ImportRow(selectedTasks(0))
                Me.btnSearch.Enabled = False
                Me.cmbAssignTo.Enabled = False
                Me.cmbStatus.Enabled = False
            End If


            ' Unless "show completed" is checked, only rows with TaskStatusID 1 stay visible.
            ' Checked, every fetched row shows.
            RowView = dsTasks.Tables(0).DefaultView
            If Not chkShowCompletedTasks.Checked Then
                RowView.RowFilter = "TaskStatusID = 1"
            End If
            Me.dgvResult.DataSource = RowView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' CheckUserRight
    ''' </summary>
    ''' <param name="UserRight">An Integer specifying the user right.</param>
    ''' <returns>A Boolean indicating if the logged in user has the right.</returns>
    ''' <remarks></remarks>
    Private Function CheckUserRight(ByVal UserRight As Integer) As Boolean
        ' Returns True only when the session's tblEmployeeFunction table has a row whose
        ' functionid equals UserRight; for example, 1087 gives the filter "functionid = 1087". A
        ' missing data set, a missing table or an empty table all give False.
        If cSession.EmployeeFunction IsNot Nothing AndAlso cSession.EmployeeFunction.Tables("tblEmployeeFunction") IsNot Nothing AndAlso cSession.EmployeeFunction.Tables("tblEmployeeFunction").Rows.Count > 0 Then
            Dim row As DataRow() = cSession.EmployeeFunction.Tables("tblEmployeeFunction").Select("functionid = " & UserRight)
            If row.Length > 0 Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' When the opener is frmMain, its shift menu items are turned back on as this form closes.
    ''' </summary>
    Private Sub frmTasks_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If TypeOf Me.CalritroOwner Is frmMain Then
                CType(Me.CalritroOwner, frmMain).EnableShiftMenuItems()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmTasks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The Tag holds the untranslated toggle state that llAdvance_LinkClicked compares
            ' against, since the Text may be translated.
            Me.llAdvance.Tag = "Advance>>"
            Me.LoadLookUps()
            Me.CreateGridColumnStyle()
            Me.SetDefaultValues()

            ' Without right 1087 the assignee combo stays locked on the logged-in employee chosen
            ' in SetDefaultValues, so only that employee's tasks can be listed or searched.
            If Not CheckUserRight(1087) Then
                Me.cmbAssignTo.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Updates only Status and the pickers; the grid refreshes on the next Search. Index 1 moves
    ''' both pickers one day ahead, and index 2 enables them, because only status 4 sends the range
    ''' to the service.
    ''' </summary>
    Private Sub cmbStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStatus.SelectedIndexChanged
        Try
            If cmbStatus.SelectedIndex = 0 Then
                Status = 1
                Me.dtpFromDate.Enabled = False
                Me.dtpToDate.Enabled = False
                dtpFromDate.Value = Date.Now
                dtpToDate.Value = Date.Now
            ElseIf cmbStatus.SelectedIndex = 1 Then
                Status = 2
                Me.dtpFromDate.Enabled = False
                Me.dtpToDate.Enabled = False
                dtpFromDate.Value = DateTime.Now.AddDays(1)
                dtpToDate.Value = DateTime.Now.AddDays(1)
            ElseIf cmbStatus.SelectedIndex = 2 Then
                Status = 4
                Me.dtpFromDate.Enabled = True
                Me.dtpToDate.Enabled = True
                dtpFromDate.Value = Date.Now
                dtpToDate.Value = Date.Now
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads only the first checked row but keeps counting the rest. Password-reset and stock-take
    ''' rows open their dialog inside the loop, even if more rows turn out to be checked. Other rows
    ''' store prospect or campaign IDs, which are acted on after the loop only when exactly one row
    ''' is checked.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim row As DataGridViewRow
        Dim iSelectedTaskID As Integer = 0, iCampaignID As Integer = 0, strStatus As String = "", iTaskTypeID As Integer = 0, strCampaignName As String = "", strCampaignCode As String = ""
        Try
            CheckedRows = 0
            CampaignProspectListID = 0
            CampaignProspectListIDIsNull = False
            For Each row In Me.dgvResult.Rows
                ' A checkbox cell the user never touched holds Nothing, which compares as False
                ' under late binding, so that row counts as unchecked.
                If row.Cells(0).Value = True Then
                    CheckedRows = CheckedRows + 1
                    If CheckedRows = 1 Then
                        ' IIf evaluates both branches, but the DBNull branch only yields the
                        ' default, 0 or "", so a null cell causes no error here.
                        iSelectedTaskID = IIf(IsDBNull(row.Cells("TaskID").Value), 0, row.Cells("TaskID").Value)
                        strCampaignName = IIf(IsDBNull(row.Cells("CampaignName").Value), "", row.Cells("CampaignName").Value)
                        iCampaignID = IIf(IsDBNull(row.Cells("CampaignID").Value), 0, row.Cells("CampaignID").Value)
                        strCampaignCode = IIf(IsDBNull(row.Cells("CampaignCode").Value), "", row.Cells("CampaignCode").Value)
                        iTaskTypeID = IIf(IsDBNull(row.Cells("TaskTypeID").Value), 0, row.Cells("TaskTypeID").Value)
                        If iTaskTypeID = 4 Then ' password reset
                            Dim frm As New Calritro.View.Utility.frmChangePassword()
                            frm.TaskID = row.Cells("TaskID").Value
                            frm.ShowDialog()
                            frm.Dispose()
                        Else
                            ' A non-null StockTakeRequestID marks a stock-take task. Otherwise the
                            ' campaign prospect ID decides between the prospect path and the
                            ' campaign path.
                            If IsDBNull(row.Cells("StockTakeRequestID").Value) Then
                                If IsDBNull(row.Cells("CampaignProspectListID").Value) Then
                                    CampaignProspectListID = 0
                                    CampaignProspectListIDIsNull = True
                                    ' ProspectTypeID and OwnerID are read without a DBNull check,
                                    ' so a null in either throws and lands in the handler's error
                                    ' box.
                                    ProspectTypeID = row.Cells("ProspectTypeID").Value
                                    OwnerID = row.Cells("OwnerID").Value
                                    strStatus = row.Cells("Status").Value.ToString.Trim
                                Else
                                    CampaignProspectListID = row.Cells("CampaignProspectListID").Value
                                    CampaignProspectListIDIsNull = False
                                    ProspectTypeID = 0
                                    OwnerID = 0
                                    strStatus = row.Cells("Status").Value.ToString.Trim
                                End If
                            Else
                                iStockTakeRequestID = row.Cells("StockTakeRequestID").Value
                                iSiteID = row.Cells("SiteID").Value
                                mdsStockTakeRequest = Common.oWS.StockTakeRequestList(iStockTakeRequestID, cSession.DealerCode)

                                Dim frm As New frmBlindStockTake
                                frm.SetWithTask = True
                                frm.SetWithTaskSiteID = iSiteID
                                frm.SetWithTaskDepartmens = mdsStockTakeRequest.Tables("tblStockTakeRequestDepartment")
                                frm.BlindStockTakeID = -1
                                frm.TaskID = row.Cells("TaskID").Value
                                frm.ShowDialog()
                                frm.Dispose()
                            End If
                        End If
                    End If
                End If
            Next
            ' The count decides the outcome: more than 1 or 0 shows a message, and 1 opens the
            ' matching form. Password-reset and stock-take rows leave CampaignProspectListIDIsNull
            ' False and the ID 0, so on their path only an owner of type frmProcessCampaign gets
            ' further.
            If CheckedRows > 1 Then
                mCommon.MsgBox("Select a single task at a time.", MsgBoxStyle.Information, "calritro connect")
            ElseIf CheckedRows = 0 Then
                mCommon.MsgBox("Please select a task.", MsgBoxStyle.Information, "calritro connect")
            ElseIf CheckedRows = 1 Then

                If CampaignProspectListIDIsNull Then
                    If ProspectTypeID = 1 Then
                        Dim pFormCustomer As New frmCustomer
                        pFormCustomer.CalritroOwner = Me
                        pFormCustomer.StartPosition = FormStartPosition.CenterScreen
                        pFormCustomer.CustomerID = OwnerID
                        pFormCustomer.ShowDialog()
                        pFormCustomer.Dispose()
                    ElseIf ProspectTypeID = 2 Then
                        ' New Integer(1) makes two elements, so aryInt is {OwnerID, 0}, and only
                        ' index 0 carries the lead.
                        Dim aryInt As Integer() = New Integer(1) {}
                        aryInt(0) = OwnerID
                        Dim pFormL As New frmLeads
                        pFormL.CalritroOwner = Me
                        pFormL.StartPosition = FormStartPosition.CenterScreen
                        pFormL.LeadID = aryInt
                        pFormL.ShowDialog()
                        pFormL.Dispose()
                    End If
                Else
                    ' When opened from frmProcessCampaign, the selection is written back into that
                    ' owner and this form closes, instead of opening a second campaign form.
                    If TypeOf (CalritroOwner) Is frmProcessCampaign Then
                        CType(Me.CalritroOwner, frmProcessCampaign).StartPosition = FormStartPosition.CenterScreen
                        CType(Me.CalritroOwner, frmProcessCampaign).SetCampaignProspectID = CampaignProspectListID
                        CType(Me.CalritroOwner, frmProcessCampaign).TaskID = iSelectedTaskID
                        CType(Me.CalritroOwner, frmProcessCampaign).CampaignID = iCampaignID
                        CType(Me.CalritroOwner, frmProcessCampaign).CampaignName = strCampaignName
                        CType(Me.CalritroOwner, frmProcessCampaign).CampaignCode = strCampaignCode
                        Me.Close()
                    ElseIf CampaignProspectListID <> 0 Then
                        Dim pForm As New frmProcessCampaign
                        pForm.CalritroOwner = Me
                        pForm.StartPosition = FormStartPosition.CenterScreen
                        pForm.SetCampaignProspectID = CampaignProspectListID
                        pForm.CampaignID = iCampaignID
                        pForm.CampaignName = strCampaignName
                        pForm.CampaignCode = strCampaignCode
                        pForm.TaskID = iSelectedTaskID
                        pForm.ShowDialog()
                        pForm.Dispose()
                        ' Refreshes the grid with the current Status once the campaign form
                        ' closes.
                        Me.btnSearch_Click(Nothing, Nothing)
                    End If
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds with Status as last set by the combo or by an action.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            BindTaskList(Status)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub dgvResult_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResult.CellClick
        Try
            If e.RowIndex <> -1 Then
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub llAdvance_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAdvance.LinkClicked
        Try
            ' The Tag, not the translated Text, records the state. Option Compare Text makes this
            ' comparison case-insensitive.
            If Trim(CStr(llAdvance.Tag)) = "Advance>>" Then
                llAdvance.Text = Calritro.View.Common.mCommon.TranslateText("<<Advance", "")
                llAdvance.Tag = "<<Advance"
                pnlAdvance.Visible = True
            Else
                llAdvance.Text = Calritro.View.Common.mCommon.TranslateText("Advance>>", "")
                llAdvance.Tag = "Advance>>"
                pnlAdvance.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reassigns every checked task. Any checked row with TaskStatusID 2 aborts before any update
    ''' is sent. CallIDs and TaskIDs are gathered into two lists in step, then the chosen employee
    ''' is applied through TaskUpdate action 1.
    ''' </summary>
    Private Sub btnAssignTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssignTo.Click
        Dim CallIDList As ArrayList
        Dim TaskIDList As ArrayList
        Dim selectedrow As DataGridViewRow
        Dim count As Integer
        Dim frmE As frmSaleEmployee
        Dim iEmployeeID As Integer
        Dim i As Integer
        Dim iTaskID As Integer
        Dim iCallID As Integer
        Try
            CallIDList = New ArrayList
            TaskIDList = New ArrayList
            count = 0
            For Each selectedrow In dgvResult.Rows
                If selectedrow.Cells(0).Value = True Then
                    If selectedrow.Cells("TaskStatusID").Value = 2 Then
                        mCommon.MsgBox("Cannot proceed. There are completed tasks in the selected tasks.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If

                    count += 1
                    ' A null CallID is sent as 0. For example, checked rows (task 10, no call) and
                    ' (task 11, call 5) produce updates (10, 0) and (11, 5).
                    If IsDBNull(selectedrow.Cells("CallID").Value) Then
                        CallIDList.Add(0)
                    Else
                        CallIDList.Add(Integer.Parse(selectedrow.Cells("CallID").Value))
                    End If
                    TaskIDList.Add(Integer.Parse(selectedrow.Cells("TaskID").Value))

                End If
            Next
            If count <= 0 Then
                mCommon.MsgBox("Please select a task.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            frmE = New frmSaleEmployee
            frmE.IsTaskAssignee = True
            frmE.ShowDialog()
            ' SalesmenID is read before DialogResult is checked, but it is used only when the
            ' dialog returned OK.
            iEmployeeID = frmE.SalesmenID

            If frmE.DialogResult <> Windows.Forms.DialogResult.OK Then
                frmE.Dispose()
                Exit Sub
            Else
                frmE.Dispose()
            End If

            i = 0
            ' i keeps TaskIDList in step with CallIDList, which relies on both lists being filled
            ' in the same loop in the same order.
            For Each iCallID In CallIDList
                iTaskID = CInt(TaskIDList(i))
                i = i + 1
                Common.oWS.TaskUpdate(1, iTaskID, iCallID, iEmployeeID, cSession.DealerCode)
            Next
            ' Status is recomputed from the combo with the same mapping as SetDefaultValues, so
            ' the refresh keeps the current view.
            If cmbStatus.SelectedIndex = 0 Then
                Status = 1
            ElseIf cmbStatus.SelectedIndex = 1 Then
                Status = 2
            ElseIf cmbStatus.SelectedIndex = 2 Then
                Status = 4
            End If
            BindTaskList(Status)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Postpones the checked tasks to one date and time through TaskUpdate action 2. It aborts
    ''' before any update if a checked task has TaskStatusID 2, if a checked task has TaskTypeID 3,
    ''' or if the chosen time is earlier than any checked due date.
    ''' </summary>
    Private Sub btnRemindLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemindLater.Click
        Dim selectedrow As DataGridViewRow
        Dim count As Integer
        Dim frmInputBox As frmB2BCommonInputBox
        Dim dateandtime As DateTime
        Dim iTaskID As Integer
        Dim dteDueDate As DateTime

        Dim aryTaskID As ArrayList = New ArrayList
        Dim aryDueDate As ArrayList = New ArrayList

        Dim aryTaskTypeID As ArrayList = New ArrayList

        Try
            Dim iTaskTypeID As Integer
            count = 0
            For Each selectedrow In dgvResult.Rows
                If CBool(selectedrow.Cells(0).Value) Then

                    If selectedrow.Cells("TaskStatusID").Value = 2 Then
                        mCommon.MsgBox("Cannot proceed. There are completed tasks in the selected tasks.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If

                    count += 1
                    aryTaskID.Add(selectedrow.Cells("TaskID").Value)
                    aryTaskTypeID.Add(selectedrow.Cells("TaskTypeID").Value)
                    ' The DueDate cell is turned back into a Date by parsing its string form in
                    ' the current culture.
                    aryDueDate.Add(Date.Parse(selectedrow.Cells("DueDate").Value.ToString))
                End If

            Next
            If count <= 0 Then
                mCommon.MsgBox("Please select a task.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' A DBNull TaskTypeID cannot convert to Integer here, so it throws into the error box
            ' before the dialog opens.
            For Each iTaskTypeID In aryTaskTypeID
                If iTaskTypeID = 3 Then
                    mCommon.MsgBox("This action is not available for stock take requests.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            Next

            frmInputBox = New frmB2BCommonInputBox()
            frmInputBox.PickDateAndTime = True
            frmInputBox.StartPosition = FormStartPosition.CenterParent
            frmInputBox.ShowDialog()
            If frmInputBox.DialogResult <> Windows.Forms.DialogResult.OK Then
                frmInputBox.Dispose()
                Exit Sub
            Else
                dateandtime = frmInputBox.EnteredDateTime
                frmInputBox.Dispose()
            End If

            For Each dteDueDate In aryDueDate
                ' The check is strictly greater than. A task due at 10:00 rejects 09:00 on the
                ' same day, while 10:00 itself is accepted.
                If dteDueDate > dateandtime Then
                    mCommon.MsgBox("Please select a future date.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            Next

            For Each iTaskID In aryTaskID
                Common.oWS.TaskUpdate(2, iTaskID, dateandtime, cSession.DealerCode)
            Next
            If cmbStatus.SelectedIndex = 0 Then
                Status = 1
            ElseIf cmbStatus.SelectedIndex = 1 Then
                Status = 2
            ElseIf cmbStatus.SelectedIndex = 2 Then
                Status = 4
            End If
            BindTaskList(Status)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends TaskUpdate action 3 for every checked task. Unlike assign and remind, it does not stop
    ''' on completed tasks.
    ''' </summary>
    Private Sub btnIgnore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIgnore.Click
        Dim TaskIDList As ArrayList
        Dim selectedrow As DataGridViewRow
        Dim count As Integer
        Dim iTaskID As Integer
        Try


            TaskIDList = New ArrayList
            count = 0
            For Each selectedrow In dgvResult.Rows
                If CBool(selectedrow.Cells(0).Value) = True Then
                    count += 1
                    TaskIDList.Add(Integer.Parse(selectedrow.Cells("TaskID").Value))
                End If
            Next

            If count <= 0 Then
                mCommon.MsgBox("Please select a task.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If


            For Each iTaskID In TaskIDList
                Common.oWS.TaskUpdate(3, iTaskID, cSession.DealerCode)
            Next
            If cmbStatus.SelectedIndex = 0 Then
                Status = 1
            ElseIf cmbStatus.SelectedIndex = 1 Then
                Status = 2
            ElseIf cmbStatus.SelectedIndex = 2 Then
                Status = 4
            End If
            BindTaskList(Status)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub lnkSelectAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked
        Dim dgvRows As DataGridViewRow
        ' Skips when nothing is bound or the grid is empty. Otherwise it ticks the checkbox column
        ' of every grid row, which covers only rows passing the current RowFilter.
        If dgvResult.DataSource Is Nothing Then
            Exit Sub
        End If

        If dgvResult.RowCount = 0 Then
            Exit Sub
        End If

        For Each dgvRows In dgvResult.Rows
            dgvRows.Cells(0).Value = True
        Next

    End Sub

    Private Sub lnkSelectNone_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectNone.LinkClicked
        Dim dgvRows As DataGridViewRow
        ' Same guards as select-all, clearing the checkbox on every grid row.
        If dgvResult.DataSource Is Nothing Then
            Exit Sub
        End If

        If dgvResult.RowCount = 0 Then
            Exit Sub
        End If

        For Each dgvRows In dgvResult.Rows
            dgvRows.Cells(0).Value = False
        Next

    End Sub
End Class
