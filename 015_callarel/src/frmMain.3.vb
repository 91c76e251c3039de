' Decides which dashboard tab pages the signed-in employee sees and fills the employee-level
' dashboard grid. ShowHideDashBoardTabpages reads the first tblEmployee row of
' cSession.EmployeeData and picks a tab set from the first role flag that is true.
' BuildDashBoardEmployeeLevel takes a dataset holding tblDashBoardEmployeeDetail and the numbered
' detail tables 1 to 5. It builds one grid row per employee, then fills clock times, GP,
' connection totals and a return percentage by looking up each row's employee ID, and passes the
' result to CreateEmployeeGridColumnStyle. Both methods catch any exception and show its message
' in a dialog instead of rethrowing.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.StaffCommission
Imports BelraTix
Imports Spire.Pdf
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop
Imports Calritro.View

Partial Public Class frmMain
    Inherits frmBase

    ''' <summary>
    ''' Role flags are tested in a fixed order and only the first true one acts, so an employee who
    ''' is both sale staff and site management gets the sale-staff result. If no flag is true, the
    ''' tab pages stay cleared and Visible keeps its previous value.
    ''' </summary>
    Private Sub ShowHideDashBoardTabpages()
        Dim ds As DataSet = cSession.EmployeeData
        Try
            With tbDashBoard
                .SuspendLayout()

                ' Clearing first makes each call rebuild the pages from scratch, so repeated calls
                ' do not add duplicate pages.
                .TabPages.Clear()

                ' A DBNull flag counts as False. IIf evaluates both branches. Row 0 must exist, so
                ' an empty tblEmployee throws and is reported by the Catch below.
                If IIf(IsDBNull(ds.Tables("tblEmployee").Rows(0)("bSaleStaff")), False, ds.Tables("tblEmployee").Rows(0)("bSaleStaff")) = True Then

                    tbDashBoard.Visible = False

                ElseIf IIf(IsDBNull(ds.Tables("tblEmployee").Rows(0)("bSiteManagement")), False, ds.Tables("tblEmployee").Rows(0)("bSiteManagement")) = True Then

                    tbDashBoard.Visible = True
                    tbDashBoard.TabPages.AddRange(New TabPage() {tpEmployee})

                ElseIf IIf(IsDBNull(ds.Tables("tblEmployee").Rows(0)("bCompanyManagement")), False, ds.Tables("tblEmployee").Rows(0)("bCompanyManagement")) = True Then

                    tbDashBoard.Visible = True
                    ' The pages were just cleared, so the count is 0 here and the first branch
                    ' adds both the site and employee pages.
                    If tbDashBoard.TabPages.Count = 0 Then

                        tbDashBoard.TabPages.AddRange(New TabPage() {tpSite, tpEmployee})

                    ElseIf tbDashBoard.TabPages.Count = 1 Then

                        tbDashBoard.TabPages.AddRange(New TabPage() {tpSite})

                    End If

                ElseIf IIf(IsDBNull(ds.Tables("tblEmployee").Rows(0)("bAccountManagement")), False, ds.Tables("tblEmployee").Rows(0)("bAccountManagement")) = True Then

                    ' The dashboard is hidden when mdsAccountManagement exists with at most one
                    ' row in its first table. It is shown with only the employee page when
                    ' mdsAccountManagement is Nothing or has two or more rows.
                    If Not (mdsAccountManagement Is Nothing OrElse mdsAccountManagement.Tables(0).Rows.Count > 1) Then
                        tbDashBoard.Visible = False

                    Else
                        tbDashBoard.Visible = True
                        tbDashBoard.TabPages.AddRange(New TabPage() {tpEmployee})
                    End If

                End If
                tbDashBoard.ResumeLayout(True)

            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Every pass after the first finds the source rows with Select("EmployeeID=" &amp; id) and
    ''' writes into the matching grid row. An employee with no matching row in a detail table keeps
    ''' that table's columns untouched, except for the connection and percentage columns, which get
    ''' explicit defaults.
    ''' </summary>
    Private Sub BuildDashBoardEmployeeLevel(ByVal ds As DataSet)
        Try
            Dim EmployeeID As Integer
            Dim clockIn As String
            Dim clockOut As String
            Dim percentage As Decimal
            ' The table returned here must already contain every column written below (ID, Name,
            ' InTime, TodayGP, MonthConnection, ReturnPecentage and the rest), or the writes
            ' throw.
            Dim dsCopy As DataSet = CreateDashBoardGridViewDataSet("DashBoardEmployeeGridView")

            If ds.Tables("tblDashBoardEmployeeDetail").Rows.Count > 0 Then
                ' One grid row is added per detail row, so a repeated EmployeeID yields repeated
                ' grid rows.
                For Each dr As DataRow In ds.Tables("tblDashBoardEmployeeDetail").Rows
                    Dim newRow = dsCopy.Tables("DashBoardEmployeeGridView").NewRow
                    newRow("ID") = dr("EmployeeID")
                    newRow("Name") = dr("FirstName")
                    dsCopy.Tables("DashBoardEmployeeGridView").Rows.Add(newRow)

                Next

                For Each dr As DataRow In dsCopy.Tables("DashBoardEmployeeGridView").Rows
                    ' ClockIn
                    EmployeeID = dr("ID")
                    ' Only the first matching row is used. A null clock time becomes an empty cell
                    ' rather than a formatted time.
                    If ds.Tables("tblDashBoardEmployeeDetail1").Select("EmployeeID=" & EmployeeID).Length > 0 Then
                        Dim row As DataRow = ds.Tables("tblDashBoardEmployeeDetail1").Select("EmployeeID=" & EmployeeID)(0)
                        clockIn = IIf(IsDBNull(row("ClockInTime")), "", row("ClockInTime"))
                        clockOut = IIf(IsDBNull(row("ClockOutTime")), "", row("ClockOutTime"))
                        If clockIn <> "" Then
                            ' The value goes through a string and back to Date, so the conversion
                            ' relies on the current culture's parsing of that string.
                            dr("InTime") = CType(clockIn, Date).ToShortTimeString()
                        Else
                            dr("InTime") = ""
                        End If
                        If clockOut <> "" Then
                            dr("OutTime") = CType(clockOut, Date).ToShortTimeString()
                        Else
                            dr("OutTime") = ""
                        End If

                    End If
                Next

                ' GP
                For Each dr As DataRow In dsCopy.Tables("DashBoardEmployeeGridView").Rows
                    EmployeeID = dr("ID")
                    If ds.Tables("tblDashBoardEmployeeDetail2").Select("EmployeeID=" & EmployeeID).Length > 0 Then
                        Dim row As DataRow = ds.Tables("tblDashBoardEmployeeDetail2").Select("EmployeeID=" & EmployeeID)(0)
                        ' Only the first matching row's DaysGP is copied, and it is copied as is,
                        ' including DBNull.
                        dr("TodayGP") = row("DaysGP")
                    End If
                Next

                For Each dr As DataRow In dsCopy.Tables("DashBoardEmployeeGridView").Rows
                    EmployeeID = dr("ID")
                    If ds.Tables("tblDashBoardEmployeeDetail3").Select("EmployeeID=" & EmployeeID).Length > 0 Then
                        Dim row As DataRow = ds.Tables("tblDashBoardEmployeeDetail3").Select("EmployeeID=" & EmployeeID)(0)
                        dr("MonthGP") = row("MonthsGP")
                    End If
                Next

                For Each dr As DataRow In dsCopy.Tables("DashBoardEmployeeGridView").Rows
                    EmployeeID = dr("ID")
                    If ds.Tables("tblDashBoardEmployeeDetail4").Select("EmployeeID=" & EmployeeID).Length > 0 Then
                        ' All matching rows are summed. Nulls on either side count as 0, so the
                        ' first addition starts from 0 even though the grid cell begins empty. For
                        ' example, TodayNetConnection values 3 and -1 give TodayConnection 2.
                        Dim rows() As DataRow = ds.Tables("tblDashBoardEmployeeDetail4").Select("EmployeeID=" & EmployeeID)
                        Dim row As DataRow
                        For i As Integer = 0 To rows.Length - 1
                            row = rows(i)

                            dr("TodayConnection") = IIf(IsDBNull(dr("TodayConnection")), 0, dr("TodayConnection")) + IIf(IsDBNull(row("TodayNetConnection")), 0, row("TodayNetConnection"))
                            dr("TodayNewConnections") = IIf(IsDBNull(dr("TodayNewConnections")), 0, dr("TodayNewConnections")) + IIf(IsDBNull(row("TodayNewConnections")), 0, row("TodayNewConnections"))
                            dr("TodayUpgradeConnections") = IIf(IsDBNull(dr("TodayUpgradeConnections")), 0, dr("TodayUpgradeConnections")) + IIf(IsDBNull(row("TodayUpgradeConnections")), 0, row("TodayUpgradeConnections"))
                            dr("TodayMigrateConnections") = IIf(IsDBNull(dr("TodayMigrateConnections")), 0, dr("TodayMigrateConnections")) + IIf(IsDBNull(row("TodayMigrateConnections")), 0, row("TodayMigrateConnections"))
                            dr("TodayPrepayConnections") = IIf(IsDBNull(dr("TodayPrepayConnections")), 0, dr("TodayPrepayConnections")) + IIf(IsDBNull(row("TodayPrepayConnections")), 0, row("TodayPrepayConnections"))
                        Next
                    Else
                        ' Employees with no connection rows show 0 instead of a blank.
                        dr("TodayConnection") = 0
                        dr("TodayNewConnections") = 0
                        dr("TodayUpgradeConnections") = 0
                        dr("TodayMigrateConnections") = 0
                        dr("TodayPrepayConnections") = 0

                    End If
                Next
                For Each dr As DataRow In dsCopy.Tables("DashBoardEmployeeGridView").Rows
                    EmployeeID = dr("ID")
                    If ds.Tables("tblDashBoardEmployeeDetail5").Select("EmployeeID=" & EmployeeID).Length > 0 Then
                        Dim rows() As DataRow = ds.Tables("tblDashBoardEmployeeDetail5").Select("EmployeeID=" & EmployeeID)
                        Dim row As DataRow
                        For i As Integer = 0 To rows.Length - 1
                            row = rows(i)
                            ' Uses the same summing rule as the daily totals, applied to the
                            ' monthly columns of detail table 5.
                            dr("MonthConnection") = IIf(IsDBNull(dr("MonthConnection")), 0, dr("MonthConnection")) + IIf(IsDBNull(row("MonthNetConnection")), 0, row("MonthNetConnection"))
                            dr("MonthNewConnections") = IIf(IsDBNull(dr("MonthNewConnections")), 0, dr("MonthNewConnections")) + IIf(IsDBNull(row("MonthNewConnections")), 0, row("MonthNewConnections"))
                            dr("MonthUpgradeConnections") = IIf(IsDBNull(dr("MonthUpgradeConnections")), 0, dr("MonthUpgradeConnections")) + IIf(IsDBNull(row("MonthUpgradeConnections")), 0, row("MonthUpgradeConnections"))
                            dr("MonthMigrateConnections") = IIf(IsDBNull(dr("MonthMigrateConnections")), 0, dr("MonthMigrateConnections")) + IIf(IsDBNull(row("MonthMigrateConnections")), 0, row("MonthMigrateConnections"))
                            dr("MonthPrepayConnections") = IIf(IsDBNull(dr("MonthPrepayConnections")), 0, dr("MonthPrepayConnections")) + IIf(IsDBNull(row("MonthPrepayConnections")), 0, row("MonthPrepayConnections"))

                        Next
                    Else
                        dr("MonthConnection") = 0
                        dr("MonthNewConnections") = 0
                        dr("MonthUpgradeConnections") = 0
                        dr("MonthMigrateConnections") = 0
                        dr("MonthPrepayConnections") = 0
                    End If

                Next

                ' At most two rows of detail table 5 are read, and the second only when there are
                ' exactly two. A positive MonthNetConnection is taken as the net count; zero,
                ' negative or null is taken as the return count, and a later row overwrites an
                ' earlier one of the same kind.
                For Each dr As DataRow In dsCopy.Tables("DashBoardEmployeeGridView").Rows
                    EmployeeID = dr("ID")
                    Dim netConnection As Integer = 0
                    Dim returnConnection As Integer = 0
                    If ds.Tables("tblDashBoardEmployeeDetail5").Select("EmployeeID=" & EmployeeID).Length > 0 Then
                        Dim row As DataRow = ds.Tables("tblDashBoardEmployeeDetail5").Select("EmployeeID=" & EmployeeID)(0)
                        If IIf(IsDBNull(row("MonthNetConnection")), 0, row("MonthNetConnection")) > 0 Then
                            netConnection = row("MonthNetConnection")
                        Else
                            returnConnection = IIf(IsDBNull(row("MonthNetConnection")), 0, row("MonthNetConnection"))
                        End If
                        If ds.Tables("tblDashBoardEmployeeDetail5").Select("EmployeeID=" & EmployeeID).Length = 2 Then
                            row = ds.Tables("tblDashBoardEmployeeDetail5").Select("EmployeeID=" & EmployeeID)(1)
                            If IIf(IsDBNull(row("MonthNetConnection")), 0, row("MonthNetConnection")) > 0 Then
                                netConnection = row("MonthNetConnection")
                            Else
                                returnConnection = IIf(IsDBNull(row("MonthNetConnection")), 0, row("MonthNetConnection"))
                            End If

                        End If
                        If netConnection > 0 Then

                            ' The return count is made positive and divided by the net count. For
                            ' example, net 30 and return -2 give 2 / 30 * 100 = 6.666…, which
                            ' rounds to 6.7 and shows as "6.7%".
                            percentage = Math.Abs(returnConnection) / netConnection * 100
                            dr("ReturnPecentage") = Decimal.Round(percentage, 1).ToString() & "%"

                        Else
                            ' Any case without a positive net row shows "Infinity", including when
                            ' the return count is also 0.
                            dr("ReturnPecentage") = "Infinity"
                        End If
                    Else
                        ' Employees with no rows in detail table 5 show "0%".
                        dr("ReturnPecentage") = "0%"
                    End If


                Next


            End If

            ' This runs even when the detail table was empty, so the grid is still styled with an
            ' empty table.
            CreateEmployeeGridColumnStyle(dsCopy)
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so the grid may be left partly built
            ' or not styled.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
