' Edits one scheduled server job and shows a live plain-text summary of when it recurs. The job is
' either the campaign-driven prospect maintenance job or, when frmStockTakeRequest opens the form,
' a stock take request job. Load fills the recurrence combos and applies defaults, then fetches
' the job DataSet from Common.oWS and copies its first job row into the controls through
' SetScheduleJobSettings. UpdateJobSchedule writes the controls back into that row, and
' SaveCampaignJobSchedule sends the changed rows and the active campaign ids to the service, then
' reloads. Option Compare Text makes every string = in this class case-insensitive.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' dsJob is the shared state behind every handler: its strJobTable holds the single schedule row
''' and its strCampaignJobScheduleTable holds the campaigns. Handlers read and change it in place,
''' so it must be loaded before any button or property that touches it is used.
''' </summary>
Public Class frmProspectMaintenancePlan

    ''' <summary>
    ''' These are the names of the two tables that Common.oWS returns inside dsJob. The grid binds
    ''' to the campaign table, and the schedule controls map onto row 0 of the job table.
    ''' </summary>
    Private Const strCampaignJobScheduleTable As String = "tblCampaignJobSchedule"
    Private Const strJobTable As String = "tblJob"
    Private dsJob As DataSet
    ''' <summary>
    ''' This is set once in Load when the owner form is frmStockTakeRequest. It switches the
    ''' schedule name suffix and the ScheduleId, and it hides the campaign and save controls.
    ''' </summary>
    Private ownerIsFrmStockTakeRequest As Boolean = False
    ''' <summary>
    ''' SaveCampaignJobSchedule shows its own errors instead of throwing, so btnDisableJob_Click
    ''' reads this flag to learn whether the save got through before it flips the button and label.
    ''' </summary>
    Private blnSaveSucceeded As Boolean = False

    ''' <summary>
    ''' Returns the CampaignId of the grid's current row, or -1 when the grid is empty. Remove,
    ''' Enable and Disable test against -1 before acting.
    ''' </summary>
    Private ReadOnly Property SelectedCampaignId() As Integer
        Get
            Try
                Dim getCampaignID As Integer = -1
                Dim oDrView As DataRowView
                Dim olist As CurrencyManager

                If dgvRules.RowCount = 0 Then
                    Return -1
                End If

                ' The CurrencyManager for the bound DataTable tracks the grid's selected position,
                ' so Current is the DataRowView under the selection. This cast needs DataSource to
                ' be a DataTable, which is what BindData, RefreshGridView and btnAdd_Click assign.
                olist = CType(Me.BindingContext(CType(dgvRules.DataSource, DataTable)), CurrencyManager)
                oDrView = CType(olist.Current, DataRowView)
                getCampaignID = oDrView("CampaignId")
                Return getCampaignID

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Reads the Name column of the current row the same way SelectedCampaignId does. It is used
    ''' only in the remove confirmation text.
    ''' </summary>
    Private ReadOnly Property SelectedCampaignName() As String
        Get
            Try
                Dim getCampaignName As String = String.Empty
                Dim oDrView As DataRowView
                Dim olist As CurrencyManager

                ' The empty check counts the rows of the bound table, not the visible grid rows.
                If (CType(dgvRules.DataSource, DataTable)).Rows.Count = 0 Then
                    Return ""
                End If

                olist = CType(Me.BindingContext(CType(dgvRules.DataSource, DataTable)), CurrencyManager)
                oDrView = CType(olist.Current, DataRowView)
                getCampaignName = oDrView("Name")
                Return getCampaignName

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Reads the BuiltQueryId of the current campaign row, or returns -1 on an empty grid.
    ''' btnViewModify_Click hands it to frmProspectFilter.
    ''' </summary>
    Private ReadOnly Property SelectedBuiltQueryId() As Integer
        Get
            Try
                Dim strGetBuiltQueryId As String = "-1"
                Dim oDrView As DataRowView
                Dim olist As CurrencyManager

                If dgvRules.RowCount = 0 Then
                    Return -1
                End If

                olist = CType(Me.BindingContext(CType(dgvRules.DataSource, DataTable)), CurrencyManager)
                oDrView = CType(olist.Current, DataRowView)
                ' The value is read as text and converted with CInt, so a non-numeric stored value
                ' ends up in the Catch.
                strGetBuiltQueryId = oDrView("BuiltQueryId")
                Return CInt(strGetBuiltQueryId)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Maps the frequency combo text to the Occurs value as an Integer. It falls back to 4 when the
    ''' combo is empty. SetJobStatus and cbOccurs_SelectedIndexChanged compare the result with 4, 8
    ''' and 16.
    ''' </summary>
    Private ReadOnly Property OccurDayValue() As Integer
        Get
            Try
                Dim intDayValue As Integer = 4
                If Not String.IsNullOrEmpty(cbFrequencyType.Text) Then
                    ' Enum.Parse matches by name. The combo items come from Enum.GetNames in
                    ' BindOccures, so any listed item parses, and any other text throws into the
                    ' Catch.
                    Dim objOccur As Occurs = CType(System.Enum.Parse(GetType(Occurs), cbFrequencyType.Text), Integer)
                    Select Case objOccur
                        Case Occurs.Daily
                            intDayValue = CType(Occurs.Daily, Integer)
                        Case Occurs.Weekly
                            intDayValue = CType(Occurs.Weekly, Integer)
                        Case Occurs.Monthly
                            intDayValue = CType(Occurs.Monthly, Integer)
                    End Select
                End If

                Return intDayValue
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Parses cbDayStart.Text into StartDays with no Try, so text that is not a StartDays name
    ''' throws to the caller.
    ''' </summary>
    Private ReadOnly Property StartDayValue() As Integer
        Get
            Dim intDayValue As Integer = 1
            Dim objStartDay As StartDays = CType(System.Enum.Parse(GetType(StartDays), cbDayStart.Text), Integer)
            Select Case objStartDay
                Case StartDays.Day1
                    intDayValue = CType(StartDays.Day1, Integer)
                Case StartDays.Day2
                    intDayValue = CType(StartDays.Day2, Integer)

                Case StartDays.Day3
                    intDayValue = CType(StartDays.Day3, Integer)

                Case StartDays.Day4
                    intDayValue = CType(StartDays.Day4, Integer)

                Case StartDays.Day5
                    intDayValue = CType(StartDays.Day5, Integer)
            End Select
            Return intDayValue
        End Get
    End Property

    ''' <summary>
    ''' Prefixes the dealer code to a fixed suffix that depends on the mode. A dealer code of AB12
    ''' gives AB12_ProspectMaintenanceSchedule, or AB12_StockTakeRequestSchedule when the stock take
    ''' request form opened this one.
    ''' </summary>
    Private ReadOnly Property JobScheduleName() As String
        Get
            If ownerIsFrmStockTakeRequest Then
                Return String.Format("{0}_{1}", cSession.DealerCode, "StockTakeRequestSchedule")
            Else
                Return String.Format("{0}_{1}", cSession.DealerCode, "ProspectMaintenanceSchedule")
            End If

        End Get
    End Property

    ''' <summary>
    ''' Exposes the live dsJob, including rows that UpdateJobSchedule changed but never sent, as in
    ''' the btnReturn path.
    ''' </summary>
    ReadOnly Property Job() As DataSet
        Get
            Return dsJob
        End Get
    End Property

    ''' <summary>
    ''' Returns whatever summary SetJobStatus last wrote into lblSummary.
    ''' </summary>
    ReadOnly Property Summery() As String
        Get
            Return lblSummary.Text
        End Get
    End Property

    ''' <summary>
    ''' Grants access only when the first table of cSession.EmployeeFunction has exactly one row
    ''' with FunctionID 239. Zero matches or duplicates both return False.
    ''' </summary>
    Private Function IsValidUser()
        Try

            Dim bAllowed As Boolean = False
            Dim ds As DataSet = cSession.EmployeeFunction
            Dim drs As DataRow() = ds.Tables(0).Select("FunctionID=239")
            bAllowed = IIf(drs.Length = 1, True, False)
            Return bAllowed

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Builds the weekly day bit set, where Sunday is 1 and Monday to Saturday are 2 through 64.
    ''' For example, Monday, Wednesday and Sunday give 2 + 8 + 1 = 11, and all seven days give 127.
    ''' UpdateJobSchedule stores the result as FrequencyInterval.
    ''' </summary>
    Function GetWeeklyFrequencyIntervalValue() As Integer
        Dim iValue As Integer = 0

        If chkMonday.Checked = True Then iValue += 2
        If chkTuesday.Checked = True Then iValue += 4
        If chkWednesday.Checked = True Then iValue += 8
        If chkThursday.Checked = True Then iValue += 16
        If chkFriday.Checked = True Then iValue += 32
        If chkSaturday.Checked = True Then iValue += 64
        If chkSunday.Checked = True Then iValue += 1

        Return iValue
    End Function

    ''' <summary>
    ''' Asks the service for the status of the saved schedule name. Only a trimmed status equal to
    ''' "Stopped" counts as stopped. Save, Run Now and Return all refuse to continue when this
    ''' returns True.
    ''' </summary>
    Private Function IsJobStopped() As Boolean
        Dim bStopped As Boolean = False
        Dim strStatus As String
        Try
            ' With no job row yet there is nothing to query, so a first-time save is allowed
            ' through.
            If dsJob.Tables(strJobTable).Rows.Count() = 0 Then Return False


            strStatus = CStr(Common.oWS.GetJobStatus(dsJob.Tables(strJobTable).Rows(0).Item("ScheduleName").ToString(), cSession.DealerCode))

            If strStatus.Trim() = "Stopped" Then
                bStopped = True
            Else
                bStopped = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Any failure of the status call reports True, so callers treat an unreachable service
            ' the same as a stopped job server and do not write.
            Return True
        End Try
        Return bStopped
    End Function

#Region "BindData"
    ''' <summary>
    ''' Fills cbDayStart with the StartDays names in enum order. SetScheduleJobSettings relies on
    ''' that order when it maps stored relative intervals 1, 2, 4, 8 and 16 to indexes 0 to 4.
    ''' </summary>
    Private Sub BindStartDayNames()
        Try
            Dim strDayName As String
            Dim strDayNames As String() = System.Enum.GetNames(GetType(StartDays))
            For Each strDayName In strDayNames
                cbDayStart.Items.Add(strDayName)
            Next
            ' Selecting index 0 raises SelectedIndexChanged, which refreshes the summary before
            ' the rest of the form is set up.
            cbDayStart.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills cbDay with the MonthlyFrequencyFullIntervals names. SetScheduleJobSettings selects an
    ''' entry by enum value minus one, so the list order must follow the enum values.
    ''' </summary>
    Private Sub BindStartDays()
        Try
            Dim strDayName As String
            Dim strDayNames As String() = System.Enum.GetNames(GetType(MonthlyFrequencyFullIntervals))
            For Each strDayName In strDayNames
                cbDay.Items.Add(strDayName)
            Next
            cbDay.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the frequency combo from the Occurs names. SetScheduleJobSettings assumes indexes 0, 1
    ''' and 2 are the daily, weekly and monthly entries.
    ''' </summary>
    Private Sub BindOccures()
        Try
            Dim strOccure As String
            Dim strOccureNames As String() = System.Enum.GetNames(GetType(Occurs))
            For Each strOccure In strOccureNames
                cbFrequencyType.Items.Add(strOccure)
            Next
            ' Selecting the first entry runs cbOccurs_SelectedIndexChanged, which sets the panels
            ' for that frequency and, for daily, checks the no-end-date option.
            cbFrequencyType.SelectedIndex = 0

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Defines a fixed single-select grid with five columns, one of them a bool column over
    ''' bActive, so changes from btnEnable and btnDisable show up in the grid.
    ''' </summary>
    Private Sub FormatGridView()
        Try
            GridStyling(dgvRules)
            With dgvRules
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End With
            With dgvRules.Columns
                ' Clearing first means a repeated call rebuilds the columns instead of stacking
                ' duplicates. AutoGenerateColumns is off, so fields of the table that are not
                ' listed here stay hidden.
                .Clear()
                .Add(AddDataGridViewColumn("Name", "Name", 170, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Group", "CampaignGroupName", 105, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Campaign Code", "CampaignCode", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Allocation Mode", "AllocationTypeName", 115, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Enabled", "bActive", 51, DataGridViewContentAlignment.NotSet, True, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads dsJob from the service and rebinds the grid, then copies the job row into the
    ''' schedule controls. SaveCampaignJobSchedule calls it after saving, so unsent local edits are
    ''' replaced by the server copy.
    ''' </summary>
    Private Sub BindData()
        Try
            ' List id 2 pairs with ScheduleId 2, which UpdateJobSchedule writes for this mode. The
            ' stock take path uses 3 for both.
            dsJob = Common.oWS.JobList(2, cSession.DealerCode)

            ' Clearing DataSource first makes the grid drop its old binding and rebind to the new
            ' table instance.
            dgvRules.DataSource = Nothing
            dgvRules.DataSource = dsJob.Tables(strCampaignJobScheduleTable)
            SetScheduleJobSettings()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the grid to the current campaign table without fetching from the service.
    ''' </summary>
    Private Sub RefreshGridView()
        Try
            dgvRules.DataSource = Nothing
            dgvRules.DataSource = dsJob.Tables(strCampaignJobScheduleTable)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Save"
    ''' <summary>
    ''' Validates the dates and writes the controls into the job row. It then builds the active
    ''' campaign list and sends the changes with the enable and run-now flags. It reports its own
    ''' errors and signals success only through blnSaveSucceeded.
    ''' </summary>
    Private Sub SaveCampaignJobSchedule(Optional ByVal blnEnable As Boolean = True, Optional ByVal blnRunNow As Boolean = False)
        Try
            blnSaveSucceeded = False
            ' The end date is checked only while its picker is enabled, meaning the end-date
            ' option is chosen. Only the date parts are compared, so an equal start and end date
            ' passes, while a start on the 10th and an end on the 9th is rejected.
            If Me.dtpStartDate.Value.Date > Me.dtpEndDate.Value.Date AndAlso dtpEndDate.Enabled Then
                MessageBox.Show("End date cannot be before start date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.dtpEndDate.Focus()
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            If Not IsJobStopped() Then
                ' UpdateJobSchedule only edits the row in dsJob. Nothing reaches the server until
                ' SaveJob below.
                UpdateJobSchedule(blnEnable)
            Else
                MessageBox.Show("Unable to start the sql job.start the job server manually or start job later.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            Dim sbCampaigns As New Text.StringBuilder
            ' Only campaigns with bActive = 1 go into the list sent with the job. Ids 5, 9 and 12
            ' become the text '5,9,12', quotes included. With none active the text is -1.
            Dim countTableSize As Object = dsJob.Tables(strCampaignJobScheduleTable).Select("bActive=1").Length
            Dim tableSize As Integer = 0

            sbCampaigns.Append("'")
            For Each drCampaignSchedule As DataRow In dsJob.Tables(strCampaignJobScheduleTable).Select("bActive=1")

                sbCampaigns.Append(drCampaignSchedule("CampaignId").ToString())
                ' tableSize counts the ids already written, so a comma follows every id except the
                ' last. With three active rows the counter reads 0 and 1 for the first two (comma)
                ' and 2 for the third (no comma).
                If tableSize < (countTableSize - 1) Then
                    sbCampaigns.Append(",")
                End If

                tableSize = tableSize + 1
            Next
            sbCampaigns.Append("'")

            ' Besides the -1 text, an empty active list forces the job to be saved disabled, even
            ' when the caller asked to enable it.
            If countTableSize = 0 Then
                sbCampaigns.Length = 0
                sbCampaigns.Append("-1")
                blnEnable = False
            End If
            ' GetChanges limits what is sent to rows added, modified or deleted since the last
            ' load. This includes campaign rows removed with btnRemove and the job row edited
            ' above.
            Common.oWS.SaveJob(dsJob.GetChanges, sbCampaigns.ToString(), blnEnable, blnRunNow, cSession.DealerCode)
            ' The flag is set only once SaveJob has returned without throwing, so a save that
            ' exits at the date or status checks, or fails here, leaves it False.
            blnSaveSucceeded = True
            ' A run-now save stays silent because the run is the user's visible result.
            If Not blnRunNow Then
                MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Reloading clears the row states, so the next save sends only later edits.
            BindData()
        Catch ex As Exception
            ' The service's refusal is recognised by its message text, and that case alone gets a
            ' warning instead of the raw error.
            If ex.Message.Contains("refused because the job is already running from a request") Then
                MessageBox.Show("This job is already running from a request.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Finally
            ' Runs on every exit, including the early ones, so the wait cursor never sticks.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Copies the schedule controls into the first job row, creating that row when the table is
    ''' empty. blnEnable is not read here; enabling travels as a separate argument to SaveJob.
    ''' </summary>
    Private Sub UpdateJobSchedule(ByVal blnEnable As Boolean)
        Try
            Dim isExBuiltQuery As Boolean
            Dim drJob As DataRow = Nothing
            If (dsJob.Tables(strJobTable) IsNot Nothing) AndAlso (dsJob.Tables(strJobTable).Rows.Count > 0) Then
                drJob = dsJob.Tables(strJobTable).Rows(0)
                drJob.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ' isExBuiltQuery records that the row already belongs to the table, so it is not
                ' added a second time below.
                isExBuiltQuery = True
            Else
                drJob = dsJob.Tables(strJobTable).NewRow
                drJob.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drJob.Item("bActive") = True
            End If
            drJob.Item("ScheduleName") = JobScheduleName
            drJob.Item("StartDate") = dtpStartDate.Value.Date
            drJob.Item("EndDate") = dtpEndDate.Value.Date
            drJob.Item("ScheduleTime") = dtpStartTime.Value
            drJob.Item("IsNoEndDate") = Me.rbnNoEndDate.Checked
            ' The recurrence factor and relative interval start at 0, and only the frequency
            ' branch that needs them overwrites them. This way a value from an earlier frequency
            ' does not linger on the row.
            drJob.Item("FrequencyRecurrenceFactor") = 0
            ' ScheduleId 3 goes with the stock take job list loaded in Load, and 2 goes with the
            ' campaign list loaded in BindData.
            If ownerIsFrmStockTakeRequest Then
                drJob.Item("ScheduleId") = 3
            Else
                drJob.Item("ScheduleId") = 2
            End If
            drJob.Item("FrequencyRelativeInterval") = 0
            Dim objOccur As Occurs = CType(OccurDayValue(), Occurs)
            ' Daily stores type 4 with the day interval. Weekly stores type 8 with the week
            ' factor, the day bit set and one flag per day. Monthly stores type 16 or 32,
            ' depending on which radio button is chosen.
            Select Case objOccur
                Case Occurs.Daily
                    drJob.Item("FrequencyType") = CType(4, Integer)
                    drJob.Item("FrequencyInterval") = Me.ndDailyFrequencyInterval.Value
                Case Occurs.Weekly
                    drJob.Item("FrequencyType") = CType(8, Integer)
                    drJob.Item("FrequencyRecurrenceFactor") = CType(Me.nbWeeklyRecurs.Value, Integer)
                    drJob.Item("FrequencyInterval") = GetWeeklyFrequencyIntervalValue()
                    drJob.Item("RecursMonday") = Me.chkMonday.Checked
                    drJob.Item("RecursTuesday") = Me.chkTuesday.Checked
                    drJob.Item("RecursWednesday") = Me.chkWednesday.Checked
                    drJob.Item("RecursThuesday") = Me.chkThursday.Checked
                    drJob.Item("RecursFriday") = Me.chkFriday.Checked
                    drJob.Item("RecursSaturday") = Me.chkSaturday.Checked
                    drJob.Item("RecursSunday") = Me.chkSunday.Checked
                Case Occurs.Monthly
                    If rbnDay.Checked Then
                        drJob.Item("FrequencyType") = CType(16, Integer)
                        drJob.Item("FrequencyInterval") = CType(Me.ndDay.Value, Integer)
                        drJob.Item("FrequencyRecurrenceFactor") = CType(Me.ndMonths.Value, Integer)
                    ElseIf rbnThe.Checked Then
                        drJob.Item("FrequencyType") = CType(32, Integer)
                        drJob.Item("FrequencyRecurrenceFactor") = CType(Me.ndDayMonths.Value, Integer)
                        ' For the relative monthly form, the combo names are parsed back into
                        ' their enum values. The interval comes from cbDay's
                        ' MonthlyFrequencyFullIntervals value and the relative interval from
                        ' cbDayStart's StartDays value.
                        drJob.Item("FrequencyInterval") = CType(CType(System.Enum.Parse(GetType(MonthlyFrequencyFullIntervals), Me.cbDay.Text), Short), Integer)
                        drJob.Item("FrequencyRelativeInterval") = CType(System.Enum.Parse(GetType(StartDays), Me.cbDayStart.Text), Integer)
                    End If
                    Exit Select
            End Select
            ' A new row joins the table only after every field is set, so it enters as Added with
            ' its full values.
            If Not isExBuiltQuery Then dsJob.Tables(strJobTable).Rows.Add(drJob)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies row 0 of the job table back into the controls. When there is no job row it changes
    ''' nothing, so the defaults from SetInitialScheduleSettings stay.
    ''' </summary>
    Private Sub SetScheduleJobSettings()
        Try
            Dim drJob As DataRow
            If (dsJob.Tables(strJobTable) IsNot Nothing) AndAlso (dsJob.Tables(strJobTable).Rows.Count > 0) Then
                drJob = dsJob.Tables(strJobTable).Rows(0)
                Dim iFreqType As Integer = CType(drJob.Item("FrequencyType"), Integer)
                ' Both monthly types fold to 16 here only to pick the combo entry. The raw type is
                ' read again below to tell them apart.
                If iFreqType = 32 Then iFreqType = 16
                Select Case iFreqType
                    Case 4
                        ' Changing SelectedIndex runs cbOccurs_SelectedIndexChanged, which
                        ' switches panels and for daily checks the no-end-date option. The stored
                        ' IsNoEndDate is restored afterwards so the saved choice wins.
                        cbFrequencyType.SelectedIndex = 0
                    Case 8
                        cbFrequencyType.SelectedIndex = 1
                    Case 16, 32
                        cbFrequencyType.SelectedIndex = 2
                End Select
                Dim StartDate As Date = CType(drJob.Item("StartDate"), Date)
                ' Each assignment to a picker raises its ValueChanged handler, so the summary
                ' rebuilds as the values load.
                Me.dtpStartDate.Value = StartDate
                Dim EndDate As Date = CType(drJob.Item("EndDate"), Date)
                Me.dtpEndDate.Value = EndDate
                dtpStartTime.Value = CType(drJob.Item("ScheduleTime"), DateTime)
                Dim bIsNoEndDate As Boolean = CType(drJob.Item("IsNoEndDate"), Boolean)
                If bIsNoEndDate Then
                    rbnNoEndDate.Checked = True
                Else
                    rbnEndDate.Checked = True
                End If
                ' Matches on the raw stored type, so type 32 reaches its own branch below.
                Dim objOccur As Integer = CType(drJob.Item("FrequencyType"), Integer)
                Select Case objOccur
                    Case 4
                        Me.pnlDaily.Visible = True
                        Me.pnlWeekly.Visible = False
                        Me.pnlMonthly.Visible = False
                        Me.ndDailyFrequencyInterval.Value = CType(drJob.Item("FrequencyInterval"), Decimal)
                    Case 8
                        Me.pnlDaily.Visible = False
                        Me.pnlWeekly.Visible = True
                        Me.pnlMonthly.Visible = False
                        Me.nbWeeklyRecurs.Value = CType(drJob.Item("FrequencyRecurrenceFactor"), Decimal)
                        Me.chkMonday.Checked = CType(drJob.Item("RecursMonday"), Boolean)
                        Me.chkTuesday.Checked = CType(drJob.Item("RecursTuesday"), Boolean)
                        Me.chkWednesday.Checked = CType(drJob.Item("RecursWednesday"), Boolean)
                        Me.chkThursday.Checked = CType(drJob.Item("RecursThuesday"), Boolean)
                        Me.chkFriday.Checked = CType(drJob.Item("RecursFriday"), Boolean)
                        Me.chkSaturday.Checked = CType(drJob.Item("RecursSaturday"), Boolean)
                        Me.chkSunday.Checked = CType(drJob.Item("RecursSunday"), Boolean)
                    Case 16, 32
                        Me.pnlDaily.Visible = False
                        Me.pnlWeekly.Visible = False
                        Me.pnlMonthly.Visible = True
                        If drJob.Item("FrequencyType") = 16 Then
                            ' The by-day form relies on rbnDay having been checked by
                            ' SetInitialScheduleSettings, since this branch does not set that
                            ' radio button.
                            Me.ndDay.Value = CType(drJob.Item("FrequencyInterval"), Decimal)
                            Me.ndMonths.Value = CType(drJob.Item("FrequencyRecurrenceFactor"), Decimal)
                            Me.ndDayMonths.Enabled = False
                            Me.cbDay.Enabled = False
                            Me.cbDayStart.Enabled = False
                        ElseIf drJob.Item("FrequencyType") = 32 Then
                            Me.ndDayMonths.Value = CType(drJob.Item("FrequencyRecurrenceFactor"), Decimal)
                            ' Selects by enum value minus one. A stored interval of 3 selects
                            ' index 2, which holds for enum values that start at 1 and run without
                            ' gaps.
                            Me.cbDay.SelectedIndex = CType(System.Enum.Parse(GetType(MonthlyFrequencyFullIntervals), drJob.Item("FrequencyInterval")), Short) - 1
                            ' Stored relative intervals 1, 2, 4, 8 and 16 map to cbDayStart
                            ' indexes 0 to 4. Any other value leaves the selection unchanged.
                            Select Case CType(System.Enum.Parse(GetType(StartDays), drJob.Item("FrequencyRelativeInterval").ToString()), Integer)
                                Case 1
                                    Me.cbDayStart.SelectedIndex = 0
                                Case 2
                                    Me.cbDayStart.SelectedIndex = 1
                                Case 4
                                    Me.cbDayStart.SelectedIndex = 2
                                Case 8
                                    Me.cbDayStart.SelectedIndex = 3
                                Case 16
                                    Me.cbDayStart.SelectedIndex = 4
                            End Select
                            Me.ndDay.Enabled = False
                            Me.ndMonths.Enabled = False
                            Me.ndDayMonths.Enabled = True
                            Me.cbDay.Enabled = True
                            Me.cbDayStart.Enabled = True
                            ' Checking rbnThe last runs its handler, which reapplies the monthly
                            ' enabling rules and rebuilds the summary with the values just loaded.
                            Me.rbnThe.Checked = True
                        End If
                End Select
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the defaults used before any saved job is loaded: the by-day monthly form and no end
    ''' date.
    ''' </summary>
    Private Sub SetInitialScheduleSettings()
        Try


            Me.rbnDay.Checked = True
            Me.rbnNoEndDate.Checked = True
            ' CheckedChanged fires only when the value actually changes, so the end picker is
            ' disabled explicitly in case rbnNoEndDate was already checked.
            Me.dtpEndDate.Enabled = False
            SetJobStatus()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lblSummary from the current controls. For a weekly schedule on Monday and Friday at
    ''' 9:05:00 it reads "Occurs every week on Monday ,Friday, at 9:5:0.Schedule will be used
    ''' starting on " followed by the start date.
    ''' </summary>
    Private Sub SetJobStatus()
        Try


            Dim objStringBuilder As New System.Text.StringBuilder
            objStringBuilder.Append("Occurs every ")
            ' Only 4, 8 and 16 append text, so any other value gives just "Occurs every " before
            ' the time. In the relative monthly form, the StartDays and cbDay names follow "Occurs
            ' every " directly.
            Select Case OccurDayValue()
                Case 4
                    objStringBuilder.Append("day at ")
                Case 8
                    objStringBuilder.Append("week on ")

                    If Me.chkMonday.Checked Then objStringBuilder.Append("Monday ,")
                    If Me.chkTuesday.Checked Then objStringBuilder.Append("Tuesday,")
                    If Me.chkWednesday.Checked Then objStringBuilder.Append("Wednesday,")
                    If Me.chkThursday.Checked Then objStringBuilder.Append("Thursday,")
                    If Me.chkFriday.Checked Then objStringBuilder.Append("Friday,")
                    If Me.chkSaturday.Checked Then objStringBuilder.Append("Saturday,")
                    If Me.chkSunday.Checked Then objStringBuilder.Append("Sunday")

                    objStringBuilder.Append(" at ")

                Case 16
                    If Me.rbnDay.Checked Then
                        objStringBuilder.Append("month on ")
                        objStringBuilder.Append(Me.ndDay.Value.ToString())
                        objStringBuilder.Append(" at ")
                    ElseIf Me.rbnThe.Checked Then
                        objStringBuilder.Append(Me.cbDayStart.Text)
                        objStringBuilder.Append(" ")
                        objStringBuilder.Append(Me.cbDay.Text)
                        objStringBuilder.Append(" ")
                        objStringBuilder.Append(" of every ")
                        objStringBuilder.Append(Me.ndDayMonths.Value.ToString())
                        objStringBuilder.Append(" ")
                        objStringBuilder.Append("month(s)")
                        objStringBuilder.Append(" at ")
                    End If
            End Select
            ' Time parts are written without zero padding, so 09:05:00 shows as 9:5:0.
            objStringBuilder.Append(String.Format("{0}:{1}:{2}", Me.dtpStartTime.Value.Hour, Me.dtpStartTime.Value.Minute.ToString(), Me.dtpStartTime.Value.Second.ToString()))
            objStringBuilder.Append(".")
            objStringBuilder.Append("Schedule will be used starting on ")
            ' The start date is written day-month-year without padding, so the fifth of March
            ' shows as 5-3 followed by the year.
            objStringBuilder.Append(String.Format("{0}-{1}-{2}", CType(Me.dtpStartDate.Value, Date).Day.ToString(), CType(Me.dtpStartDate.Value, Date).Month.ToString(), CType(Me.dtpStartDate.Value, Date).Year.ToString()))
            Me.lblSummary.Text = objStringBuilder.ToString()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Control Methods"
    ''' <summary>
    ''' In stock take mode the form hides the campaign controls, loads that job list and exits
    ''' early. Otherwise it checks rights, sets the status label, builds the grid and combos,
    ''' applies defaults and finally loads the job.
    ''' </summary>
    Private Sub frmProspectProcessingScheduler_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The owning form decides the mode. Only frmStockTakeRequest switches to the stock
            ' take layout.
            Dim isCalledByForm As System.Windows.Forms.Form = Me.CalritroOwner
            If TypeOf (isCalledByForm) Is frmStockTakeRequest Then
                ownerIsFrmStockTakeRequest = True
                btnRunNow.Visible = False
                btnDisableJob.Visible = False
                btnSave.Visible = False
                btnReturn.Visible = True
                pnlCampaigns.Visible = False
                Me.Height = 370
                Me.Text = Calritro.View.Common.mCommon.TranslateText("stock take request scheduler", "")
                BindOccures()
                BindStartDayNames()
                BindStartDays()
                SetInitialScheduleSettings()
                ' This mode binds no grid. Only the job row is loaded and copied into the
                ' controls.
                dsJob = Common.oWS.StockTakeRequestJobList(3, cSession.DealerCode)
                SetScheduleJobSettings()

                ' Leaving here skips the rights check and the campaign setup below.
                Exit Sub
            End If
            If Not IsValidUser() Then
                MessageBox.Show("You don't have rights to access this screen.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
            End If

            ' The status label follows btnDisableJob's Tag: "Disable" means the job is currently
            ' active.
            If btnDisableJob.Tag = "Disable" Then
                lblJobStatus.Text = Calritro.View.Common.mCommon.TranslateText("Active", "")
                lblJobStatus.Tag = "Active"
            Else
                lblJobStatus.Text = Calritro.View.Common.mCommon.TranslateText("Disabled", "")
                lblJobStatus.Tag = "Disabled"
            End If
            ' The combos must be filled before SetInitialScheduleSettings, because SetJobStatus
            ' reads their text. BindData runs last so the stored schedule overrides the defaults.
            FormatGridView()
            BindOccures()
            BindStartDayNames()
            BindStartDays()
            SetInitialScheduleSettings()
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region "Changes Events"
    ''' <summary>
    ''' Needs at least one campaign row, although those rows may all be disabled. In that case the
    ''' job is saved disabled with the -1 list.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If dgvRules.RowCount = 0 Then
                MessageBox.Show("Please select one or more campaign(s) to save the job.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            SaveCampaignJobSchedule()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    '********* Add Button Click Event Implementation *********
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try

            ' The search dialog receives an empty copy of the campaign table's schema. Whatever
            ' rows that copy holds after the dialog closes are merged in below.
            Dim retDt As Data.DataTable = dsJob.Tables(strCampaignJobScheduleTable).Clone
            Dim frm As New frmCampaignSearchForSetup(CampaignSearchType.StandardSearch, 0, retDt)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            frm.Dispose()
            Dim drNew As DataRow
            For Each drNew In retDt.Rows
                ' A campaign already listed, including one that btnEnable or btnDisable changed,
                ' is reported by name and skipped. Every other row is appended.
                If dsJob.Tables(strCampaignJobScheduleTable).Select("CampaignID=" & drNew.Item("CampaignID").ToString).Length = 0 Then 'no dups
                    Dim drN As DataRow = dsJob.Tables(strCampaignJobScheduleTable).NewRow
                    ' Copying through ItemArray creates a row owned by this table in the Added
                    ' state, so the next save sends it.
                    drN.ItemArray = drNew.ItemArray
                    dsJob.Tables(strCampaignJobScheduleTable).Rows.Add(drN)
                Else
                    MessageBox.Show(String.Format("Campaign '{0}' already added to the schedule.", drNew.Item("Name").ToString), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Next drNew

            ' Rebinding lets the grid show the merged rows.
            dgvRules.DataSource = Nothing
            dgvRules.DataSource = dsJob.Tables(strCampaignJobScheduleTable)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '********* Remove Button Click Event Implementation *********
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            ' SelectedCampaignId is -1 only when the grid is empty, so the message covers that
            ' case.
            If Not SelectedCampaignId = -1 Then

                If MessageBox.Show(String.Format("Are you sure you want to delete campaign '{0}'?", SelectedCampaignName()), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    For Each dr As DataRow In dsJob.Tables(strCampaignJobScheduleTable).Rows
                        ' Rows already marked Deleted are skipped because their field values can
                        ' no longer be read. The loop stops after the first match, because
                        ' deleting a row that was only added locally removes it from the
                        ' collection being walked.
                        If (dr.RowState <> DataRowState.Deleted) AndAlso (CType(dr("CampaignId"), Integer) = SelectedCampaignId) Then
                            dr.BeginEdit()
                            dr.Delete()
                            dr.EndEdit()
                            Exit For
                        End If
                    Next dr
                End If
            Else
                MessageBox.Show("No campaign selected for delete.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '********* Disable Button Click Event Implementation *********
    Private Sub btnDisable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisable.Click
        Try

            If Not SelectedCampaignId = -1 Then
                ' Takes the first row with the selected id and changes bActive only in memory. It
                ' takes effect on the next save, when that row is left out of or added to the
                ' active id list.
                Dim drCampaignJobEnable As DataRow = dsJob.Tables(strCampaignJobScheduleTable).Select("CampaignId=" & SelectedCampaignId)(0)
                drCampaignJobEnable.Item("bActive") = False
            Else
                MessageBox.Show("No selected campaign found to be disabled.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '********* Enable Button Click Event Implementation *********
    Private Sub btnEnable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnable.Click

        Try
            If Not SelectedCampaignId = -1 Then
                ' Same lookup as btnDisable_Click, setting bActive back on in memory until the
                ' next save.
                Dim drCampaignJobEnable As DataRow = dsJob.Tables(strCampaignJobScheduleTable).Select("CampaignId=" & SelectedCampaignId)(0)
                drCampaignJobEnable.Item("bActive") = True
            Else
                MessageBox.Show("No selected campaign found to be enabled.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub btnViewModify_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnViewModify.Click
        Try
            ' Opens the prospect filter for the selected campaign's built query as a modal dialog
            ' and disposes it on return.
            If Not SelectedBuiltQueryId = -1 Then
                Dim frmProspectFitler As New frmProspectFilter(SelectedBuiltQueryId)
                frmProspectFitler.CalritroOwner = Me
                frmProspectFitler.StartPosition = FormStartPosition.CenterParent
                frmProspectFitler.WindowState = FormWindowState.Normal

                frmProspectFitler.ShowDialog()
                frmProspectFitler.Dispose()


            Else
                MessageBox.Show("No selected campaign found to be viewed or modified.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the whole job by saving with the enable flag set to False or True. The button and
    ''' status label change only when the save succeeded.
    ''' </summary>
    Private Sub btnDisableJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisableJob.Click
        Try
            ' A job row must exist, because enabling or disabling needs a saved schedule.
            If (dsJob.Tables(strJobTable) Is Nothing) Or (dsJob.Tables(strJobTable).Rows.Count = 0) Then
                MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("You must create a job before", "") & " " & btnDisableJob.Text, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The branch is chosen by the button's displayed text. Option Compare Text makes the
            ' match case-insensitive, but it still requires the translated text to read "Disable".
            If btnDisableJob.Text = "Disable" Then
                If MessageBox.Show("Are you sure you want to disable the maintenance plan?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    SaveCampaignJobSchedule(False, False)
                    If blnSaveSucceeded Then
                        btnDisableJob.Text = Calritro.View.Common.mCommon.TranslateText("Enable", "")
                        btnDisableJob.Tag = "Enable"
                        lblJobStatus.Text = Calritro.View.Common.mCommon.TranslateText("Disabled", "")
                    End If
                End If
            Else
                If MessageBox.Show("Are you sure you want to enable the maintenance plan?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    SaveCampaignJobSchedule(True, False)
                    If blnSaveSucceeded Then
                        btnDisableJob.Text = Calritro.View.Common.mCommon.TranslateText("Disable", "")
                        btnDisableJob.Tag = "Disable"
                        lblJobStatus.Text = Calritro.View.Common.mCommon.TranslateText("Active", "")
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the saved job at once, after checking that a job row and at least one campaign row
    ''' exist and that the job is not stopped or already running.
    ''' </summary>
    Private Sub btnRunNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRunNow.Click
        Try
            ' The wait cursor is set before the checks, and the Finally block restores it even
            ' when a check exits early.
            Me.Cursor = Cursors.WaitCursor
            If (dsJob.Tables(strJobTable) Is Nothing) Or (dsJob.Tables(strJobTable).Rows.Count = 0) Then
                MessageBox.Show("You must save the maintenance plan before run.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If (dsJob.Tables(strCampaignJobScheduleTable) Is Nothing) Or (dsJob.Tables(strCampaignJobScheduleTable).Rows.Count = 0) Then
                MessageBox.Show("You must select one or more campaign(s) to run the job.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnAdd.Focus()
                Exit Sub
            End If
            If Not IsJobStopped() Then
                ' The status is queried again after IsJobStopped. An empty status is read as idle
                ' and is the only case that offers to run.
                Dim Jobstatus As String = Common.oWS.GetJobStatus(dsJob.Tables(strJobTable).Rows(0).Item("ScheduleName").ToString(), cSession.DealerCode)
                If String.IsNullOrEmpty(Jobstatus) Then
                    If MessageBox.Show("Are you sure you want to run the job now?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' Running saves the current controls first with the enable flag on, so the
                        ' run uses what is on screen.
                        SaveCampaignJobSchedule(True, True)
                    End If
                ElseIf Jobstatus = "Stopped" Then
                    MessageBox.Show(" Sql job server has stopped.restart it manually or run job later.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    MessageBox.Show("This job is runing now.please wait for a moment.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show("Unable to start the sql job.start the job server manually or start job later.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' In stock take mode this writes the controls into the job row of dsJob and closes the form,
    ''' without calling SaveJob. The changed data stays reachable through the Job and Summery
    ''' properties.
    ''' </summary>
    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        Try
            If Not IsJobStopped() Then
                UpdateJobSchedule(False)
                Me.Close()
            Else
                MessageBox.Show("Unable to start the sql job.start the job server manually or start job later.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            ' This handler reports errors through mCommon.MsgBox rather than MessageBox.Show.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Switching between the two monthly forms reruns the frequency handler so the right inputs are
    ''' enabled, then refreshes the summary.
    ''' </summary>
    Private Sub rbnDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnDay.CheckedChanged
        cbOccurs_SelectedIndexChanged(Nothing, Nothing)
        SetJobStatus()
    End Sub

    Private Sub rbnThe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnThe.CheckedChanged
        cbOccurs_SelectedIndexChanged(Nothing, Nothing)
        SetJobStatus()
    End Sub

    ''' <summary>
    ''' Shows the panel for the chosen frequency and, for monthly, enables only the inputs of the
    ''' chosen form.
    ''' </summary>
    Private Sub cbOccurs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFrequencyType.SelectedIndexChanged
        Select Case OccurDayValue()
            Case 4
                Me.pnlDaily.Visible = True
                Me.pnlWeekly.Visible = False
                Me.pnlMonthly.Visible = False
                ' Choosing daily always resets to no end date, and that radio button's handler
                ' then disables the end picker.
                Me.rbnNoEndDate.Checked = True
            Case 8
                Me.pnlDaily.Visible = False
                Me.pnlWeekly.Visible = True
                Me.pnlMonthly.Visible = False
            Case 16, 32
                Me.pnlDaily.Visible = False
                Me.pnlWeekly.Visible = False
                Me.pnlMonthly.Visible = True
                ' In the by-day form ndMonths is disabled and then enabled again, so it ends up
                ' enabled together with ndDay.
                If rbnDay.Checked Then
                    Me.cbDayStart.Enabled = False
                    Me.cbDay.Enabled = False
                    Me.ndDayMonths.Enabled = False
                    Me.ndMonths.Enabled = False
                    Me.ndDay.Enabled = True
                    Me.ndMonths.Enabled = True
                ElseIf rbnThe.Checked Then
                    Me.cbDayStart.Enabled = True
                    Me.cbDay.Enabled = True
                    Me.ndDayMonths.Enabled = True
                    Me.ndDay.Enabled = False
                    Me.ndMonths.Enabled = False
                End If
        End Select
        SetJobStatus()
    End Sub

    ''' <summary>
    ''' The end picker's Enabled state is what SaveCampaignJobSchedule uses to decide whether to
    ''' check the end date against the start date.
    ''' </summary>
    Private Sub rbnNoEndDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnNoEndDate.CheckedChanged
        Me.dtpEndDate.Enabled = False
        SetJobStatus()
    End Sub

    Private Sub rbnEndDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnEndDate.CheckedChanged
        Me.dtpEndDate.Enabled = True
        SetJobStatus()
    End Sub

    ''' <summary>
    ''' This handler and the ones below only rebuild the summary, keeping lblSummary in step with
    ''' every schedule input.
    ''' </summary>
    Private Sub ndDay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ndDay.ValueChanged
        SetJobStatus()
    End Sub

    Private Sub ndMonths_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ndMonths.ValueChanged
        SetJobStatus()
    End Sub

    Private Sub cbDayStart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDayStart.SelectedIndexChanged
        SetJobStatus()
    End Sub

    Private Sub cbDay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDay.SelectedIndexChanged
        SetJobStatus()
    End Sub

    Private Sub ndDayMonths_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ndDayMonths.ValueChanged
        SetJobStatus()
    End Sub

    Private Sub dtpStartDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStartDate.ValueChanged
        SetJobStatus()
    End Sub

    Private Sub dtpEndDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEndDate.ValueChanged
        SetJobStatus()
    End Sub

    Private Sub dtpStartTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStartTime.ValueChanged
        SetJobStatus()
    End Sub

    ''' <summary>
    ''' Each weekday box refreshes the summary. The day bit set itself is computed only when
    ''' UpdateJobSchedule runs.
    ''' </summary>
    Private Sub chkMonday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMonday.CheckedChanged
        SetJobStatus()
    End Sub

    Private Sub nbWeeklyRecurs_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nbWeeklyRecurs.ValueChanged
        SetJobStatus()
    End Sub

    Private Sub chkWednesday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWednesday.CheckedChanged
        SetJobStatus()
    End Sub

    Private Sub chkFriday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFriday.CheckedChanged
        SetJobStatus()
    End Sub

    Private Sub chkSaturday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaturday.CheckedChanged
        SetJobStatus()
    End Sub

    Private Sub chkSunday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSunday.CheckedChanged
        SetJobStatus()
    End Sub

    Private Sub chkThursday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkThursday.CheckedChanged
        SetJobStatus()
    End Sub

    Private Sub chkTuesday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTuesday.CheckedChanged
        SetJobStatus()
    End Sub

    ''' <summary>
    ''' The daily interval is stored as FrequencyInterval for the daily frequency. Here it only
    ''' triggers a refresh, because the summary text does not show it.
    ''' </summary>
    Private Sub ndDailyFrequencyInterval_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ndDailyFrequencyInterval.ValueChanged
        SetJobStatus()
    End Sub
#End Region

End Class
