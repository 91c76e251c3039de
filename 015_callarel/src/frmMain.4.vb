' Builds the per-site dashboard grid data from a DataSet of site detail tables. An empty table
' with a fixed set of columns is created first, and one row is added for each site. Later passes
' each look up that site's rows by SiteID in another numbered detail table and fill in shift
' times, gross profit, connection totals and a return percentage. The result is then handed, with
' the source DataSet, to CreateSiteGridColumnStyle. Option Compare Text makes the string
' comparisons here case-insensitive.
Option Compare Text

Partial Public Class frmMain
    Inherits frmBase

#Region "Methods"

    ''' <summary>
    ''' Expects ds to hold tblDashBoardSiteDetail and tblDashBoardSiteDetail3 through 7. A missing
    ''' table makes the Tables lookup return Nothing, and the resulting exception ends the build and
    ''' is shown in a message box.
    ''' </summary>
    Private Sub BuildDashBoardSiteLevel(ByVal ds As DataSet)

        Dim ReturnPercentage As Decimal
        Dim drNewRow As DataRow
        Dim drTemp As DataRow
        Dim dsDashBoardSite As DataSet
        ' SiteID is reused by every pass. GrossConnection and ReturnConnection are reset for each
        ' site in the return percentage pass.
        Dim SiteID, GrossConnection, ReturnConnection As Integer
        Dim InTime As String
        Dim OutTime As String

        Try

            ' The name passed here is also the name every later pass uses to reach the grid table.
            dsDashBoardSite = CreateDashBoardGridViewDataSet("DashBoardSiteGridView")

            'one row for each site
            For Each drSite As DataRow In ds.Tables("tblDashBoardSiteDetail").Rows
                drNewRow = dsDashBoardSite.Tables("DashBoardSiteGridView").NewRow
                drNewRow("ID") = drSite("SiteID")
                drNewRow("Name") = drSite("Name")
                dsDashBoardSite.Tables("DashBoardSiteGridView").Rows.Add(drNewRow)
            Next

            'shift in and out time
            For Each drCurrent As DataRow In dsDashBoardSite.Tables("DashBoardSiteGridView").Rows
                ' The ID column is Int32, so each filter is built from an integer, for example
                ' "SiteID=12".
                SiteID = CInt(drCurrent("ID"))
                If ds.Tables("tblDashBoardSiteDetail3").Select("SiteID=" & SiteID).Length > 0 Then
                    ' Sorting ascending on ShiftStartedTime and taking the first row picks the
                    ' site's earliest start. DataTable sorting puts null values first, so a shift
                    ' with no start time gives an empty InTime.
                    drTemp = ds.Tables("tblDashBoardSiteDetail3").Select("SiteID=" & SiteID, "ShiftStartedTime")(0)
                    ' A null start becomes an empty string. A date is turned into text here and
                    ' parsed back by CDate, both using the current culture.
                    InTime = CStr(IIf(IsDBNull(drTemp("ShiftStartedTime")), "", drTemp("ShiftStartedTime")))
                    If InTime <> "" Then
                        ' Only the time of day is kept, in the current culture's short time
                        ' format.
                        drCurrent("InTime") = CDate(InTime).ToShortTimeString()
                    Else
                        drCurrent("InTime") = ""
                    End If

                    ' The descending sort on ShiftClosedTime picks the latest close time for
                    ' OutTime.
                    drTemp = ds.Tables("tblDashBoardSiteDetail3").Select("SiteID=" & SiteID, "ShiftClosedTime Desc")(0)
                    OutTime = CStr(IIf(IsDBNull(drTemp("ShiftClosedTime")), "", drTemp("ShiftClosedTime")))
                    If OutTime <> "" Then
                        drCurrent("OutTime") = CDate(OutTime).ToShortTimeString()
                    Else
                        drCurrent("OutTime") = ""
                    End If

                    'a shift still open means the site is not closed yet
                    For Each drShift As DataRow In ds.Tables("tblDashBoardSiteDetail3").Select("SiteID=" & SiteID)
                        ' Any shift for the site with no close time clears the OutTime set above,
                        ' so OutTime only shows when every shift is closed.
                        If IsDBNull(drShift("ShiftClosedTime")) Then
                            drCurrent("OutTime") = ""
                            Exit For
                        End If
                    Next
                End If
            Next

            'today GP
            For Each drCurrent As DataRow In dsDashBoardSite.Tables("DashBoardSiteGridView").Rows
                SiteID = CInt(drCurrent("ID"))
                If ds.Tables("tblDashBoardSiteDetail4").Select("SiteID=" & SiteID).Length > 0 Then
                    ' Only the first matching row is read; any further rows for the same site are
                    ' ignored.
                    drTemp = ds.Tables("tblDashBoardSiteDetail4").Select("SiteID=" & SiteID)(0)
                    drCurrent("TodayGP") = drTemp("TodayGP")
                End If
            Next

            'month GP
            For Each drCurrent As DataRow In dsDashBoardSite.Tables("DashBoardSiteGridView").Rows
                SiteID = CInt(drCurrent("ID"))
                If ds.Tables("tblDashBoardSiteDetail5").Select("SiteID=" & SiteID).Length > 0 Then
                    drTemp = ds.Tables("tblDashBoardSiteDetail5").Select("SiteID=" & SiteID)(0)
                    drCurrent("MonthGP") = drTemp("MonthGP")
                End If
            Next

            'today connections
            For Each drCurrent As DataRow In dsDashBoardSite.Tables("DashBoardSiteGridView").Rows
                SiteID = CInt(drCurrent("ID"))
                If ds.Tables("tblDashBoardSiteDetail6").Select("SiteID=" & SiteID).Length > 0 Then
                    For Each drTemp In ds.Tables("tblDashBoardSiteDetail6").Select("SiteID=" & SiteID)
                        ' New rows start as DBNull, so each running total treats a null on either
                        ' side as 0. The late-bound + adds the Object values from IIf. For
                        ' example, detail rows of 3, DBNull and 4 sum to 7.
                        drCurrent("TodayConnection") = IIf(IsDBNull(drCurrent("TodayConnection")), 0, drCurrent("TodayConnection")) + IIf(IsDBNull(drTemp("TodayNetConnection")), 0, drTemp("TodayNetConnection"))
                        drCurrent("TodayNewConnections") = IIf(IsDBNull(drCurrent("TodayNewConnections")), 0, drCurrent("TodayNewConnections")) + IIf(IsDBNull(drTemp("TodayNewConnections")), 0, drTemp("TodayNewConnections"))
                        drCurrent("TodayUpgradeConnections") = IIf(IsDBNull(drCurrent("TodayUpgradeConnections")), 0, drCurrent("TodayUpgradeConnections")) + IIf(IsDBNull(drTemp("TodayUpgradeConnections")), 0, drTemp("TodayUpgradeConnections"))
                        drCurrent("TodayMigrateConnections") = IIf(IsDBNull(drCurrent("TodayMigrateConnections")), 0, drCurrent("TodayMigrateConnections")) + IIf(IsDBNull(drTemp("TodayMigrateConnections")), 0, drTemp("TodayMigrateConnections"))
                        drCurrent("TodayPrepayConnections") = IIf(IsDBNull(drCurrent("TodayPrepayConnections")), 0, drCurrent("TodayPrepayConnections")) + IIf(IsDBNull(drTemp("TodayPrepayConnections")), 0, drTemp("TodayPrepayConnections"))
                    Next
                Else
                    ' Sites with no rows get explicit zeros rather than DBNull.
                    drCurrent("TodayConnection") = 0
                    drCurrent("TodayNewConnections") = 0
                    drCurrent("TodayUpgradeConnections") = 0
                    drCurrent("TodayMigrateConnections") = 0
                    drCurrent("TodayPrepayConnections") = 0
                End If
            Next

            'month connections
            For Each drCurrent As DataRow In dsDashBoardSite.Tables("DashBoardSiteGridView").Rows
                SiteID = CInt(drCurrent("ID"))
                If ds.Tables("tblDashBoardSiteDetail7").Select("SiteID=" & SiteID).Length > 0 Then
                    For Each drTemp In ds.Tables("tblDashBoardSiteDetail7").Select("SiteID=" & SiteID)
                        ' Same summing as the today pass, over the month columns.
                        ' MonthNewConnections and the three columns after it have no DataType set,
                        ' so they hold strings. The late-bound + still adds them as numbers before
                        ' the result is stored back as text.
                        drCurrent("MonthConnection") = IIf(IsDBNull(drCurrent("MonthConnection")), 0, drCurrent("MonthConnection")) + IIf(IsDBNull(drTemp("MonthNetConnection")), 0, drTemp("MonthNetConnection"))
                        drCurrent("MonthNewConnections") = IIf(IsDBNull(drCurrent("MonthNewConnections")), 0, drCurrent("MonthNewConnections")) + IIf(IsDBNull(drTemp("MonthNewConnections")), 0, drTemp("MonthNewConnections"))
                        drCurrent("MonthUpgradeConnections") = IIf(IsDBNull(drCurrent("MonthUpgradeConnections")), 0, drCurrent("MonthUpgradeConnections")) + IIf(IsDBNull(drTemp("MonthUpgradeConnections")), 0, drTemp("MonthUpgradeConnections"))
                        drCurrent("MonthMigrateConnections") = IIf(IsDBNull(drCurrent("MonthMigrateConnections")), 0, drCurrent("MonthMigrateConnections")) + IIf(IsDBNull(drTemp("MonthMigrateConnections")), 0, drTemp("MonthMigrateConnections"))
                        drCurrent("MonthPrepayConnections") = IIf(IsDBNull(drCurrent("MonthPrepayConnections")), 0, drCurrent("MonthPrepayConnections")) + IIf(IsDBNull(drTemp("MonthPrepayConnections")), 0, drTemp("MonthPrepayConnections"))
                    Next
                Else
                    drCurrent("MonthConnection") = 0
                    drCurrent("MonthNewConnections") = 0
                    drCurrent("MonthUpgradeConnections") = 0
                    drCurrent("MonthMigrateConnections") = 0
                    drCurrent("MonthPrepayConnections") = 0
                End If
            Next

            'return percentage
            For Each drCurrent As DataRow In dsDashBoardSite.Tables("DashBoardSiteGridView").Rows
                SiteID = CInt(drCurrent("ID"))
                GrossConnection = 0
                ReturnConnection = 0
                ' Uses at most the first two of the site's month rows. A positive
                ' MonthNetConnection counts as gross and a zero or negative one as returns. Null
                ' values leave both counts at 0.
                If ds.Tables("tblDashBoardSiteDetail7").Select("SiteID=" & SiteID).Length > 0 Then
                    drTemp = ds.Tables("tblDashBoardSiteDetail7").Select("SiteID=" & SiteID)(0)
                    If Not IsDBNull(drTemp("MonthNetConnection")) AndAlso drTemp("MonthNetConnection") > 0 Then
                        GrossConnection = drTemp("MonthNetConnection")
                    ElseIf Not IsDBNull(drTemp("MonthNetConnection")) Then
                        ReturnConnection = drTemp("MonthNetConnection")
                    End If

                    ' The second row is read only when there are exactly two rows. With three or
                    ' more rows, only the first row counts.
                    If ds.Tables("tblDashBoardSiteDetail7").Select("SiteID=" & SiteID).Length = 2 Then
                        drTemp = ds.Tables("tblDashBoardSiteDetail7").Select("SiteID=" & SiteID)(1)
                        If Not IsDBNull(drTemp("MonthNetConnection")) AndAlso drTemp("MonthNetConnection") > 0 Then
                            GrossConnection = drTemp("MonthNetConnection")
                        ElseIf Not IsDBNull(drTemp("MonthNetConnection")) Then
                            ReturnConnection = drTemp("MonthNetConnection")
                        End If
                    End If

                    If GrossConnection > 0 Then
                        ' The return count is made positive before dividing. For example, gross 30
                        ' and return -10 give 10 / 30 * 100 = 33.33, which is stored as "33.3%".
                        ReturnPercentage = (Math.Abs(ReturnConnection) / GrossConnection) * 100
                        drCurrent("ReturnPecentage") = Decimal.Round(ReturnPercentage, 1).ToString & "%"
                    Else
                        ' With no positive row, the text "Infinity" is stored even when the return
                        ' count is also 0.
                        drCurrent("ReturnPecentage") = "Infinity"
                    End If
                Else
                    ' A site with no month rows at all shows "0%".
                    drCurrent("ReturnPecentage") = "0%"
                End If
            Next

            ' Reached only if every pass succeeded. The built grid and the source DataSet are
            ' passed on together.
            CreateSiteGridColumnStyle(dsDashBoardSite, ds)

        Catch ex As Exception
            ' Any failure, including one rethrown by CreateDashBoardGridViewDataSet, ends the
            ' build here. CreateSiteGridColumnStyle is then not called.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

#End Region
#Region "TimeService"
    ''' <summary>
    ''' Starts tmrCheckIdleTime.
    ''' </summary>
    Private Sub TimerStart()
        tmrCheckIdleTime.Start()

    End Sub
#End Region
#Region "DasboardGridTableCreation"

    ''' <summary>
    ''' Returns a new DataSet with one table named by the caller, holding 17 columns in a fixed
    ''' order. Errors are passed back to the caller.
    ''' </summary>
    Private Function CreateDashBoardGridViewDataSet(ByVal TableName As String) As DataSet

        Try

            Dim ds As New DataSet

            ds.Tables.Add(New DataTable(TableName))

            Dim dcID As New DataColumn("ID")
            Dim dcSiteName As New DataColumn("Name")
            Dim dcInTime As New DataColumn("InTime")
            Dim dcOutTime As New DataColumn("OutTime")
            Dim dcTodayGP As New DataColumn("TodayGP")
            Dim dcTodayConnection As New DataColumn("TodayConnection")
            Dim dcTodayNewConnection As New DataColumn("TodayNewConnections")
            Dim dcTodayUpgradeConnection As New DataColumn("TodayUpgradeConnections")
            Dim dcTodayMigrateConnection As New DataColumn("TodayMigrateConnections")
            Dim dcTodayPrepayConnection As New DataColumn("TodayPrepayConnections")
            Dim dcMonthGP As New DataColumn("MonthGP")
            Dim dcMonthConnection As New DataColumn("MonthConnection")
            Dim dcMonthNewConnection As New DataColumn("MonthNewConnections")
            Dim dcMonthUpgradeConnection As New DataColumn("MonthUpgradeConnections")
            Dim dcMonthMigrateConnection As New DataColumn("MonthMigrateConnections")
            Dim dcMonthPrepayConnection As New DataColumn("MonthPrepayConnections")
            ' The column name is spelled ReturnPecentage, and BuildDashBoardSiteLevel writes to it
            ' under exactly that name.
            Dim dcReturnPercentage As New DataColumn("ReturnPecentage")


            ' The named types resolve to the core Int32, String and Decimal types. Columns left
            ' unset keep DataColumn's default String type.
            dcID.DataType = System.Type.GetType("System.Int32")
            dcSiteName.DataType = System.Type.GetType("System.String")
            dcInTime.DataType = System.Type.GetType("System.String")
            dcOutTime.DataType = System.Type.GetType("System.String")
            dcTodayGP.DataType = System.Type.GetType("System.Decimal")
            dcTodayConnection.DataType = System.Type.GetType("System.Int32")
            dcTodayNewConnection.DataType = System.Type.GetType("System.Int32")
            dcTodayUpgradeConnection.DataType = System.Type.GetType("System.Int32")
            dcTodayMigrateConnection.DataType = System.Type.GetType("System.Int32")
            dcTodayPrepayConnection.DataType = System.Type.GetType("System.Int32")
            dcMonthGP.DataType = System.Type.GetType("System.Decimal")
            ' MonthNewConnections, MonthUpgradeConnections, MonthMigrateConnections and
            ' MonthPrepayConnections get no DataType, unlike their Today counterparts, so they
            ' stay String.
            dcMonthConnection.DataType = System.Type.GetType("System.Int32")
            dcReturnPercentage.DataType = System.Type.GetType("System.String")


            ' The order in which columns are added sets their index order in the table.
            ds.Tables(0).Columns.Add(dcID)
            ds.Tables(0).Columns.Add(dcSiteName)
            ds.Tables(0).Columns.Add(dcInTime)
            ds.Tables(0).Columns.Add(dcOutTime)
            ds.Tables(0).Columns.Add(dcTodayGP)
            ds.Tables(0).Columns.Add(dcTodayConnection)
            ds.Tables(0).Columns.Add(dcTodayNewConnection)
            ds.Tables(0).Columns.Add(dcTodayUpgradeConnection)
            ds.Tables(0).Columns.Add(dcTodayMigrateConnection)
            ds.Tables(0).Columns.Add(dcTodayPrepayConnection)
            ds.Tables(0).Columns.Add(dcMonthGP)
            ds.Tables(0).Columns.Add(dcMonthConnection)
            ds.Tables(0).Columns.Add(dcMonthNewConnection)
            ds.Tables(0).Columns.Add(dcMonthUpgradeConnection)
            ds.Tables(0).Columns.Add(dcMonthMigrateConnection)
            ds.Tables(0).Columns.Add(dcMonthPrepayConnection)

            ds.Tables(0).Columns.Add(dcReturnPercentage)
            Return ds

        Catch ex As Exception
            ' Rethrows the exception, so the calling method's Catch reports it.
            Throw ex
        End Try

    End Function
#End Region

End Class
