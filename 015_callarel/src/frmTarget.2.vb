' Builds a company-level target grid: three rows (GP target, connection target, number of days) by
' twelve month columns. PopulateCompanyTargetDataGridView creates the table and zeroes every cell.
' The Map methods then copy monthly values for one year from mdsCompanyChannelTarget into those
' rows by fixed row index. CalculateCompanyLevelTotalTarget sums the year into the form's total
' fields and text boxes. BindCompanyDataGridView and CreateCompanyGridColumnStyle show the table;
' the three rows must exist before any Map call or header setup, since all of them index Rows(0)
' to Rows(2).
Partial Public Class frmTarget
    Inherits frmBase

#Region "Methods for populating dataset"
    ''' <summary>
    ''' Replaces mdsCompanyDataGridView with a new dataset, so any values mapped earlier are
    ''' dropped. Rows are added first and then filled through the table's Rows collection, so each
    ''' month cell starts at 0 instead of DBNull. A month with no source row therefore shows 0.
    ''' </summary>
    Private Sub PopulateCompanyTargetDataGridView()
        Dim drTarget As DataRow
        Dim drTargetConnection As DataRow
        Dim drNoOfDays As DataRow

        ' The table name "tblCompanyTarget" must match the name every other method here uses to
        ' look the table up.
        mdsCompanyDataGridView = CreateTargetDataSet(DataSetType.Company, "tblCompanyTarget")
        drTarget = mdsCompanyDataGridView.Tables("tblCompanyTarget").NewRow
        drTargetConnection = mdsCompanyDataGridView.Tables("tblCompanyTarget").NewRow
        drNoOfDays = mdsCompanyDataGridView.Tables("tblCompanyTarget").NewRow

        ' The order of these three Add calls fixes the row indices the rest of the code depends
        ' on: 0 for GP target, 1 for connection target and 2 for number of days.
        mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows.Add(drTarget)
        mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows.Add(drTargetConnection)
        mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows.Add(drNoOfDays)

        drTarget = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(0)
        drTarget("Jan") = 0
        drTarget("Feb") = 0
        drTarget("Mar") = 0
        drTarget("Apr") = 0
        drTarget("May") = 0
        drTarget("Jun") = 0
        drTarget("Jul") = 0
        drTarget("Aug") = 0
        drTarget("Sep") = 0
        drTarget("Oct") = 0
        drTarget("Nov") = 0
        drTarget("Dec") = 0

        ' Row 1 is filled through drTarget rather than drTargetConnection; both refer to the same
        ' table row at this point.
        drTarget = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(1)
        drTarget("Jan") = 0
        drTarget("Feb") = 0
        drTarget("Mar") = 0
        drTarget("Apr") = 0
        drTarget("May") = 0
        drTarget("Jun") = 0
        drTarget("Jul") = 0
        drTarget("Aug") = 0
        drTarget("Sep") = 0
        drTarget("Oct") = 0
        drTarget("Nov") = 0
        drTarget("Dec") = 0

        drNoOfDays = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(2)
        drNoOfDays("Jan") = 0
        drNoOfDays("Feb") = 0
        drNoOfDays("Mar") = 0
        drNoOfDays("Apr") = 0
        drNoOfDays("May") = 0
        drNoOfDays("Jun") = 0
        drNoOfDays("Jul") = 0
        drNoOfDays("Aug") = 0
        drNoOfDays("Sep") = 0
        drNoOfDays("Oct") = 0
        drNoOfDays("Nov") = 0
        drNoOfDays("Dec") = 0
    End Sub
    ''' <summary>
    ''' Writes each source row's NoOfDays into row 2, in the column for that row's month. There is
    ''' no Try here, so an error (for example a missing Rows(2) when the populate step has not run)
    ''' goes to the caller. If two source rows share a month, the later one in Select order wins.
    ''' </summary>
    Private Sub MapCompnayLevelDaysofTarget(ByVal iYear As Integer)
        Dim drTarget As DataRow
        Dim drAllTargets() As DataRow
        Dim drTargetItem As DataRow
        Dim iItemCount As Integer
        Dim iTargetMonth As Integer

        ' The filter is built by concatenating the integer year, giving an equality test on the
        ' Year column. A year with no rows yields an empty array, the loop body never runs, and
        ' row 2 keeps its zeros.
        drAllTargets = mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Select("[Year]=" & iYear)
        For iItemCount = 0 To drAllTargets.Length - 1
            drTargetItem = drAllTargets(iItemCount)

            drTarget = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(2)

            ' A DBNull Month becomes 0, which matches no Case below, so that source row is
            ' skipped. Months outside 1 to 12 are skipped the same way.
            iTargetMonth = IIf(IsDBNull(drTargetItem.Item("Month")) = True, 0, drTargetItem.Item("Month"))
            Select Case iTargetMonth
                Case 1
                    ' NoOfDays is copied as is with no DBNull check, so a null in the source
                    ' replaces the 0 placed by the populate step.
                    drTarget("Jan") = drTargetItem("NoOfDays")
                Case 2
                    drTarget("Feb") = drTargetItem("NoOfDays")
                Case 3
                    drTarget("Mar") = drTargetItem("NoOfDays")
                Case 4
                    drTarget("Apr") = drTargetItem("NoOfDays")
                Case 5
                    drTarget("May") = drTargetItem("NoOfDays")
                Case 6
                    drTarget("Jun") = drTargetItem("NoOfDays")
                Case 7
                    drTarget("Jul") = drTargetItem("NoOfDays")
                Case 8
                    drTarget("Aug") = drTargetItem("NoOfDays")
                Case 9
                    drTarget("Sep") = drTargetItem("NoOfDays")
                Case 10
                    drTarget("Oct") = drTargetItem("NoOfDays")
                Case 11
                    drTarget("Nov") = drTargetItem("NoOfDays")
                Case 12
                    drTarget("Dec") = drTargetItem("NoOfDays")
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Same month mapping as the days method, but writes Target into row 0. Any exception is shown
    ''' in a message box and stops the loop, so months already written keep their new values and the
    ''' rest keep their zeros.
    ''' </summary>
    Private Sub MapCompnayLevelTarget(ByVal iYear As Integer)
        Dim drTarget As DataRow
        Dim drAllTargets() As DataRow
        Dim drTargetItem As DataRow
        Dim iItemCount As Integer
        Dim iTargetMonth As Integer
        Try
            drAllTargets = mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Select("[Year]=" & iYear)

            For iItemCount = 0 To drAllTargets.Length - 1
                drTargetItem = drAllTargets(iItemCount)

                drTarget = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(0)

                iTargetMonth = IIf(IsDBNull(drTargetItem.Item("Month")) = True, 0, drTargetItem.Item("Month"))
                Select Case iTargetMonth
                    Case 1
                        ' Target is copied without a DBNull check, unlike TargetConnection in the
                        ' next method.
                        drTarget("Jan") = drTargetItem("Target")
                    Case 2
                        drTarget("Feb") = drTargetItem("Target")
                    Case 3
                        drTarget("Mar") = drTargetItem("Target")
                    Case 4
                        drTarget("Apr") = drTargetItem("Target")
                    Case 5
                        drTarget("May") = drTargetItem("Target")
                    Case 6
                        drTarget("Jun") = drTargetItem("Target")
                    Case 7
                        drTarget("Jul") = drTargetItem("Target")
                    Case 8
                        drTarget("Aug") = drTargetItem("Target")
                    Case 9
                        drTarget("Sep") = drTargetItem("Target")
                    Case 10
                        drTarget("Oct") = drTargetItem("Target")
                    Case 11
                        drTarget("Nov") = drTargetItem("Target")
                    Case 12
                        drTarget("Dec") = drTargetItem("Target")
                End Select
            Next
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Writes TargetConnection into row 1; a DBNull connection value is written as 0, so the cell
    ''' never holds a null from this path.
    ''' </summary>
    Private Sub MapCompnayLevelConnectionTarget(ByVal iYear As Integer)
        Dim drTarget As DataRow
        Dim drAllTargets() As DataRow
        Dim drTargetItem As DataRow
        Dim iItemCount As Integer
        Dim iTargetMonth As Integer
        Try
            drAllTargets = mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Select("[Year]=" & iYear)

            For iItemCount = 0 To drAllTargets.Length - 1
                drTargetItem = drAllTargets(iItemCount)

                drTarget = mdsCompanyDataGridView.Tables("tblCompanyTarget").Rows(1)

                iTargetMonth = IIf(IsDBNull(drTargetItem.Item("Month")) = True, 0, drTargetItem.Item("Month"))
                Select Case iTargetMonth
                    Case 1
                        drTarget("Jan") = IIf(IsDBNull(drTargetItem("TargetConnection")) = True, 0, drTargetItem("TargetConnection"))
                    Case 2
                        drTarget("Feb") = IIf(IsDBNull(drTargetItem("TargetConnection")) = True, 0, drTargetItem("TargetConnection"))
                    Case 3
                        drTarget("Mar") = IIf(IsDBNull(drTargetItem("TargetConnection")) = True, 0, drTargetItem("TargetConnection"))
                    Case 4
                        drTarget("Apr") = IIf(IsDBNull(drTargetItem("TargetConnection")) = True, 0, drTargetItem("TargetConnection"))
                    Case 5
                        drTarget("May") = IIf(IsDBNull(drTargetItem("TargetConnection")) = True, 0, drTargetItem("TargetConnection"))
                    Case 6
                        drTarget("Jun") = IIf(IsDBNull(drTargetItem("TargetConnection")) = True, 0, drTargetItem("TargetConnection"))
                    Case 7
                        drTarget("Jul") = IIf(IsDBNull(drTargetItem("TargetConnection")) = True, 0, drTargetItem("TargetConnection"))
                    Case 8
                        drTarget("Aug") = IIf(IsDBNull(drTargetItem("TargetConnection")) = True, 0, drTargetItem("TargetConnection"))
                    Case 9
                        drTarget("Sep") = IIf(IsDBNull(drTargetItem("TargetConnection")) = True, 0, drTargetItem("TargetConnection"))
                    Case 10
                        drTarget("Oct") = IIf(IsDBNull(drTargetItem("TargetConnection")) = True, 0, drTargetItem("TargetConnection"))
                    Case 11
                        drTarget("Nov") = IIf(IsDBNull(drTargetItem("TargetConnection")) = True, 0, drTargetItem("TargetConnection"))
                    Case 12
                        drTarget("Dec") = IIf(IsDBNull(drTargetItem("TargetConnection")) = True, 0, drTargetItem("TargetConnection"))
                End Select
            Next
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region


#Region "Methods for populating datagrid with the dataset"
    ''' <summary>
    ''' Styling is applied before binding. Binding the DefaultView puts the three rows into the
    ''' grid, which CreateCompanyGridColumnStyle needs before it can set row header text.
    ''' </summary>
    Private Sub BindCompanyDataGridView()
        mCommon.GridStyling2(dgvCompany)
        dgvCompany.DataSource = mdsCompanyDataGridView.Tables("tblCompanyTarget").DefaultView
    End Sub

    ''' <summary>
    ''' Resets all six company total fields, then sets the GP total and the connection total for
    ''' iYear. If the year has no rows, both totals stay 0 and that 0 is copied to the site and
    ''' employee fields.
    ''' </summary>
    Private Sub CalculateCompanyLevelTotalTarget(ByVal iYear As Integer)
        Dim drTargetEmployee() As DataRow
        Dim drTargetItem As DataRow
        Dim drTargetConnectionEmployee() As DataRow
        Dim drTargetConnectionItem As DataRow

        Dim drTarget As DataRow
        Dim drTargetConnection As DataRow
        Dim iItemCount As Integer

        mdecCompanyLevelTotalTarget = 0
        mdecCompanyLevelTotalTargetForSite = 0
        mdecCompanyLevelTotalTargetForEmployee = 0

        mdecCompanyLevelTotalTargetConnection = 0
        mdecCompanyLevelTotalTargetForSiteConnection = 0
        mdecCompanyLevelTotalTargetForEmployeeConnection = 0


        drTargetEmployee = mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Select("[Year]=" & iYear)
        If drTargetEmployee.Length > 0 Then
            ' The first row for iYear decides whether a stored total exists.
            drTarget = drTargetEmployee(0)
            ' Only the first matching row's TotalTarget is checked. Example: rows with Target 100,
            ' 200 and 50 and a DBNull TotalTarget in the first row give 350. If the first row
            ' holds TotalTarget 400, the total is 400 and the Target values are ignored.
            If IsDBNull(drTarget("TotalTarget")) Then

                drTargetEmployee = mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Select("[Year]=" & iYear)
                For iItemCount = 0 To drTargetEmployee.Length - 1
                    drTargetItem = drTargetEmployee(iItemCount)
                    ' CDec on a DBNull Target throws; there is no Try in this method, so the error
                    ' reaches the caller.
                    mdecCompanyLevelTotalTarget = mdecCompanyLevelTotalTarget + CDec(drTargetItem("Target"))
                Next
            Else
                mdecCompanyLevelTotalTarget = drTarget.Item("TotalTarget")
            End If
        Else
            mdecCompanyLevelTotalTarget = 0
        End If

        'sum company connection
        drTargetConnectionEmployee = mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Select("[Year]=" & iYear)
        If drTargetConnectionEmployee.Length > 0 Then
            drTargetConnection = drTargetConnectionEmployee(0)
            ' Same rule as the GP total: a non-null TotalTargetConnection on the first row wins
            ' over summing the rows.
            If IsDBNull(drTargetConnection("TotalTargetConnection")) Then

                drTargetConnectionEmployee = mdsCompanyChannelTarget.Tables("tblCompanyChannelTarget").Select("[Year]=" & iYear)
                For iItemCount = 0 To drTargetConnectionEmployee.Length - 1
                    drTargetConnectionItem = drTargetConnectionEmployee(iItemCount)
                    ' CInt rounds each connection value to the nearest integer before adding, with
                    ' halves going to the even neighbour. For example, 2.5 adds 2 and 3.5 adds 4,
                    ' so the sum can differ from the sum of the unrounded values.
                    mdecCompanyLevelTotalTargetConnection = mdecCompanyLevelTotalTargetConnection + CInt(IIf(IsDBNull(drTargetConnectionItem("TargetConnection")) = True, 0, drTargetConnectionItem("TargetConnection")))
                Next
            Else
                ' This branch runs only when the value is not DBNull, so the IIf always takes its
                ' second argument here.
                mdecCompanyLevelTotalTargetConnection = IIf(IsDBNull(drTargetConnection("TotalTargetConnection")) = True, 0, drTargetConnection("TotalTargetConnection"))
            End If
        Else
            mdecCompanyLevelTotalTargetConnection = 0
        End If
        ' The GP total is shown in the text box before it is copied to the site and employee
        ' fields, so all three hold the same value.
        txtCompanyTarget.Amount = mdecCompanyLevelTotalTarget

        'taking decimal as Integer formal is old code so this value is assigned to other variables so that i dont have to change the oldcode
        mdecCompanyLevelTotalTargetForSite = mdecCompanyLevelTotalTarget
        mdecCompanyLevelTotalTargetForEmployee = mdecCompanyLevelTotalTarget

        '================Connection =========================

        txtCompanyTargetConnection.Text = mdecCompanyLevelTotalTargetConnection

        ' The site and employee connection totals are plain copies of the company connection
        ' total.
        mdecCompanyLevelTotalTargetForSiteConnection = mdecCompanyLevelTotalTargetConnection
        mdecCompanyLevelTotalTargetForEmployeeConnection = mdecCompanyLevelTotalTargetConnection


    End Sub

    ''' <summary>
    ''' Sets up the grid columns and the row header text. AutoGenerateColumns is off, so only the
    ''' twelve month columns added here appear, in January to December order. AllowUserToAddRows is
    ''' off, so no blank new row is added below the three data rows.
    ''' </summary>
    Private Sub CreateCompanyGridColumnStyle()
        Try
            Me.dgvCompany.AutoGenerateColumns = False
            Me.dgvCompany.EnableHeadersVisualStyles = False
            Me.dgvCompany.RowHeadersVisible = True
            Me.dgvCompany.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            Me.dgvCompany.ScrollBars = ScrollBars.Both
            Me.dgvCompany.AllowUserToAddRows = False

            With Me.dgvCompany.Columns
                ' Clearing first means repeated calls replace the columns rather than adding a
                ' second set.
                .Clear()

                .Add(AddDataGridViewColumn("Jan", ("Jan"), 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Feb", ("Feb"), 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Mar", ("Mar"), 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Apr", ("Apr"), 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("May", ("May"), 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Jun", ("Jun"), 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Jul", ("Jul"), 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Aug", ("Aug"), 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Sep", ("Sep"), 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Oct", ("Oct"), 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Nov", ("Nov"), 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Dec", "Dec", 60, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
            End With

            ' The 130-pixel header width gives room for the longest label, "Target (Connection)".
            Me.dgvCompany.RowHeadersWidth = 130
            ' These lines need the three bound rows to already exist in the grid. If the grid has
            ' not been bound yet, Rows(0) throws; the error is shown by the Catch and FormatRow
            ' never runs.
            Me.dgvCompany.Rows(0).HeaderCell.Value = "Target (GP)"
            Me.dgvCompany.Rows(1).HeaderCell.Value = "Target (Connection)"
            Me.dgvCompany.Rows(2).HeaderCell.Value = "No of Days"

            ' FormatRow runs only after all three header labels have been set without error.
            Call FormatRow()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

#End Region

End Class
