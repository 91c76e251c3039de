' Builds and saves a stock take request. Active sites and departments are loaded from the web
' service, and a grid pairs each chosen site with one user. Department coverage is full or
' partial, and recurring requests get a schedule from a separate dialog. On Generate, Validate
' checks the controls, GetData turns them into new rows of a freshly fetched dataset, and Save
' sends those rows with the job dataset. Generate-and-run then asks for the job's status and
' starts the schedule only when no status comes back. Load must run LoadLookUp first, since the
' grid columns and department list read its datasets.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Public Class frmStockTakeRequest
    Inherits callarel.frmBase
    ''' <summary>
    ''' dsSite backs the site combo column, dsDepartment the checked department list, and dsEmployee
    ''' is refetched each time a site is picked, to fill that row's user cell.
    ''' </summary>
    Private dsSite, dsEmployee, dsDepartment As DataSet
    ''' <summary>
    ''' The schedule returned by the plan dialog. Save sends it, and SaveAndRun reads the
    ''' ScheduleName of the first row of its tblJob table.
    ''' </summary>
    Private dsJob As DataSet
    Private siteComboBox As ComboBox
    Private dsStockTakeRequest As DataSet
    ''' <summary>
    ''' Last site ID parsed from the editing combo. It is kept between events and feeds the
    ''' duplicate check and the employee lookup.
    ''' </summary>
    Private iSiteID As Integer = 0
    Private Const strJobTable As String = "tblJob"
    ''' <summary>
    ''' Both columns are combos. The site column is bound to the sorted site view, showing Name and
    ''' storing SiteID. The user column has no list here, because each user cell gets its own list
    ''' when a site is picked. AllowUserToAddRows leaves a blank trailing row in the grid, which
    ''' Validate and the site handler count on.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            Call mCommon.GridStyling(dgvSiteUser)
            dgvSiteUser.AllowUserToAddRows = True
            dgvSiteUser.AllowUserToDeleteRows = True
            dgvSiteUser.AutoGenerateColumns = False
            dgvSiteUser.MultiSelect = False
            dgvSiteUser.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvSiteUser.AllowUserToResizeColumns = True
            dgvSiteUser.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvSiteUser.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Site", "Site", 188, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, dsSite.Tables("tblSite").DefaultView, "Name", "SiteID", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("User", "User", 188, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Failures are shown but not rethrown. The load handler therefore carries on, and the later
    ''' steps report their own errors if a dataset is still Nothing.
    ''' </summary>
    Private Sub LoadLookUp()
        Try
            dsSite = Common.oWS.ActiveSiteList(0, Calritro.View.Common.cSession.DealerCode)
            dsDepartment = Common.oWS.DepartmentList(False, Calritro.View.Common.cSession.DealerCode)
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Starts disabled with every department checked, matching the Full request type that
    ''' InitialSettings selects.
    ''' </summary>
    Private Sub BindDepartment()
        Try
            Dim index As Integer
            clbDepartment.CheckOnClick = True
            ' The sort is set on the same DefaultView that becomes the DataSource, so the list
            ' shows departments by name.
            With dsDepartment.Tables(0).DefaultView
                .Sort = "Name"
                clbDepartment.DataSource = dsDepartment.Tables(0).DefaultView
            End With
            clbDepartment.DisplayMember = "Name"
            clbDepartment.ValueMember = "DepartmentID"
            clbDepartment.Enabled = False

            ' Checking has to come after binding, because the items only exist once DataSource is
            ' set.
            For index = 0 To clbDepartment.Items.Count - 1
                clbDepartment.SetItemChecked(index, True)
            Next

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Setting these radios raises their CheckedChanged handlers. Load calls this before
    ''' BindDepartment, so the Full handler finds no items to check, and BindDepartment checks them
    ''' itself. Checking rdAdHoc disables scheduling and run-now.
    ''' </summary>
    Private Sub InitialSettings()
        rbRequestTypeFull.Checked = True
        rdAdHoc.Checked = True
        Me.MaximizeBox = False
    End Sub
    ''' <summary>
    ''' Refetches the request dataset on every call, so calling Save twice never stacks rows. Adds
    ''' one header row, one site-user row per fully filled grid row and one department row per
    ''' checked item. Dates go in as short date strings in the current culture. Errors are rethrown
    ''' to the menu handlers.
    ''' </summary>
    Private Sub GetData()
        Try
            Dim drStockTakeRequest, drStockTakeRequestSiteUser, drStockTakeRequestDepartment As DataRow
            Dim drvStockTakeRequestDepartment As DataRowView
            Dim dgr As DataGridViewRow

            dsStockTakeRequest = Common.oWS.StockTakeRequestList(-1, Calritro.View.Common.cSession.DealerCode)
            drStockTakeRequest = dsStockTakeRequest.Tables("tblStockTakeRequest").NewRow
            drStockTakeRequest("bRecurring") = rbRecurring.Checked
            drStockTakeRequest("bAdhoc") = rdAdHoc.Checked
            drStockTakeRequest("bPartialRequest") = rbRequestTypePartial.Checked
            drStockTakeRequest("CreatedDate") = Date.Now.ToShortDateString
            drStockTakeRequest("UpdatedDate") = DBNull.Value
            drStockTakeRequest("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drStockTakeRequest("UpdatedEmployeeID") = DBNull.Value
            dsStockTakeRequest.Tables("tblStockTakeRequest").Rows.Add(drStockTakeRequest)
            For Each dgr In Me.dgvSiteUser.Rows
                drStockTakeRequestSiteUser = dsStockTakeRequest.Tables("tblStockTakeRequestSiteUser").NewRow
                ' Skips the blank trailing row and any row lacking a site or a user. Validate has
                ' already rejected rows with a site but no user.
                If Not dgr.Cells(0).Value Is Nothing AndAlso Not dgr.Cells(1).Value Is Nothing Then
                    ' CellID turns whatever the combo cell holds into the ID from its list.
                    drStockTakeRequestSiteUser("SiteID") = CellID(dgr.Cells(0))
                    drStockTakeRequestSiteUser("UserID") = CellID(dgr.Cells(1))
                    drStockTakeRequestSiteUser("CreatedDate") = Date.Now.ToShortDateString
                    drStockTakeRequestSiteUser("UpdatedDate") = DBNull.Value
                    drStockTakeRequestSiteUser("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    drStockTakeRequestSiteUser("UpdatedEmployeeID") = DBNull.Value
                    dsStockTakeRequest.Tables("tblStockTakeRequestSiteUser").Rows.Add(drStockTakeRequestSiteUser)
                End If
            Next
            ' The list is bound to a DataView, so each checked item is a DataRowView. Its
            ' DepartmentID is parsed from the field named by ValueMember.
            For Each drvStockTakeRequestDepartment In Me.clbDepartment.CheckedItems
                drStockTakeRequestDepartment = dsStockTakeRequest.Tables("tblStockTakeRequestDepartment").NewRow
                drStockTakeRequestDepartment("DepartmentID") = Integer.Parse(drvStockTakeRequestDepartment(Me.clbDepartment.ValueMember))
                drStockTakeRequestDepartment("CreatedDate") = Date.Now.ToShortDateString
                drStockTakeRequestDepartment("UpdatedDate") = DBNull.Value
                drStockTakeRequestDepartment("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drStockTakeRequestDepartment("UpdatedEmployeeID") = DBNull.Value
                dsStockTakeRequest.Tables("tblStockTakeRequestDepartment").Rows.Add(drStockTakeRequestDepartment)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Fetches a job dataset only when none is held or its first table has no rows, so a schedule
    ''' picked in the dialog is kept.
    ''' </summary>
    Private Sub JobList()
        Try
            If dsJob Is Nothing OrElse dsJob.Tables(0).Rows.Count = 0 Then
                dsJob = Nothing
                dsJob = Common.oWS.StockTakeRequestJobList(3, Calritro.View.Common.cSession.DealerCode)
            End If
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' GetChanges limits what is sent to rows with pending changes, such as those GetData just
    ''' added.
    ''' </summary>
    Private Sub Save()
        Try
            GetData()
            Common.oWS.StockTakeRequestSave(dsStockTakeRequest.GetChanges, dsJob, Calritro.View.Common.cSession.DealerCode)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Saves first, then looks the schedule up by the ScheduleName in the first job row. An empty
    ''' or null status leads to StartJobSchedule. Otherwise a notice is shown and the method returns
    ''' without starting, but the save has already happened, so the caller still reports success.
    ''' The run-now item is enabled only for recurring requests, and Validate requires job rows for
    ''' those.
    ''' </summary>
    Private Sub SaveAndRun()
        Try
            Save()
            Dim sStatus As String
            sStatus = Common.oWS.GetJobStatus(dsJob.Tables(strJobTable).Rows(0)("ScheduleName").ToString, Calritro.View.Common.cSession.DealerCode)
            If String.IsNullOrEmpty(sStatus) Then
                Common.oWS.StartJobSchedule(dsJob.Tables(strJobTable).Rows(0)("ScheduleName").ToString, Calritro.View.Common.cSession.DealerCode)
            Else
                MessageBox.Show("This job is runing now.please wait for a moment", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' EndEdit commits any open combo edit, so the cell values read below are current. If an
    ''' exception is caught, the message is shown and the function ends with Boolean's default,
    ''' False.
    ''' </summary>
    Private Function Validate() As Boolean
        Try
            dgvSiteUser.EndEdit()
            ' Only recurring requests need a schedule. Ad hoc requests pass here even with no job.
            If rbRecurring.Checked Then
                If dsJob Is Nothing OrElse dsJob.Tables(strJobTable).Rows.Count = 0 Then
                    MessageBox.Show("Select a stock take request plan.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If
            If clbDepartment.CheckedItems.Count = 0 Then
                MessageBox.Show("Select a department.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' The blank trailing row is always counted. For example, one site-user pair gives a
            ' count of 2, so a count of 1 means no site was entered.
            If (dgvSiteUser.Rows.Count = 1) Then
                MessageBox.Show("Select a site and a user.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Dim dgr As DataGridViewRow
            ' The trailing row has no site, so only real rows can fail this check.
            For Each dgr In dgvSiteUser.Rows
                If Not dgr.Cells(0).Value Is Nothing Then
                    If dgr.Cells(1).Value Is Nothing Then
                        MessageBox.Show("Select a user for site " + dgr.Cells(0).FormattedValue.ToString + ".", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function ValidateDgvSiteUser() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' Shows the plan dialog modally and takes its Job dataset however the dialog was closed. The
    ''' summary label is cleared when the job table is empty. The dialog is disposed only after its
    ''' properties have been read.
    ''' </summary>
    Private Sub btnSchedule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSchedule.Click
        Try
            Dim sp As New frmProspectMaintenancePlan
            sp.CalritroOwner = Me
            sp.ShowDialog()
            dsJob = sp.Job
            If dsJob.Tables(strJobTable).Rows.Count = 0 Then
                lblSummary.Text = ""
            Else
                lblSummary.Text = sp.Summery
            End If
            sp.Dispose()
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' The order matters. The lookups must exist before the site column and department list bind to
    ''' them, and InitialSettings runs before the departments are bound.
    ''' </summary>
    Private Sub frmStockTakeRequest_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            Call LoadLookUp()
            Call CreateGridColumnStyle()
            Call InitialSettings()
            Call BindDepartment()
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub dgvSiteUser_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvSiteUser.DataError
    End Sub
    ''' <summary>
    ''' Schedule and run-now are offered only for recurring requests. rdAdHoc's handler sets the
    ''' same controls the other way.
    ''' </summary>
    Private Sub rbRecurring_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRecurring.CheckedChanged
        Try
            If rbRecurring.Checked Then
                btnSchedule.Enabled = True
                tsmiGenerateAndRunNow.Enabled = True
            Else
                btnSchedule.Enabled = False
                tsmiGenerateAndRunNow.Enabled = False
            End If
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Only this handler acts, since it fires both when Full becomes checked and when it loses its
    ''' check to Partial. Full checks every department and locks the list. Partial clears every
    ''' check and unlocks it, so the user picks departments.
    ''' </summary>
    Private Sub rbRequestTypeFull_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbRequestTypeFull.CheckedChanged
        Try
            Dim index As Integer
            If rbRequestTypeFull.Checked Then
                clbDepartment.Enabled = False
                For index = 0 To clbDepartment.Items.Count - 1
                    clbDepartment.SetItemChecked(index, True)
                Next
            ElseIf rbRequestTypePartial.Checked Then
                clbDepartment.Enabled = True
                For index = 0 To clbDepartment.Items.Count - 1
                    clbDepartment.SetItemChecked(index, False)
                Next
            End If
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub rbRequestTypePartial_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRequestTypePartial.CheckedChanged
    End Sub
    Private Sub rdAdHoc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdAdHoc.CheckedChanged
        Try

            If rdAdHoc.Checked Then
                btnSchedule.Enabled = False
                tsmiGenerateAndRunNow.Enabled = False
            Else
                btnSchedule.Enabled = True
                tsmiGenerateAndRunNow.Enabled = True
            End If
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' The grid reuses its editing combo, so the handler is removed before it is added. Otherwise
    ''' each edit would attach it one more time, and a single pick would run the site logic
    ''' repeatedly.
    ''' </summary>
    Private Sub dgvSiteUser_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvSiteUser.EditingControlShowing
        Try
            If dgvSiteUser.CurrentCell.ColumnIndex = 0 Then
                Dim editCombo As ComboBox = TryCast(e.Control, ComboBox)
                If (editCombo IsNot Nothing) Then
                    RemoveHandler editCombo.SelectedIndexChanged, New EventHandler(AddressOf cb_SelectedIndexChanged)
                    AddHandler editCombo.SelectedIndexChanged, New EventHandler(AddressOf cb_SelectedIndexChanged)
                End If
            End If
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Runs on each site pick in the site column. It rejects duplicate sites, then loads the chosen
    ''' site's employees into that row's user cell. A pick that finds the site already used, or a
    ''' site with no users, resets the combo to no selection.
    ''' </summary>
    Private Sub cb_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim siteSame As Boolean = True
            If dgvSiteUser.CurrentCell.ColumnIndex = 0 Then
                Dim combo As ComboBox = CType(sender, ComboBox)
                If Not combo.SelectedValue Is Nothing Then
                    ' During binding, SelectedValue can still be the row view itself rather than
                    ' an ID, so such transient values are ignored.
                    If combo.SelectedValue.ToString <> "System.Data.DataRowView" Then
                        If Integer.TryParse(combo.SelectedValue, iSiteID) Then
                            iSiteID = CInt(combo.SelectedValue)
                            ' This branch is for rows above the blank trailing row. For example,
                            ' with two filled rows plus the trailing row (count 3), row indexes 0
                            ' and 1 are handled here. The old user is cleared because it belonged
                            ' to the previous site.
                            If dgvSiteUser.CurrentCell.RowIndex < dgvSiteUser.Rows.Count - 1 Then
                                dgvSiteUser.CurrentRow.Cells(1).Value = Nothing
                                Dim dgr As DataGridViewRow
                                For Each dgr In dgvSiteUser.Rows
                                    If dgr IsNot dgvSiteUser.CurrentRow Then
                                        ' Other rows are compared by ID, so a repeated site is
                                        ' refused before any employee lookup is made.
                                        If iSiteID = CellID(dgr.Cells(0)) Then
                                            Call mCommon.MsgBox("You have already selected this site.", MsgBoxStyle.Information, "calritro connect")
                                            combo.SelectedIndex = -1
                                            Exit Sub
                                        End If
                                    End If
                                Next
                                siteSame = False
                            End If
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If

                ' siteSame stays True when editing the trailing row or when the value fails to
                ' parse. In that case every row is checked against the site, and every row other
                ' than the current one must already have a user before another site is started.
                If siteSame Then
                    Dim dgr As DataGridViewRow
                    For Each dgr In dgvSiteUser.Rows
                        If iSiteID = CellID(dgr.Cells(0)) Then
                            Call mCommon.MsgBox("You have already selected this site.", MsgBoxStyle.Information, "calritro connect")
                            combo.SelectedIndex = -1
                            Exit Sub
                        End If
                    Next
                    For Each dgr In dgvSiteUser.Rows
                        If dgr.Cells(1).Value Is Nothing AndAlso Not dgr.Cells(0) Is Me.dgvSiteUser.CurrentCell Then
                            Call mCommon.MsgBox("Select a user for the site.", MsgBoxStyle.Information, "calritro connect")
                            dgr.Cells(1).Selected = True
                            Exit Sub
                        End If
                    Next
                End If
                ' The list is bound to this row's user cell only, so rows for different sites
                ' offer different users. CellID later maps a user name back through this same cell
                ' source.
                dsEmployee = Common.oWS.EmployeeList(iSiteID, Calritro.View.Common.cSession.DealerCode)
                If dsEmployee.Tables(0).Rows.Count = 0 Then
                    Call mCommon.MsgBox("There are no users for the selected site.", MsgBoxStyle.Information, "calritro connect")
                    combo.SelectedIndex = -1
                    Exit Sub
                Else
                    Dim cbcUser As DataGridViewComboBoxCell = TryCast(dgvSiteUser.CurrentRow.Cells(1), DataGridViewComboBoxCell)
                    cbcUser.DataSource = dsEmployee.Tables(0)
                    cbcUser.ValueMember = "EmployeeID"
                    cbcUser.DisplayMember = "UserName"
                End If
            End If
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub dgvSiteUser_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSiteUser.CellClick
        Try
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Validates, saves and closes. A save error is shown and the form stays open, so nothing is
    ''' lost. tsmiGenerate does the same from the menu.
    ''' </summary>
    Private Sub tssbGenerate_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tssbGenerate.ButtonClick
        Try
            If Not Validate() Then Exit Sub
            Save()
            MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub tsmiGenerate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiGenerate.Click
        Try
            If Not Validate() Then Exit Sub
            Save()
            MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Same as Generate but goes through SaveAndRun. When the job is already running, the user sees
    ''' the running notice and then the saved notice.
    ''' </summary>
    Private Sub tsmiGenerateAndRunNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiGenerateAndRunNow.Click
        Try
            If Not Validate() Then Exit Sub
            SaveAndRun()
            MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub dgvSiteUser_CellEndEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSiteUser.CellEndEdit

    End Sub
    ''' <summary>
    ''' The ID a site or user cell holds. Under Mono a combo cell keeps the name shown as its
    ''' value: the ID of that name in its list (the site column's, or the user cell's own) is
    ''' given, as .NET's combo cell holds it.
    ''' </summary>
    Private Function CellID(ByVal cell As DataGridViewCell) As Object
        Dim cbc As DataGridViewComboBoxCell = CType(cell, DataGridViewComboBoxCell)
        ' Numeric IDs held directly by the cell are returned unchanged.
        If Not TypeOf cbc.Value Is String Then Return cbc.Value
        Dim col As DataGridViewComboBoxColumn = CType(cbc.OwningColumn, DataGridViewComboBoxColumn)
        ' User cells carry their own DataSource from the site handler, while site cells fall back
        ' to the column's site view. A DataTable source is searched through its DefaultView.
        Dim oSource As Object = If(cbc.DataSource, col.DataSource)
        Dim dv As DataView = If(TypeOf oSource Is DataTable, CType(oSource, DataTable).DefaultView, CType(oSource, DataView))
        For Each drv As DataRowView In dv
            ' The match uses the cell's own display and value members, or the column's when the
            ' cell's are empty. For example, a site cell holding the string North finds the row
            ' whose Name is North and returns its SiteID. Option Compare Text makes this
            ' comparison case-insensitive.
            If drv(If(cbc.DisplayMember = "", col.DisplayMember, cbc.DisplayMember)).ToString = cbc.Value Then Return drv(If(cbc.ValueMember = "", col.ValueMember, cbc.ValueMember))
        Next
        ' With no matching row, the original string is returned as it is.
        Return cbc.Value
    End Function
End Class
