' A form that shows a sales and connection summary grid fetched from the shared web service proxy
' Common.oWS. On load it builds the grid columns, then fetches the network and employee lookup
' tables, then fills the filter combos from them. Each search checks the refresh interval,
' restarts the refresh timer, replaces mdsDetails with the service result and restyles the grid
' rows by their DisplayLevel value. The timer repeats the search by clicking the search button, so
' manual and timed refreshes take the same path. Option Compare Text makes string comparisons with
' = ignore case.
Option Compare Text

Imports Calritro.View.Common
Imports System.Windows.Forms

Public Class frmSalesAndConnectionSummary
    ''' <summary>
    ''' Filled once by LoadLookups with the tblNetwork and tblEmployee tables that BindLookups
    ''' copies into the combos.
    ''' </summary>
    Private mdsLookups As DataSet
    ''' <summary>
    ''' Replaced on every search; its tblSalesAndConnectionSummary table is the grid's data source.
    ''' </summary>
    Private mdsDetails As DataSet

    ''' <summary>
    ''' With AutoGenerateColumns off, the grid shows only the columns added here. BindAndFormatGrid
    ''' reads cells through the "DisplayLevel" column name.
    ''' </summary>
    Private Function CreateGridStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = True
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvResults.AllowUserToResizeColumns = True

            dgvResults.RowHeadersWidth = 22
            dgvResults.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                .Clear()

                .Add(mCommon.AddDataGridViewColumn("", "ColumnName", 250, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Sales", "Sales", 80, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Pending Validation", "PendingValidation", 80, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Validated", "Validated", 80, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Cancelled", "Cancelled", 80, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                ' A 5-pixel column with a blank header sits between Cancelled and Returned,
                ' splitting the row into two groups of counts.
                .Add(mCommon.AddDataGridViewColumn(" ", " ", 5, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Returned", "Returned", 80, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Connected", "Connected", 80, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(mCommon.AddDataGridViewColumn("Display Level", "DisplayLevel", 80, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
            End With

        Catch ex As Exception
            ' Errors go up to the Load handler, which shows the message.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' The credentials from cSession are set on the shared proxy here. The search later calls the
    ''' same Common.oWS object without setting them again.
    ''' </summary>
    Private Sub LoadLookups()
        Try
            Dim oCalritroAuth As New Calritro.View.Common.ws.cCalritroAuthentication
            Try
                oCalritroAuth.UserName = cSession.UserName
                oCalritroAuth.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = oCalritroAuth

                ' mdsLookups is recreated before the call, so after a failed call it holds no
                ' tables.
                mdsLookups = New DataSet
                mdsLookups.Merge(Common.oWS.SalesAndConnectionSummaryLoadLookup(cSession.DealerCode))

            Catch ex As Web.Services.Protocols.SoapException
                ' Failures are matched on message text. Any other SOAP error shows its own message
                ' and ends the load.
                If ex.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf ex.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' This returns normally, so the Load handler still goes on to BindLookups.
                Exit Sub
            Catch ex As Exception
                ' Non-SOAP errors go to the outer Catch, which shows them without stopping the
                ' Load handler.
                Throw ex
            End Try
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub BindLookups()
        Try
            ' Rows are inserted into a copy, so the table in mdsLookups stays as the service
            ' returned it.
            Dim oSelectTable As DataTable = mdsLookups.Tables("tblNetwork").Copy
            Dim row As DataRow
            row = oSelectTable.NewRow()
            ' NetworkID 0 is the "All" entry; it goes in at index 0 and is selected below.
            row("NetworkID") = 0
            row("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            oSelectTable.Rows.InsertAt(row, 0)

            Dim ShowNetwork As Boolean = False

            ' Setting 115 is read only if present. When the setting is missing or its value
            ' converts to False, an "Other" entry with NetworkID -1 is appended.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=115").Length > 0 Then
                ShowNetwork = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=115")(0)("Value"))
            End If


            If Not ShowNetwork Then
                row = oSelectTable.NewRow()
                row("NetworkID") = -1
                row("Name") = "Other"
                ' Inserting at the current row count places "Other" after every network.
                oSelectTable.Rows.InsertAt(row, oSelectTable.Rows.Count)
            End If

            With cmbNetwork
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .DataSource = oSelectTable.DefaultView
                .SelectedValue = 0
            End With

            oSelectTable = mdsLookups.Tables("tblEmployee").Copy

            With cmbEmployee
                .DisplayMember = "FullName"
                .ValueMember = "employeeID"
                .DataSource = oSelectTable
                ' Preselects the employee whose employeeID is 1.
                .SelectedValue = 1
            End With

            ' Setting SelectedItem raises cbPeriod_SelectedIndexChanged, which sets the date
            ' pickers for "Today". The items are appended, which relies on BindLookups running
            ' once per form.
            cbPeriod.Items.AddRange(New Object() {"Today", "Yesterday", "This Month", "Specified range"})
            cbPeriod.SelectedItem = "Today"

            ' Selecting "Summary" raises cmbView_SelectedIndexChanged with index 0, which hides
            ' both filter combos and their labels.
            cmbView.Items.AddRange(New Object() {"Summary", "Network Breakdown", "Employee Breakdown"})
            cmbView.SelectedItem = "Summary"
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub BindAndFormatGrid()
        Try
            ' Binds the table's DefaultView, so the grid reflects the table in the newest
            ' mdsDetails.
            Dim dv As DataView = mdsDetails.Tables("tblSalesAndConnectionSummary").DefaultView
            With dv
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With
            dgvResults.DataSource = dv

            Dim PcColor As Color = Nothing

            Dim ACS As New DataGridViewCellStyle
            Dim ECS As New DataGridViewCellStyle
            Dim NCS As New DataGridViewCellStyle

            With NCS
                .WrapMode = DataGridViewTriState.True
                .Font = New Font("Tahoma", 10, FontStyle.Bold)
            End With

            With ECS
                .WrapMode = DataGridViewTriState.True
                .Font = New Font("Tahoma", 8, FontStyle.Bold)
            End With

            ' Styles are applied after binding, when the rows exist. Level 2 rows get 8pt bold
            ' Tahoma and level 3 rows get 10pt bold Tahoma. Level 1 and any other value keep the
            ' grid default.
            For Each dr As DataGridViewRow In dgvResults.Rows
                Select Case dr.Cells("DisplayLevel").Value
                    Case 1
                    Case 2
                        dr.DefaultCellStyle = ECS
                    Case 3
                        dr.DefaultCellStyle = NCS
                End Select
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' CreateGridStyle runs before any binding so the fixed columns exist. LoadLookups must run
    ''' before BindLookups, which reads mdsLookups.
    ''' </summary>
    Private Sub frmSalesAndConnectionSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            CreateGridStyle()
            LoadLookups()
            BindLookups()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The interval is in minutes; for example, "5" gives 5 * 1000 * 60 = 300000 ms. Values of
    ''' 35792 or more exceed the Integer range of Interval and throw. That error is caught below
    ''' after the timer has already been disabled, so the timer stays off.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Try
                If txtRefreshInterval.Text.Trim = "" Then
                    MessageBox.Show("Please enter refresh interval.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtRefreshInterval.Focus()
                    Return
                ElseIf txtRefreshInterval.Text.Trim = 0 Then
                    MessageBox.Show("Please enter refresh interval.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtRefreshInterval.Focus()
                    Return
                Else
                    ' Disabling and then enabling restarts the countdown from the full interval
                    ' after each search.
                    tmRefresh.Enabled = False
                    tmRefresh.Interval = txtRefreshInterval.Text * 1000 * 60
                    tmRefresh.Enabled = True

                End If

                Me.Cursor = Cursors.WaitCursor

                mdsDetails = New DataSet
                ' The view index (0, 1 or 2) is sent together with the network and employee
                ' values, including those of a combo the view hides.
                mdsDetails.Merge(Common.oWS.SalesAndConnectionSummary(cmbView.SelectedIndex, _
                                                                      cmbNetwork.SelectedValue, cmbEmployee.SelectedValue, dtpFrom.Value, dtpTo.Value, cSession.LogedInEmployeeID, cSession.DealerCode))

                BindAndFormatGrid()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            ' The Finally block also runs on the early Returns, so the cursor is always restored.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtRefreshInterval_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefreshInterval.KeyPress
        Try
            ' Keys other than digits and backspace (code 8) are swallowed.
            e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tmRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmRefresh.Tick
        Try
            ' Going through the button repeats the interval check and timer restart. Errors are
            ' already shown inside btnSearch_Click.
            btnSearch.PerformClick()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cbPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPeriod.SelectedIndexChanged
        Try
            ' The pickers are disabled and reset to today first, so only "Specified range" leaves
            ' them editable.
            dtpFrom.Enabled = False
            dtpTo.Enabled = False
            dtpFrom.Value = Date.Now.Date
            dtpTo.Value = Date.Now.Date

            Select Case cbPeriod.SelectedIndex
                Case 0
                    dtpFrom.Value = Date.Now.Date
                    dtpTo.Value = Date.Now.Date
                Case 1
                    dtpFrom.Value = Date.Now.Date.AddDays(-1)
                    dtpTo.Value = Date.Now.Date.AddDays(-1)
                Case 2
                    ' Subtracting (day - 1) days gives the first of the month; on the 17th,
                    ' AddDays(-16) yields the 1st.
                    dtpFrom.Value = Date.Now.Date.AddDays(-(Date.Now.Day - 1))
                    dtpTo.Value = Date.Now.Date
                Case 3
                    dtpFrom.Enabled = True
                    dtpTo.Enabled = True
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbView.SelectedIndexChanged
        Try
            ' Index 1 shows only the network filter, index 2 only the employee filter, and index 0
            ' hides both.
            Select Case cmbView.SelectedIndex
                Case 0
                    cmbNetwork.Visible = False
                    cmbEmployee.Visible = False
                    lblNetwork.Visible = False
                    lblEmployee.Visible = False
                Case 1
                    cmbNetwork.Visible = True
                    cmbEmployee.Visible = False
                    lblNetwork.Visible = True
                    lblEmployee.Visible = False
                Case 2
                    cmbNetwork.Visible = False
                    cmbEmployee.Visible = True
                    lblNetwork.Visible = False
                    lblEmployee.Visible = True
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
