' Shapes the employee target grid, copies its values back into per-month employee target rows
' before a save, runs the form's load sequence, and routes site-grid clicks and right-clicks to
' target dialogs. Two datasets are shared: mdsEmployeeDataGridView holds one grid row per owner
' and target type, with twelve month columns, and mdsEmployeeTarget holds one row per employee per
' month. The save routine converts the first shape into the second. The load handler fills the
' company grid, then the site grid, then the employee grid. It sets mbLoading for the whole
' sequence. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Partial Public Class frmTarget
    Inherits frmBase

#Region " Employee Target "

    ''' <summary>
    ''' Calls ApplyWorkigDays once per grid row, so an owner with both a gross and a connection row
    ''' is passed twice.
    ''' </summary>
    Private Sub ApplyEmployeelevelDays()
        For Each r As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Rows
            ApplyWorkigDays(1, r("OwnerID"))
        Next
    End Sub

    ''' <summary>
    ''' Styling comes before binding. Binding to DefaultView means any sort or row filter set on
    ''' that view is what the grid shows.
    ''' </summary>
    Private Sub BindEmployeeDataGridView()
        mCommon.GridStyling2(dgvEmployee)
        ' With AutoGenerateColumns off, only the columns created in CreateEmployeeGridColumnStyle
        ' appear, so table columns such as DaysJan stay hidden while remaining in the data.
        dgvEmployee.DataSource = mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").DefaultView
    End Sub

    Private Sub CreateEmployeeGridColumnStyle()
        Try
            ' Column order gives fixed indexes: Total is 0, Jan to Dec are 1 to 12, Link is 13 and
            ' TargetType is 14.
            dgvEmployee.AutoGenerateColumns = False
            dgvEmployee.EnableHeadersVisualStyles = False
            dgvEmployee.RowHeadersVisible = True
            dgvEmployee.ScrollBars = ScrollBars.Both
            dgvEmployee.AllowUserToAddRows = False
            With dgvEmployee.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Total", "Total", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Jan", "Jan", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Feb", "Feb", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Mar", "Mar", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Apr", "Apr", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("May", "May", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Jun", "Jun", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Jul", "Jul", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Aug", "Aug", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Sep", "Sep", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Oct", "Oct", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Nov", "Nov", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Dec", "Dec", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("", "Link", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                ' FormatEmployeeHeaderRows reads this column by the name TargetType, so renaming
                ' it breaks the header labels and formats.
                .Add(AddDataGridViewColumn("", "TargetType", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))
            End With
            ' The wide row header leaves room for labels such as a first name followed by "
            ' (Connection)".
            dgvEmployee.RowHeadersWidth = 150

            ' Runs after the columns exist because it reads the TargetType cell of every row. Any
            ' exception it raises is reported by the catch below.
            FormatEmployeeHeaderRows()
            dgvEmployee.Refresh()
            dgvEmployee.Select()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' First pass: rows whose TargetType is 1 get a currency format with no decimals. For example,
    ''' 1234.6 shows as the session currency symbol followed by 1235.
    ''' </summary>
    Private Sub FormatEmployeeHeaderRows()
        For rowIndex As Integer = 0 To dgvEmployee.Rows.Count - 1
            If dgvEmployee.Rows(rowIndex).Cells("TargetType").Value = 1 Then 'gross
                dgvEmployee.Rows(rowIndex).DefaultCellStyle.Format = Calritro.View.Common.cSession.CurrencySymbol + "#0"
            End If
        Next


        ' Second pass labels row headers in pairs. Each new employee met in the filtered target
        ' rows takes the next two grid rows: the first becomes "Name (GP)" and the second "Name
        ' (Connection)", each only if its TargetType matches.
        Dim lastOwnerID As Integer
        Dim iRowIndex As Integer
        Dim OwnerID As Integer
        ' The loop assumes rows for one employee are adjacent and in the same order as the grid
        ' pairs. For example, employees 5, 5, 7 label grid rows 0 and 1 for 5, then rows 2 and 3
        ' for 7.
        For Each drEmployee As DataRow In mdsEmployeeTarget.Tables("tblEmployeeTarget").Select("EmpTargetID=0")
            OwnerID = drEmployee.Item("EmployeeID")
            ' lastOwnerID starts at 0, so a first employee whose ID is 0 is never labeled and does
            ' not advance the row index.
            If OwnerID <> lastOwnerID Then
                If dgvEmployee.Rows(iRowIndex).Cells("TargetType").Value = 1 Then dgvEmployee.Rows(iRowIndex).HeaderCell.Value = drEmployee.Item("FirstName") & " (GP)"
                ' Reads the row after the pair's first row. The grid must therefore hold two rows
                ' for every distinct employee, or the index runs past the last row and throws.
                If dgvEmployee.Rows(iRowIndex + 1).Cells("TargetType").Value = 2 Then dgvEmployee.Rows(iRowIndex + 1).HeaderCell.Value = drEmployee.Item("FirstName") & " (Connection)"

                lastOwnerID = OwnerID
                iRowIndex = iRowIndex + 2
            End If
        Next
    End Sub

#End Region

#Region " Save "

    ''' <summary>
    ''' Works in four phases over mdsEmployeeTarget. First it pads each gross owner to twelve rows,
    ''' then it gives every padding row a missing month, then it writes gross values, then it writes
    ''' connection values. The later phases index Select(...)(0) directly, so they depend on the
    ''' first two having produced a row for every owner and month 1 to 12.
    ''' </summary>
    Private Sub CreateEmployeeTargetDataSet_for_Save(ByVal iYear As Integer)
        Try
            '**Add in case the employee has less than 12 working months
            'Need a loop to add data in mdsEmployeeTarget.Tables("tblEmployeeTarget") in case the ODP has been changed
            Dim dr As DataRow

            ' Only TargetType 1 rows drive the padding. An owner that has just a connection row
            ' gets no month rows, and the connection phase then throws when it finds none.
            For Each r As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & 1)
                Dim iOwnerID As Integer = r("OwnerID")

                ' For example, an employee with 9 stored month rows gets 12 - 9 = 3 new rows, each
                ' with Month -1 and the given year.
                Dim iRecCount As Integer = (mdsEmployeeTarget.Tables("tblEmployeeTarget").Select("[Month] > 0 and EmployeeID =" & iOwnerID)).Length
                If iRecCount < 12 Then
                    For iLoopCount As Integer = 0 To 12 - iRecCount - 1
                        dr = mdsEmployeeTarget.Tables("tblEmployeeTarget").NewRow
                        dr.Item("Month") = -1
                        dr.Item("Year") = iYear
                        dr.Item("EmployeeID") = iOwnerID
                        mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows.Add(dr)
                    Next
                End If
            Next

            'Need Loop to create a default dataset before the updation otherwise in case of a month is missing - dataset row count will be less and hence in updation problem 
            For Each r As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & 1)
                Dim iOwnerID As Integer = r("OwnerID")
                For iMonth As Integer = 1 To 12
                    ' For each month with no row for this owner, it claims the first Month -1 row
                    ' left in the table and gives it that month. Each claim removes one row from
                    ' the pool for later lookups.
                    If mdsEmployeeTarget.Tables("tblEmployeeTarget").Select("EmployeeID=" & iOwnerID & " and [Month]=" & iMonth).Length = 0 Then
                        ' If no Month -1 row remains, indexing the empty result throws, and the
                        ' catch shows the message without finishing the later phases.
                        dr = mdsEmployeeTarget.Tables("tblEmployeeTarget").Select("[Month]=" & -1)(0)
                        dr.Item("Month") = iMonth
                    End If
                Next
            Next
            'Gross Values

            For Each rGrid As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & 1)
                Dim iOwnerID As Integer = rGrid("OwnerID")
                For iMonth As Integer = 1 To 12
                    ' Every gross month row for the owner receives the same TotalTarget. Amount
                    ' and NoOfDays then come from that month's columns, for example month 3 takes
                    ' Mar and DaysMar.
                    dr = mdsEmployeeTarget.Tables("tblEmployeeTarget").Select("EmployeeID=" & iOwnerID & " and [Month]=" & iMonth)(0)
                    dr.Item("TotalTarget") = rGrid("Total")

                    Select Case iMonth
                        Case 1
                            dr.Item("Amount") = rGrid("Jan")
                            dr.Item("NoOfDays") = rGrid("DaysJan")
                        Case 2
                            dr.Item("Amount") = rGrid("Feb")
                            dr.Item("NoOfDays") = rGrid("DaysFeb")
                        Case 3
                            dr.Item("Amount") = rGrid("Mar")
                            dr.Item("NoOfDays") = rGrid("DaysMar")
                        Case 4
                            dr.Item("Amount") = rGrid("Apr")
                            dr.Item("NoOfDays") = rGrid("DaysApr")
                        Case 5
                            dr.Item("Amount") = rGrid("May")
                            dr.Item("NoOfDays") = rGrid("DaysMay")
                        Case 6
                            dr.Item("Amount") = rGrid("Jun")
                            dr.Item("NoOfDays") = rGrid("DaysJun")
                        Case 7
                            dr.Item("Amount") = rGrid("Jul")
                            dr.Item("NoOfDays") = rGrid("DaysJul")
                        Case 8
                            dr.Item("Amount") = rGrid("Aug")
                            dr.Item("NoOfDays") = rGrid("DaysAug")
                        Case 9
                            dr.Item("Amount") = rGrid("Sep")
                            dr.Item("NoOfDays") = rGrid("DaysSep")
                        Case 10
                            dr.Item("Amount") = rGrid("Oct")
                            dr.Item("NoOfDays") = rGrid("DaysOct")
                        Case 11
                            dr.Item("Amount") = rGrid("Nov")
                            dr.Item("NoOfDays") = rGrid("DaysNov")
                        Case 12
                            dr.Item("Amount") = rGrid("Dec")
                            dr.Item("NoOfDays") = rGrid("DaysDec")
                    End Select
                Next
            Next

            'Connection Values
            For Each rGrid As DataRow In mdsEmployeeDataGridView.Tables("tblEmployeeTargetGrid").Select("TargetType =" & 2)
                Dim iOwnerID As Integer = rGrid("OwnerID")
                For iMonth As Integer = 1 To 12
                    ' Connection values go onto the same per-month rows the gross phase filled,
                    ' matched by EmployeeID and month. Amount and NoOfDays are left as the gross
                    ' phase set them.
                    dr = mdsEmployeeTarget.Tables("tblEmployeeTarget").Select("EmployeeID=" & iOwnerID & " and [Month]=" & iMonth)(0)
                    dr.Item("TotalTargetConnection") = rGrid("Total")
                    Select Case iMonth
                        Case 1
                            dr.Item("TargetConnection") = rGrid("Jan")
                        Case 2
                            dr.Item("TargetConnection") = rGrid("Feb")
                        Case 3
                            dr.Item("TargetConnection") = rGrid("Mar")
                        Case 4
                            dr.Item("TargetConnection") = rGrid("Apr")
                        Case 5
                            dr.Item("TargetConnection") = rGrid("May")
                        Case 6
                            dr.Item("TargetConnection") = rGrid("Jun")
                        Case 7
                            dr.Item("TargetConnection") = rGrid("Jul")
                        Case 8
                            dr.Item("TargetConnection") = rGrid("Aug")
                        Case 9
                            dr.Item("TargetConnection") = rGrid("Sep")
                        Case 10
                            dr.Item("TargetConnection") = rGrid("Oct")
                        Case 11
                            dr.Item("TargetConnection") = rGrid("Nov")
                        Case 12
                            dr.Item("TargetConnection") = rGrid("Dec")
                    End Select
                Next
            Next


        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' mbLoading stays True until every step has run. The data loaders take Now.Year directly
    ''' rather than the year read from cmbYears.
    ''' </summary>
    Private Sub frmTarget_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText(GetResourceString("frmTarget_Text"), "")
            mbLoading = True
            ' FindString returns -1 when the current year is not listed, which leaves the combo
            ' with no selection.
            Me.cmbYears.SelectedIndex = Me.cmbYears.FindString(Now.Year.ToString)
            Me.cmbWorkingDays.SelectedIndex = 1
            miSelectedYear = Me.cmbYears.SelectedItem
            LoadChannelList()
            miSelectedChannel = Me.cmbChannel.SelectedValue
            LoadWorkingDaysList()
            ' The company steps run in order: load, populate the grid table, map days, then gross
            ' and connection targets, then bind, total and style. Each step fills data the next
            ' one reads.
            LoadCompanyChannelTarget(Now.Year, Me.cmbChannel.SelectedValue)
            PopulateCompanyTargetDataGridView()
            MapCompnayLevelDaysofTarget(Now.Year)
            MapCompnayLevelTarget(Now.Year)
            MapCompnayLevelConnectionTarget(Now.Year)
            BindCompanyDataGridView()
            CalculateCompanyLevelTotalTarget(Now.Year)
            CreateCompanyGridColumnStyle()
            SetCompanyLevelWorkingDays()

            ' Site targets are loaded with channel 0 but mapped with the selected channel.
            LoadSiteChannelTarget(Now.Year, 0)
            PopulateSiteTargetDataGridView()
            MapSiteLevelTarget(Now.Year, Me.cmbChannel.SelectedValue)
            CalculateSiteLevelTotalTarget()
            BindSiteDataGridView()
            CreateSiteGridColumnStyle()
            LoadEmployeeTarget(Now.Year)

            ' The employee grid is only populated, mapped, totalled and bound when at least one
            ' employee target row was loaded. Otherwise it keeps whatever source it had.
            If mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows.Count > 0 Then
                PopulateEmployeeTargetDataGridView()
                MapEmployeeLevelTarget(Now.Year)
                CalculateEmployeeLevelTotalTarget()
                BindEmployeeDataGridView()
            End If
            SetOptionButtons()

            SetGroupBoxDescription()

            mbLoading = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call Me.Close()

    End Sub

    ''' <summary>
    ''' Gets the CurrencyManager for the bound DataView, so Current is the data row behind the
    ''' grid's current position, which the dialogs receive.
    ''' </summary>
    Private Sub dgvSite_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSite.CellClick
        Try
            Dim oCurrencyManager As CurrencyManager = CType(Me.BindingContext(CType(Me.dgvSite.DataSource, DataView)), CurrencyManager)

            ' A new days form is built on every click and disposed right after, whether or not it
            ' was shown.
            Dim objForm As New frmTargetDays(mdsWorkingDays)

            ' Only column 13 opens the working-days dialog, and ShowDialog blocks until it closes.
            ' Clicks on the column header (RowIndex -1) do nothing.
            If e.ColumnIndex = 13 Then
                If e.RowIndex > -1 Then
                    objForm.ObjectTypeID = 4
                    objForm.OwnerID = CType(oCurrencyManager.Current, DataRowView).Item("OwnerID")
                    objForm.Year = miSelectedYear
                    objForm.TargetDay(CType(oCurrencyManager.Current, DataRowView).Row)
                    objForm.SetWorkingDays()
                    objForm.ShowDialog()
                End If
            End If
            objForm.Dispose()

            ' Columns 1 to 12 configure the shared advance-settings form without showing it, using
            ' the column index as the month number. Column 0 is ignored.
            If e.ColumnIndex > 0 And e.ColumnIndex < 13 Then
                If e.RowIndex > -1 Then
                    ofrmTargetAdvanceSettings.ObjectTypeID = 4
                    ofrmTargetAdvanceSettings.Month = e.ColumnIndex
                    ' Only the first word of the row header is kept. For example, "Alpha (GP)"
                    ' gives "Alpha", and a multi-word name keeps just its first word. An empty
                    ' header makes ToString throw, and the catch reports it.
                    ofrmTargetAdvanceSettings.OwnerName = dgvSite.Rows(e.RowIndex).HeaderCell.Value.ToString.Split(" ")(0)
                    ofrmTargetAdvanceSettings.Target(CType(oCurrencyManager.Current, DataRowView).Row)
                    ofrmTargetAdvanceSettings.TargetType = dgvSite.Rows(e.RowIndex).Cells("TargetType").Value
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

    ''' <summary>
    ''' Right-clicks on columns 0 to 12 of a data row get cmsMenu and the same advance-settings
    ''' setup as a left click. The setup has to run here because a right-click does not move the
    ''' current row on its own.
    ''' </summary>
    Private Sub dgvSite_CellContextMenuStripNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles dgvSite.CellContextMenuStripNeeded
        Try
            Dim oCurrencyManager As CurrencyManager = CType(Me.BindingContext(CType(Me.dgvSite.DataSource, DataView)), CurrencyManager)
            ' And evaluates all three conditions, which is harmless here because none of them can
            ' throw.
            If e.ColumnIndex < 13 And e.RowIndex >= 0 And e.ColumnIndex > -1 Then
                e.ContextMenuStrip = cmsMenu
                cmsMenu.Items.Item(0).Enabled = True
                If e.RowIndex > -1 Then
                    ' CurrentRow.Selected is cleared before CurrentCell moves, so it unselects the
                    ' previously current row. The clicked cell then becomes current, which moves
                    ' oCurrencyManager.Current to that row before Target reads it.
                    dgvSite.ClearSelection()
                    dgvSite.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True
                    dgvSite.CurrentRow.Selected = False
                    dgvSite.CurrentCell = dgvSite.Rows(e.RowIndex).Cells(e.ColumnIndex)
                    dgvSite.Refresh()
                    ofrmTargetAdvanceSettings.ObjectTypeID = 4
                    ofrmTargetAdvanceSettings.Month = e.ColumnIndex
                    ofrmTargetAdvanceSettings.OwnerName = dgvSite.Rows(e.RowIndex).HeaderCell.Value.ToString.Split(" ")(0)
                    ofrmTargetAdvanceSettings.Target(CType(oCurrencyManager.Current, DataRowView).Row)
                    ofrmTargetAdvanceSettings.TargetType = dgvSite.Rows(e.RowIndex).Cells("TargetType").Value
                End If
            End If

            ' Column 0 still gets the menu, but its first item is disabled, undoing the enable
            ' above. Month is still set to 0 for that cell.
            If e.ColumnIndex = 0 Then
                cmsMenu.Items.Item(0).Enabled = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
