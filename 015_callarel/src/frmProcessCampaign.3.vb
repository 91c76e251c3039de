' Fills and resets the campaign processing screen and fetches the next prospect to call.
' LoadLookUPs binds the call-result and employee lists from the oWS web service and builds the
' empty phone-number table, and the three grid routines define fixed column sets for the
' opportunity, sales and call history grids. GetNextProspectToDisplay starts a progress window on
' a second thread, runs ClearScreen, then copies each table the service returns into form fields
' for later display code. The flag gbAbortPregressThread and the counter iErrCnt are shared
' between those calls, threads and recursive retries. Option Compare Text makes string comparisons
' in the file case-insensitive.
Option Compare Text

Imports System.Threading
Imports Calritro.View.Common


Partial Public Class frmProcessCampaign
    Inherits callarel.frmBase

#Region "Private Sub"

    ''' <summary>
    ''' Loads lookups in a fixed order: call results, then cached session IDs, then the phone table,
    ''' then employees. Any exception shows one message box and skips every later step, so if
    ''' CallResultList fails the employee combo is never bound.
    ''' </summary>
    Private Sub LoadLookUPs()
        Dim dr As DataRow
        Dim dsLookUps As DataSet
        Try
            dsLookUps = oWS.CallResultList(0, cSession.DealerCode)

            ' The placeholder row gets CallResultID 0 and is inserted at index 0, so index 0 of
            ' the combo always means no call result.
            dr = dsLookUps.Tables("tblCallResult").NewRow
            dr("CallResultID") = 0
            dr("CampaignProspectStatusID") = 0
            dr("Name") = "None"
            dsLookUps.Tables("tblCallResult").Rows.InsertAt(dr, 0)
            ' The copy is taken after the insert, so dtCallResult also holds the None row first,
            ' and it is detached from the table bound to the combo.
            dtCallResult = dsLookUps.Tables("tblCallResult").Copy

            With cmbCallResult
                .DisplayMember = "Name"
                .ValueMember = "CallResultID"
                .DataSource = dsLookUps.Tables("tblCallResult")
                ' Selecting the placeholder and setting the status to None keep the combo and
                ' SetProspectStatus in step.
                .SelectedIndex = 0
            End With
            SetProspectStatus = ProspectStatus.None

            dr = Nothing
            dsLookUps = Nothing

            ' These cached session IDs are what GetNextProspectToDisplay passes to
            ' GetNextProspectToCall.
            iLogedInEmployeeID = cSession.LogedInEmployeeID
            iLogedInSiteID = cSession.LogedInSiteID

            ' this data table will be used to bind to cmbPhoneNumber Combo box
            CreatePhoneNumberDataTable()

            ' A blank entry with EmployeeID 0 is put at the top of the employee list. The combo
            ' binds to the table's DefaultView, so any filter or sort set on that view changes
            ' what the list shows.
            dsEmployees = oWS.GetEmployeeList(0, True, cSession.DealerCode)
            dr = dsEmployees.Tables("tblEmployee").NewRow
            dr("UserName") = ""
            dr("EmployeeID") = 0
            dsEmployees.Tables("tblEmployee").Rows.InsertAt(dr, 0)

            With cmbTaskAssignedTo
                .DisplayMember = "UserName"
                .ValueMember = "EmployeeID"
                .DataSource = dsEmployees.Tables("tblEmployee").DefaultView
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the three campaign header fields.
    ''' </summary>
    Private Sub ClearCampaignDetails()
        txtCampaignCode.Text = ""
        txtCampaignGroup.Text = ""
        lnkCampaignName.Text = ""
    End Sub

    ''' <summary>
    ''' Creates the table once with an Int64 PhoneNumberID defaulting to 0 and a string PhoneNumber
    ''' defaulting to "". No rows are added here, and ClearScreen later only empties it, so the
    ''' columns persist between prospects.
    ''' </summary>
    Private Sub CreatePhoneNumberDataTable()
        Dim dcPhoneNumberID As DataColumn
        Dim dcPhoneNumber As DataColumn

        dtPhoneNumbers = New DataTable("tblPhoneNumber")
        dcPhoneNumberID = New DataColumn
        With dcPhoneNumberID
            .ColumnName = "PhoneNumberID"
            .DataType = Type.GetType("System.Int64")
            .DefaultValue = 0
        End With

        dcPhoneNumber = New DataColumn
        With dcPhoneNumber
            .ColumnName = "PhoneNumber"
            .DataType = Type.GetType("System.String")
            .DefaultValue = ""
        End With

        dtPhoneNumbers.Columns.Add(dcPhoneNumberID)
        dtPhoneNumbers.Columns.Add(dcPhoneNumber)

    End Sub

    ''' <summary>
    ''' Resets every per-prospect control and drops the per-prospect tables so nothing from the last
    ''' prospect is shown with the next one. Most tables are released by setting them to Nothing,
    ''' but dtPhoneNumbers is only emptied so its schema survives.
    ''' </summary>
    Private Sub ClearScreen()
        lblInactive.Visible = False
        lnkProcessed.Text = ""
        lnkProspects.Text = ""
        lnkToday.Text = ""
        lnkCompany.Text = ""
        lnkCustomerName.Text = ""
        lblReference.Text = ""
        lblMobile.Text = ""
        lblNetwork.Text = ""
        lblPhone.Text = ""
        lblTariff.Text = ""
        lblHandSet.Text = ""
        lblSalesperson.Text = ""
        lblAccManager.Text = ""
        lblCurrentConnectionsPhone.Text = ""
        lblContractEndDate.Text = ""
        lblActiveConnectionCount.Text = ""
        lblPotentialConnectionCount.Text = ""
        txtNotes.Text = ""
        txtVoiceRecordingPath.Text = ""

        ' clear the Phone number combo box list
        cmbPhoneNumber.DataSource = Nothing
        ' DataSource is set to Nothing first because a ComboBox does not allow its Items to be
        ' changed while it is data bound.
        cmbPhoneNumber.Items.Clear()

        ' clear the Contact combo box list
        cmbContact.DataSource = Nothing
        cmbContact.Items.Clear()

        'clear the call back before section
        dtpCallBackAfterDate.Value = Date.Now
        dtpCallBackAfterDate.Checked = False
        dtpCallBackBeforeDate.Value = Date.Now
        dtpCallBackBeforeDate.Checked = False
        chkCallBackAfterTime.Checked = False
        chkCallBackBeforeTime.Checked = False
        NumCallBAckAfter.Value = 0
        NumCallBackBefore.Value = 0

        'clear uograde applicable date textbox
        txtUpgradeApplicableDate.Text = ""

        ' Clear the radio buttons
        rbYes.Checked = False
        rbNo.Checked = False

        ' clear the call result combo box
        If cmbCallResult.Items Is Nothing = False AndAlso cmbCallResult.Items.Count > 1 Then
            cmbCallResult.SelectedIndex = 0

            SetProspectStatus = ProspectStatus.None
        End If

        'clear the data table created to hold the datagrid data
        If Not dtCallHistory Is Nothing Then
            dtCallHistory = Nothing
        End If
        If Not dtSaleHistory Is Nothing Then
            dtSaleHistory = Nothing
        End If

        If Not dtOpportunity Is Nothing Then
            dtOpportunity = Nothing
        End If

        'hide the connections link
        lnkMoreConnections.Visible = False

        ' clear the additional customer details ( like additional phone numeber etc )
        If tcAllocation.TabPages.Contains(tpOpportunities) = True Then
            tcAllocation.TabPages.Remove(tpOpportunities)
        End If

        If Not dtProspectDetails Is Nothing Then
            dtProspectDetails = Nothing
        End If
        If Not dtProspectsCount Is Nothing Then
            dtProspectsCount = Nothing
        End If
        If Not dtCampaignProspectList Is Nothing Then
            dtCampaignProspectList = Nothing
        End If
        ' The Nothing check covers a call before CreatePhoneNumberDataTable has run. Clearing rows
        ' keeps the columns the combo binding needs.
        If Not dtPhoneNumbers Is Nothing Then
            dtPhoneNumbers.Rows.Clear()
        End If
        If Not dtCampaign Is Nothing Then
            dtCampaign = Nothing
        End If

        ' clear the grids 
        dgvSalesHistory.DataSource = Nothing
        dgvCallHistory.DataSource = Nothing
        dgvOpportunities.DataSource = Nothing

        'set usereditedflag
        bUserEdited = False

        chkCreateTask.Enabled = False
        cmbTaskAssignedTo.Enabled = False

        ' Allocation, processed and today counters, and the current task ID, all restart at 0 for
        ' each prospect.
        iAllocated = 0
        iProcessed = 0
        iToday = 0

        iTaskID = 0

        If Not dtContact Is Nothing Then
            dtContact = Nothing
        End If
        If Not dtContactDistinct Is Nothing Then
            dtContactDistinct = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Writes the stored campaign name, code and group to the header, then selects the new-sale
    ''' menu item for the preferred channel. Items are looked up by each item's Name.
    ''' </summary>
    Private Sub DisplayCampaignData()
        Try
            lnkCampaignName.Text = sCampaignName
            txtCampaignCode.Text = sCampaignCode
            txtCampaignGroup.Text = sCampaignGroup

            ' For example, ID 3 selects the B2B item. Any value outside 1 to 4, including 0, falls
            ' through to the call centre item, the same as 2.
            Select Case iPreferredSalesChannelID
                Case 1
                    tssbNewSale.DropDownItems(tsmiRetail.Name).Select()
                Case 2
                    tssbNewSale.DropDownItems(tsmiCallCentre.Name).Select()
                Case 3
                    tssbNewSale.DropDownItems(tsmiB2B.Name).Select()
                Case 4
                    tssbNewSale.DropDownItems(tsmiDistribution.Name).Select()
                Case Else
                    tssbNewSale.DropDownItems(tsmiCallCentre.Name).Select()
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    'UserControl 2 - datagridcontrol for accounts
    Private Sub CreateGridColumnStyleForOpportunity()
        Try
            mCommon.GridStyling(dgvOpportunities)

            dgvOpportunities.AllowUserToAddRows = False
            dgvOpportunities.AutoGenerateColumns = False
            dgvOpportunities.EnableHeadersVisualStyles = False
            dgvOpportunities.ScrollBars = ScrollBars.Both
            dgvOpportunities.RowHeadersVisible = True
            dgvOpportunities.MultiSelect = False
            dgvOpportunities.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            dgvOpportunities.Columns.Add(AddDataGridViewColumn("Phone Number", "PhoneNo", 90, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvOpportunities.Columns.Add(AddDataGridViewColumn("Contract End Date", "ContractEndDate", 100, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvOpportunities.Columns.Add(AddDataGridViewColumn("Status", "Status", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvOpportunities.Columns.Add(AddDataGridViewColumn("Network", "Network", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvOpportunities.Columns.Add(AddDataGridViewColumn("Handset", "Handset", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvOpportunities.Columns.Add(AddDataGridViewColumn("Tariff", "Tariff", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvOpportunities.Columns.Add(AddDataGridViewColumn("Note", "Note", 200, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            'Set datagridcolumn property
            dgvOpportunities.Columns.Item("ContractEndDate").DefaultCellStyle.Format = "dd/MM/yyyy"

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same setup as the opportunity grid. The first column is a link column on SaleOrderRef, and
    ''' the last four carry sale and employee ID fields under empty headers.
    ''' </summary>
    Private Sub CreateGridColumnStyleForSaleHistory()
        Try
            mCommon.GridStyling(dgvSalesHistory)

            dgvSalesHistory.AllowUserToAddRows = False
            dgvSalesHistory.AutoGenerateColumns = False
            dgvSalesHistory.EnableHeadersVisualStyles = False
            dgvSalesHistory.ScrollBars = ScrollBars.Both
            dgvSalesHistory.RowHeadersVisible = True
            dgvSalesHistory.MultiSelect = False
            dgvSalesHistory.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("Sale Reference", "SaleOrderRef", 75, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("Order Date", "SaleDate", 100, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("Order Status", "OrderStatus", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("Channel", "Channel", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("Sale Employee", "SaleEmployee", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("Sale Note", "SaleNote", 300, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            ' These ID columns differ from the visible ones in the seventeenth argument and are
            ' added after them, so they keep the rightmost positions.
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("", "SaleOrderId", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("", "ChannelID", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("", "SaleOrderTypeID", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            dgvSalesHistory.Columns.Add(AddDataGridViewColumn("", "SaleEmployeeID", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Same setup as the other grids with six columns, except that sorting is switched off
    ''' afterwards.
    ''' </summary>
    Private Sub CreateGridColumnStyleForCallHistory()
        Try
            mCommon.GridStyling(dgvCallHistory)

            dgvCallHistory.AllowUserToAddRows = False
            dgvCallHistory.AutoGenerateColumns = False
            dgvCallHistory.EnableHeadersVisualStyles = False
            dgvCallHistory.ScrollBars = ScrollBars.Both
            dgvCallHistory.RowHeadersVisible = True
            dgvCallHistory.MultiSelect = False
            dgvCallHistory.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            dgvCallHistory.Columns.Add(AddDataGridViewColumn("Date", "CreatedDate", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(AddDataGridViewColumn("Activity Type", "ActivityType", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(AddDataGridViewColumn("Phone Number", "PhoneNo", 70, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(AddDataGridViewColumn("Notes", "Note", 200, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(AddDataGridViewColumn("Result", "Result", 110, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(AddDataGridViewColumn("Staff", "CreatedEmployee", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            'Disable sorting for each column in the grid
            For Each oDataGridViewColumn As DataGridViewColumn In dgvCallHistory.Columns
                oDataGridViewColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the screen and loads the next prospect's tables from the service while a progress
    ''' thread runs. A "Prospect already been processed" error triggers a recursive retry, and any
    ''' other error is shown and swallowed.
    ''' </summary>
    Private Sub GetNextProspectToDisplay()
        Dim dsCampaignData As DataSet
        Dim thProgress As Thread

        Dim sPivotColumns() As String

        Try

            ' The flag is cleared before the new thread starts. The Finally block sets it back to
            ' True, the value the existing comments tie to stopping the progress thread.
            gbAbortPregressThread = False

            gsProgressMessage = "Getting next prospect..."
            thProgress = New Thread(AddressOf ShowProgressWindow)
            thProgress.Start()

            ' first clear the screen 
            Call ClearScreen()

            ' For a stopped campaign Save is disabled and Exit Try skips the service call. The
            ' Finally block still runs, so the flag and the counter are reset either way.
            If bStoppedCampaign = True Then

                btnSave.Enabled = False
                Exit Try

            End If

            ' The new DataSet is replaced at once by the service result.
            dsCampaignData = New DataSet
            dsCampaignData = oWS.GetNextProspectToCall(iCampaignId, iLogedInSiteID, iLogedInEmployeeID, 0, True, cSession.DealerCode)

            ' clean the previous call info
            mdsLeadMandetoryFieldsFromCstomer = Nothing

            ' Each table is copied only if the result and that table exist. A missing table leaves
            ' the field as Nothing, as ClearScreen left it.
            If Not dsCampaignData Is Nothing AndAlso Not dsCampaignData.Tables("tblCampaignProspectList") Is Nothing Then
                dtCampaignProspectList = dsCampaignData.Tables("tblCampaignProspectList").Copy
            End If

            If Not dsCampaignData Is Nothing AndAlso Not dsCampaignData.Tables("tblUserCount") Is Nothing Then
                dtProspectsCount = dsCampaignData.Tables("tblUserCount").Copy
            End If

            If Not dsCampaignData Is Nothing AndAlso Not dsCampaignData.Tables("tblProspectDetailList") Is Nothing Then
                dtProspectDetails = dsCampaignData.Tables("tblProspectDetailList").Copy
            End If

            If Not dsCampaignData Is Nothing AndAlso Not dsCampaignData.Tables("tblSaleHistory") Is Nothing Then
                dtSaleHistory = dsCampaignData.Tables("tblSaleHistory").Copy
            End If

            If Not dsCampaignData Is Nothing AndAlso Not dsCampaignData.Tables("tblCallHistory") Is Nothing Then
                dtCallHistory = dsCampaignData.Tables("tblCallHistory").Copy
            End If

            If Not dsCampaignData Is Nothing AndAlso Not dsCampaignData.Tables("tblOpportunity") Is Nothing Then
                dtOpportunity = dsCampaignData.Tables("tblOpportunity").Copy
            End If

            If Not dsCampaignData Is Nothing AndAlso Not dsCampaignData.Tables("tblContact") Is Nothing Then
                dtContact = dsCampaignData.Tables("tblContact").Copy

                ' ToTable with True returns distinct rows over these four columns, one per
                ' contact. For example, three tblContact rows for ContactID 5 with the same name
                ' and flags collapse into one row.
                sPivotColumns = {"ContactID", "CustomerDisplayName", "bDicisionMaker", "bPrimaryContact"}
                dtContactDistinct = dtContact.DefaultView.ToTable(True, sPivotColumns)

            End If

            ' On the success path this thread waits 600 ms before the Finally block sets the stop
            ' flag.
            Thread.Sleep(600)

        Catch exWS1 As Exception
            ' The message match ignores case. The progress thread is flagged and joined before the
            ' recursive call, which starts its own progress thread and clears the screen again.
            If InStr(exWS1.Message, "Prospect already been processed", CompareMethod.Text) <> 0 Then
                gbAbortPregressThread = True        'make sure thread is stopped
                If Not thProgress Is Nothing Then thProgress.Join()

                ' Trace from iErrCnt = 1: the counter rises to 2, 3 and 4 over three retries, and
                ' a fourth matching failure rethrows. That gives four attempts in all.
                If iErrCnt <= 3 Then
                    iErrCnt = iErrCnt + 1
                    Call GetNextProspectToDisplay()
                Else
                    ' The rethrow leaves the Catch, so the enclosing calls' Catch blocks do not
                    ' see it. After each level's Finally runs, it reaches the caller of the
                    ' outermost call.
                    Throw exWS1
                End If
            Else
                ' Any other error is shown and not rethrown, so the caller carries on with
                ' whatever tables were loaded.
                MsgBox(exWS1.Message, MsgBoxStyle.Critical, "calritro connect")
            End If

        Finally
            ' Runs on every exit path: success, Exit Try, a handled error or a rethrow.
            gbAbortPregressThread = True
            Thread.Sleep(100)           'sometimes the thread is not stopped, give time to joint windows form
            ' Every call ends by setting the counter to 1, including each inner retry. The next
            ' top-level call therefore starts with the same retry budget.
            iErrCnt = 1
        End Try
    End Sub

#End Region

End Class
