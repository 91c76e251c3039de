' Drives callarel's commission, target, cash back, clock-in and report screens the way a user
' would, against a CalritroServices.Server listening on a free loopback port. That server reads
' DataSet tables from an XML file, either written per test or the data.xml beside the server's
' assembly. Each test builds its server tables with Table, starts the server with StartServer or
' StartShippedServer, and fills the shared session with SignedIn before it opens a form. Both
' start helpers send Console output into a StringWriter, which the tests then search for the
' service calls that were made. Timers such as AnswerMessages answer message boxes and dialogs
' while the UI thread is blocked in them. Each Finally block undoes the setup in order: timers
' disposed, server stopped, console restored, data file deleted, session reset by SignedOut.
' Option Compare Text makes the file's = and <> string tests case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's commission screens (targets, statements, reconciliation) signed in as frmLogin
''' leaves the session, against the server stand-in where the screen calls it.
''' </summary>
Public Class CommissionTests

    ''' <summary>
    ''' Adds a table named sName to ds with integer columns first, then boolean, then text, each
    ''' from a comma-separated list of names, and returns it so callers can add typed columns or
    ''' rows. Rows.Add later fills columns by position, so values must follow this order, with any
    ''' Columns.Add columns after them. For example, Table(ds, "tblSupplier", "SupplierID", ,
    ''' "Name").Rows.Add(8, "X") gives SupplierID 8 and Name "X". Tables.Add throws if ds already
    ''' holds a table of that name.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sBooleans As String = "", Optional ByVal sTexts As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        ' The array order of the three anonymous kinds is what fixes the integer, boolean, text
        ' order of the columns.
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}, New With {.Names = sTexts, .Type = GetType(String)}}
            ' Splitting an empty list such as the default sBooleans gives one empty name; the
            ' filter drops it, so that kind adds no columns.
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        Return tbl
    End Function

    ''' <summary>
    ''' Finds a control by its Name anywhere under oForm, nested containers included, because
    ''' searchAllChildren is True. It takes the first match. No match throws
    ''' IndexOutOfRangeException, and a match of another type throws InvalidCastException, so a
    ''' renamed or retyped control fails the test at the lookup.
    ''' </summary>
    Private Shared Function Control(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>
    ''' The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.
    ''' </summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        ' These session values are what the screens read as the signed-in user: dealer code D1 is
        ' sent with service calls, and the £ symbol shows up in every formatted amount asserted
        ' later, e.g. 85.5 shown as "£85.50".
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.LogedInEmployeeID = 1
        ' The employee ID is set in two places, the session and callarel.mCommon; SignedOut clears
        ' only the mCommon copy and the next SignedIn sets both again.
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        ' Empty settings and function tables with only their key and value columns, so screens
        ' that look up a setting or an employee function find the schema and no rows.
        cSession.SystemSettings = New DataSet
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        cSession.EmployeeFunction = New DataSet
        Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", "bIsOverride")
        ' The port argument is the one StartServer chose. The first test passes 1 and starts no
        ' server, so its screen is expected to work only from the DataSet it is given.
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' The shared proxy every screen uses for service calls; the tests also call it directly to
        ' read back what a screen saved.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    ''' <summary>
    ''' Clears the shared session parts that carry a server or loaded data, so a later test cannot
    ''' reach a stopped server or see stale tables. Dealer code, user name, site and currency are
    ''' left, and the next SignedIn overwrites them.
    ''' </summary>
    Private Shared Sub SignedOut()
        ' Only the mCommon copy of the employee ID is zeroed here.
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        cSession.SystemSettings = Nothing
        cSession.EmployeeFunction = Nothing
        cSession.ReferenceData = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>
    ''' Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.
    ''' </summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        ' A fresh temp file per test, so each server starts from only the tables that test built;
        ' callers delete it in their Finally blocks.
        sDataFile = Path.GetTempFileName()
        ' Writing the schema keeps column types, keys, auto-increment settings and extended
        ' properties such as "Methods" in the file, not just the values.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' CodeBase is a file URI; converting it through Uri.LocalPath gives the folder of the
        ' server's assembly, which is passed as the server's data folder list.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Binding to port 0 makes the OS pick a free port; reading it and then stopping the
        ' listener frees it for the server to bind.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' The server writes its call log to Console from its own threads, so the writer is wrapped
        ' as synchronized; tests search oLog.ToString() for the method names and arguments.
        Console.SetOut(TextWriter.Synchronized(oLog))
        ' The server starts only after the console is redirected, so its first logged call is
        ' already captured.
        oServer.Start(iPort)
        Return oServer
    End Function

    ''' <summary>
    ''' Starts the stand-in on a free port with the shipped data (data.xml and each data.*.xml beside it).
    ''' </summary>
    Private Shared Function StartShippedServer(ByVal oLog As StringWriter, ByRef iPort As Integer) As CalritroServices.Server
        ' Uses the data.xml shipped beside the server assembly in place. Nothing is written or
        ' created, so callers have no data file to delete and their Finally blocks skip
        ' File.Delete.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(Path.Combine(sFolder, "data.xml"), {sFolder})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    ''' <summary>
    ''' Answers each message box the screen shows with OK and keeps its text.
    ''' </summary>
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String), Optional ByVal eAnswer As DialogResult = DialogResult.OK) As Timer
        ' A WinForms Timer ticks on the UI thread, and modal message loops keep dispatching it, so
        ' the tick can close a box that the code under test is blocked in.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' Message boxes are found by a type name containing
                                    ' "MessageBox"; ToList snapshots OpenForms first, because
                                    ' Close removes forms from that collection during the loop.
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        ' Where the box's type has a private msgbox_text field,
                                        ' its value is taken as the message; otherwise the window
                                        ' caption is kept.
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        ' DialogResult is set before Close, so the call that
                                        ' showed the box returns eAnswer: OK by default, Yes where
                                        ' a question must be accepted.
                                        oBox.DialogResult = eAnswer
                                        oBox.Close()
                                    Next
                                End Sub
        ' The timer starts at once and stays running for the whole test; callers dispose it first
        ' in their Finally blocks so it stops closing windows.
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>
    ''' As frmTarget opens it for an employee's target row: the employee works Monday to Friday;
    ''' Friday is taken off, so each month of 2024 counts its Mondays to Thursdays, and the
    ''' Friday working-day row goes.
    ''' </summary>
    <Fact>
    Public Sub TargetDays_CountsTheTickedWeekdaysOfEachMonthIntoTheTarget()
        ' No server runs for this test; the form is expected to read and change only
        ' dsWorkingDays.
        SignedIn(1)
        Try
            Dim dsWorkingDays As New DataSet
            ' Five working-day rows for owner 7 with DayID 1 to 5; the checks below, Friday ticked
            ' and Saturday not, show DayID 5 is read as Friday.
            Dim tblDay As DataTable = Table(dsWorkingDays, "tblWorkingDay", "WorkingDayID,ObjectTypeID,OwnerID,DayID,CreatedEmployeeID,UpdatedEmployeeID")
            For iDay As Integer = 1 To 5
                tblDay.Rows.Add(iDay, 1, 7, iDay, 1, 1)
            Next
            ' AcceptChanges marks the rows Unchanged. Deleting an Unchanged row leaves it in the
            ' table as Deleted, which the assertion on Rows(4) relies on; an Added row would
            ' simply vanish.
            dsWorkingDays.AcceptChanges()
            Dim tblTarget As DataTable = Table(New DataSet, "tblEmployeeTargetGrid", "OwnerID,DaysJan,DaysFeb,DaysMar,DaysApr,DaysMay,DaysJun,DaysJul,DaysAug,DaysSep,DaysOct,DaysNov,DaysDec")
            ' The target row for owner 7, with every Days column null until the form writes the
            ' counts back into it.
            Dim drTarget As DataRow = tblTarget.Rows.Add(7)

            Using frm As New callarel.frmTargetDays(dsWorkingDays)
                frm.ObjectTypeID = 1
                frm.OwnerID = 7
                frm.Year = 2024
                ' The target row is handed over before SetWorkingDays runs, so the counts are
                ' written into drTarget when OK is pressed.
                frm.TargetDay(drTarget)
                frm.SetWorkingDays()
                frm.Show()
                ' DoEvents lets Load and the checkbox binding run before the ticks are read.
                Application.DoEvents()
                Assert.True(Control(Of CheckBox)(frm, "chkFriday").Checked)
                Assert.False(Control(Of CheckBox)(frm, "chkSaturday").Checked)

                Control(Of CheckBox)(frm, "chkFriday").Checked = False
                Control(Of Button)(frm, "btnOk").PerformClick()
                Application.DoEvents()
            End Using

            ' January 2024 starts on a Monday: 5 Mondays, Tuesdays and Wednesdays, 4 Thursdays.
            Assert.Equal(19, CInt(drTarget("DaysJan")))
            ' February 2024 (29 days) starts on a Thursday: 5 Thursdays, 4 of the others.
            Assert.Equal(17, CInt(drTarget("DaysFeb")))
            ' Rows(4) is the fifth row, DayID 5 (Friday), kept in the table as Deleted once Friday
            ' is unticked.
            Assert.Equal(DataRowState.Deleted, tblDay.Rows(4).RowState)
            ' Select skips deleted rows by default, so owner 7 keeps four rows: DayID 1 to 4.
            Assert.Equal(4, tblDay.Select("OwnerID = 7").Length)
        Finally
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's month sales button opens the target breakdown: this month's sales of
    ''' the signed-in employee at the signed-in site are asked of the server and listed with their
    ''' GP.
    ''' </summary>
    <Fact>
    Public Sub TargetBreakDown_ListsThisMonthsSalesOfTheSignedInEmployee()
        Dim dsServer As New DataSet("Server")
        ' No integer or boolean columns, only the text columns Name and ProductName, then SaleDate
        ' and TotalGP added after them, so the row below fills them in that order.
        Dim tblBreakdown As DataTable = Table(dsServer, "GPBreakdown", "", , "Name,ProductName")
        tblBreakdown.Columns.Add("SaleDate", GetType(Date))
        tblBreakdown.Columns.Add("TotalGP", GetType(Decimal))
        tblBreakdown.Rows.Add("Head Office", "Galaxy S24", New Date(2024, 5, 2), 85.5D)
        ' The Methods extended property names the service method GPKeyIndicatorsBreakdown beside
        ' the table; it is written into the schema with the data.
        tblBreakdown.ExtendedProperties("Methods") = "GPKeyIndicatorsBreakdown"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Any box the screen raises is recorded and closed; Assert.Empty below then shows that
        ' loading raised none.
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmTargetBreakDown()
                ' A plain form serves as the owner, as the main window would be.
                frm.SalestarOwner = oMain
                frm.BreakDownType = 3
                ' With Day False the breakdown is the month's: the log check expects
                ' blForMonth=True.
                frm.Day = False
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The logged call carries channel 0 and the site and employee IDs (1 and 1) that
                ' SignedIn put in the session.
                Assert.Contains("intChannelID=0 blForMonth=True intSiteID=1 intEmployeeID=1 intloggingEmployeeID=1", oLog.ToString())
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dg_Breakdown")
                Assert.Equal(1, dgv.Rows.Count)
                Assert.Equal("Galaxy S24", CStr(dgv.Rows(0).Cells("ProductName").Value))
                ' The decimal 85.5 is formatted with the session's £ symbol and two decimals.
                Assert.Equal("£85.50", dgv.Rows(0).Cells("TotalGP").FormattedValue)
                frm.Close()
            End Using
        Finally
            ' Disposing the timer first stops it closing forms while the server and session are
            ' torn down.
            oTimer.Dispose()
            oServer.Stop()
            ' Console output goes back to a new auto-flushing writer on standard output, so later
            ' writes do not keep filling this test's StringWriter.
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            ' SignedOut runs last, after the server has stopped and the file is gone, so no screen
            ' can use the proxy in between.
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens it: the company works Monday to Friday; a company target of 12000
    ''' and 240 connections applied evenly to the company alone gives each month a twelfth, and each
    ''' month's days are its weekdays; saving sends the targets and working days to the server.
    ''' </summary>
    <Fact>
    Public Sub Target_AppliesTheCompanyTargetEvenlyOverTheMonthsAndTheirWorkingDays()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblChannel", "ChannelID", , "Name").Rows.Add(2, "Call Centre")
        ' Working days for object type 10 and owner 1: the company's days are Monday to Friday,
        ' which the Friday and Saturday ticks below confirm.
        Dim tblDay As DataTable = Table(dsServer, "tblWorkingDay", "WorkingDayID,ObjectTypeID,OwnerID,DayID,CreatedEmployeeID,UpdatedEmployeeID")
        For iDay As Integer = 1 To 5
            tblDay.Rows.Add(iDay, 10, 1, iDay, 1, 1)
        Next
        ' An empty company target table: the screen opens with no stored company months.
        Dim tblCompany As DataTable = Table(dsServer, "tblCompanyChannelTarget", "CompanyChannelTargetID,ChannelID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,CreatedEmployeeID,UpdatedEmployeeID")
        tblCompany.Columns.Add("Target", GetType(Decimal))
        tblCompany.Columns.Add("TotalTarget", GetType(Decimal))
        Dim tblSite As DataTable = Table(dsServer, "tblSiteChannelTarget", "SiteChannelTargetID,SiteChannelID,SiteID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,TotalSites", , "SiteName")
        tblSite.Columns.Add("Target", GetType(Decimal))
        tblSite.Columns.Add("TotalTarget", GetType(Decimal))
        ' The site's header row, by position: SiteChannelTargetID 0, SiteChannelID 0, SiteID 1,
        ' this year, Month -1, NoOfDays 0, TargetConnection 0, TotalTargetConnection null,
        ' TotalSites 1, SiteName, Target 0 and TotalTarget null. The decimal columns come last
        ' because they were added after Table's text column.
        tblSite.Rows.Add(0, 0, 1, Date.Today.Year, -1, 0, 0, DBNull.Value, 1, "Head Office", 0D, DBNull.Value)
        Table(dsServer, "tblEmployeeTarget", "EmpTargetID,EmployeeID,Year,Month,NoOfDays,TotalEmployees", , "FirstName")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmTarget()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' The screen lists the company targets on opening; the method name in the log is
                ' the only evidence checked.
                Assert.Contains("CompanyChannelTargetList", oLog.ToString())
                Assert.True(Control(Of CheckBox)(frm, "chkFriday").Checked)
                Assert.False(Control(Of CheckBox)(frm, "chkSaturday").Checked)

                ' Equal distribution is chosen before the totals are typed, so Apply splits them
                ' evenly over the twelve months.
                Control(Of RadioButton)(frm, "rbtnCompanyEqual").Checked = True
                Control(Of Control)(frm, "txtCompanyTarget").Text = "12000"
                Control(Of TextBox)(frm, "txtCompanyTargetConnection").Text = "240"
                ' The question whether sites and employees follow is answered neither Yes nor
                ' Cancel: the company alone takes the targets.
                Control(Of Button)(frm, "btnApply").PerformClick()
                Application.DoEvents()

                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvCompany")
                ' 12000 split evenly over 12 months is 1000 in each month, January and December
                ' alike.
                Assert.Equal(1000D, CDec(dgv.Rows(0).Cells("Jan").Value))
                Assert.Equal(1000D, CDec(dgv.Rows(0).Cells("Dec").Value))
                ' The second company row holds connections: 240 over 12 months is 20.
                Assert.Equal(20, CInt(dgv.Rows(1).Cells("Jun").Value))
                ' The expected January day count is worked out from today's year, counting days
                ' that are neither Saturday nor Sunday; a January starting on a Monday, for
                ' example, gives 20 plus Monday to Wednesday of its last partial week, 23.
                Dim iWeekdays As Integer = Enumerable.Range(1, Date.DaysInMonth(Date.Today.Year, 1)).Count(Function(d) New Date(Date.Today.Year, 1, d).DayOfWeek <> DayOfWeek.Saturday AndAlso New Date(Date.Today.Year, 1, d).DayOfWeek <> DayOfWeek.Sunday)
                ' The third company row holds each month's working days.
                Assert.Equal(iWeekdays, CInt(dgv.Rows(2).Cells("Jan").Value))

                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' Save is checked only by the TargetSave call reaching the server.
                Assert.Contains("TargetSave", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens it: the server names the employees Anna then Ben, and only Ben has a
    ''' stored target this year (500 in January); his row shows it, and Anna's row shows none.
    ''' </summary>
    <Fact>
    Public Sub Target_ShowsEachEmployeesStoredTargetOnTheirOwnRow()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblChannel", "ChannelID", , "Name").Rows.Add(2, "Call Centre")
        ' Only the working-day schema is needed; no days are stored, so none are ticked.
        Table(dsServer, "tblWorkingDay", "WorkingDayID,ObjectTypeID,OwnerID,DayID,CreatedEmployeeID,UpdatedEmployeeID")
        Dim tblCompany As DataTable = Table(dsServer, "tblCompanyChannelTarget", "CompanyChannelTargetID,ChannelID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,CreatedEmployeeID,UpdatedEmployeeID")
        tblCompany.Columns.Add("Target", GetType(Decimal))
        tblCompany.Columns.Add("TotalTarget", GetType(Decimal))
        Dim tblSite As DataTable = Table(dsServer, "tblSiteChannelTarget", "SiteChannelTargetID,SiteChannelID,SiteID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,TotalSites", , "SiteName")
        tblSite.Columns.Add("Target", GetType(Decimal))
        tblSite.Columns.Add("TotalTarget", GetType(Decimal))
        ' The same site header row as the company test, so the site tab has one site.
        tblSite.Rows.Add(0, 0, 1, Date.Today.Year, -1, 0, 0, DBNull.Value, 1, "Head Office", 0D, DBNull.Value)
        ' The employees as the server names them (EmpTargetID 0), then Ben's stored January.
        Dim tblEmployee As DataTable = Table(dsServer, "tblEmployeeTarget", "EmpTargetID,EmployeeID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,TotalEmployees", , "FirstName")
        tblEmployee.Columns.Add("Amount", GetType(Decimal))
        tblEmployee.Columns.Add("TotalTarget", GetType(Decimal))
        tblEmployee.PrimaryKey = Nothing
        ' Employee 1 as the server names the employees: EmpTargetID 0, no year, month 0, zero days
        ' and connections, TotalEmployees 2, no Amount.
        tblEmployee.Rows.Add(0, 1, DBNull.Value, 0, 0, 0, 0, 2, "Anna", DBNull.Value, DBNull.Value)
        tblEmployee.Rows.Add(0, 2, DBNull.Value, 0, 0, 0, 0, 2, "Ben", DBNull.Value, DBNull.Value)
        ' Employee 2's stored January: EmpTargetID 71, this year, month 1, 20 days, 5 connections,
        ' Amount 500 and TotalTarget 500.
        tblEmployee.Rows.Add(71, 2, Date.Today.Year, 1, 20, 5, 5, 2, "Ben", 500D, 500D)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmTarget()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' Index 1 is the employees' tab; switching to it is what loads the employee grid.
                Control(Of TabControl)(frm, "tcMain").SelectedIndex = 1
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvEmployee")
                ' Each employee has a GP row and a Connection row, read by header text and January
                ' value. Employee 1's pair comes first with 0, then employee 2's pair with Amount
                ' 500 and TargetConnection 5.
                Assert.Equal({"Anna (GP) 0", "Anna (Connection) 0", "Ben (GP) 500", "Ben (Connection) 5"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.HeaderCell.Value) & " " & CDec(r.Cells("Jan").Value).ToString("0")).ToArray())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The company's target of 1000 raised to 1004 (0.4%) and the employees reset in proportion: Ben's
    ''' January of 500 becomes 502.
    ''' </summary>
    <Fact>
    Public Sub Target_ResetsTheEmployeesByTheExactShareOfTheCompanyTargetsChange()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblChannel", "ChannelID", , "Name").Rows.Add(2, "Call Centre")
        Table(dsServer, "tblWorkingDay", "WorkingDayID,ObjectTypeID,OwnerID,DayID,CreatedEmployeeID,UpdatedEmployeeID")
        Dim tblCompany As DataTable = Table(dsServer, "tblCompanyChannelTarget", "CompanyChannelTargetID,ChannelID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,CreatedEmployeeID,UpdatedEmployeeID")
        tblCompany.Columns.Add("Target", GetType(Decimal))
        tblCompany.Columns.Add("TotalTarget", GetType(Decimal))
        ' The company's stored January: 20 days, 10 connections, Target 1000, TotalTarget 1000.
        tblCompany.Rows.Add(1, 2, Date.Today.Year, 1, 20, 10, 10, 1, 1, 1000D, 1000D)
        Dim tblSite As DataTable = Table(dsServer, "tblSiteChannelTarget", "SiteChannelTargetID,SiteChannelID,SiteID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,TotalSites", , "SiteName")
        tblSite.Columns.Add("Target", GetType(Decimal))
        tblSite.Columns.Add("TotalTarget", GetType(Decimal))
        tblSite.Rows.Add(0, 0, 1, Date.Today.Year, -1, 0, 0, DBNull.Value, 1, "Head Office", 0D, DBNull.Value)
        Dim tblEmployee As DataTable = Table(dsServer, "tblEmployeeTarget", "EmpTargetID,EmployeeID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,TotalEmployees", , "FirstName")
        tblEmployee.Columns.Add("Amount", GetType(Decimal))
        tblEmployee.Columns.Add("TotalTarget", GetType(Decimal))
        tblEmployee.PrimaryKey = Nothing
        tblEmployee.Rows.Add(0, 2, DBNull.Value, 0, 0, 0, 0, 1, "Ben", DBNull.Value, DBNull.Value)
        ' The only employee's stored January of 500, the value the proportional reset scales.
        tblEmployee.Rows.Add(71, 2, Date.Today.Year, 1, 20, 5, 5, 1, "Ben", 500D, 500D)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmTarget()
                frm.Show()
                Application.DoEvents()
                Control(Of TabControl)(frm, "tcMain").SelectedIndex = 1
                Application.DoEvents()
                ' The company target goes from 1000 to 1004, a change of 4 in 1000 (0.4%).
                Control(Of Control)(frm, "txtCompanyTarget").Text = "1004"
                Control(Of RadioButton)(frm, "rbtnEmployeePropotionally").Checked = True
                ' Proportional reset scales each employee month by the company's new total over
                ' its old one: 500 × 1004 / 1000 = 502.
                Control(Of Button)(frm, "btnResetEmployee").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' Row 0 is the employee's GP row, whose January must be exactly 502, with no
                ' rounding of the 0.4% share.
                Assert.Equal(502D, CDec(Control(Of DataGridView)(frm, "dgvEmployee").Rows(0).Cells("Jan").Value))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A site's total of 500 (all in January) typed as 502 (0.4% more) and distributed in proportion from
    ''' the grid's menu: January becomes 502.
    ''' </summary>
    <Fact>
    Public Sub Target_DistributesASitesTypedTotalByTheExactShareOfItsChange()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblChannel", "ChannelID", , "Name").Rows.Add(2, "Call Centre")
        Table(dsServer, "tblWorkingDay", "WorkingDayID,ObjectTypeID,OwnerID,DayID,CreatedEmployeeID,UpdatedEmployeeID")
        Table(dsServer, "tblCompanyChannelTarget", "CompanyChannelTargetID,ChannelID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,CreatedEmployeeID,UpdatedEmployeeID")
        Table(dsServer, "tblEmployeeTarget", "EmpTargetID,EmployeeID,Year,Month,NoOfDays,TotalEmployees", , "FirstName")
        Dim tblSite As DataTable = Table(dsServer, "tblSiteChannelTarget", "SiteChannelTargetID,SiteChannelID,SiteID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,TotalSites", , "SiteName")
        tblSite.Columns.Add("Target", GetType(Decimal))
        tblSite.Columns.Add("TotalTarget", GetType(Decimal))
        ' Both rows below share SiteID 1, so the table must carry no key that would reject the
        ' second.
        tblSite.PrimaryKey = Nothing
        tblSite.Rows.Add(0, 0, 1, Date.Today.Year, -1, 0, 0, DBNull.Value, 1, "Head Office", 0D, DBNull.Value)
        ' The site's stored January: SiteChannelTargetID 7, 20 days, 10 connections, Target 500,
        ' TotalTarget 500.
        tblSite.Rows.Add(7, 1, 1, Date.Today.Year, 1, 20, 10, 10, 1, "Head Office", 500D, 500D)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmTarget()
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvSite")
                ' The Total value is set in the bound row itself, as typing it in the grid would
                ' do; Total is a column of the grid's own table, not of the server's.
                CType(dgv.Rows(0).DataBoundItem, DataRowView).Row("Total") = 502D
                ' The menu distributes the current row's total, so the current cell is moved onto
                ' that row's Total.
                dgv.CurrentCell = dgv.Rows(0).Cells("Total")
                ' The menu item is reached through _tsmiPropotionally, the private field VB keeps
                ' behind a WithEvents member, because a ToolStripMenuItem is not a child control
                ' that Controls.Find could find.
                CType(GetType(callarel.frmTarget).GetField("_tsmiPropotionally", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), ToolStripMenuItem).PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' January held the whole old total of 500, so it takes the whole new one: 500 ×
                ' 502 / 500 = 502.
                Assert.Equal(502D, CDec(dgv.Rows(0).Cells("Jan").Value))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the volume bonus matrix: a network's bonus per connection type
    ''' and accelerator is shown in pounds; an amount edited in the grid is saved to its volume
    ''' bonus with the network, accelerator and connection type of its cell.
    ''' </summary>
    <Fact>
    Public Sub VolumeBonusMatrix_SavesTheEditedBonusOfItsCell()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblNetwork", "NetworkID", , "Name").Rows.Add(1, "Network A")
        ' The matrix as shown (amounts by accelerator) and its volume bonus IDs, cell for cell.
        Table(dsServer, "dsMatrix", "", , "Connection Type,3").Rows.Add("Consumer", "10")
        ' The IDs table mirrors the shown matrix cell for cell: connection type 5's cell under
        ' accelerator column "3" holds volume bonus 51.
        Table(dsServer, "dsMatrixID", "", , "ConnectionTypeID,3").Rows.Add("5", "51")
        For Each sTable As String In {"dsMatrix", "dsMatrixID"}
            ' Both matrix tables are tagged with the VolumeBonusMatrix service method.
            dsServer.Tables(sTable).ExtendedProperties("Methods") = "VolumeBonusMatrix"
        Next
        Dim tblBonus As DataTable = Table(dsServer, "tblVolumeBonus", "VolumeBonusID,AcceleratorID,VolumeBonusConnectionTypeID,NetworkID")
        tblBonus.Columns.Add("Commission", GetType(Decimal))
        ' Volume bonus 51, by position: accelerator 3, connection type 5, network 1, commission
        ' 10.
        tblBonus.Rows.Add(51, 3, 5, 1, 10D)
        ' The key is set before the data is written, so it is saved in the schema; the
        ' Rows.Find(51) check below needs a key on the table that comes back.
        tblBonus.PrimaryKey = {tblBonus.Columns("VolumeBonusID")}
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmVolumeBonusMatrixSearch()
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                Application.DoEvents()
                ' Network 1 is the only network, and the matrix is asked for with it when the form
                ' opens.
                Assert.Contains("VolumeBonusMatrix iNetworkID=1", oLog.ToString())
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvVolumeBonusMatrix")
                ' Cell 1 is accelerator column "3"; its text value "10" is shown as "£10.00".
                Assert.Equal("£10.00", CStr(dgv.Rows(0).Cells(1).Value))

                dgv.CurrentCell = dgv.Rows(0).Cells(1)
                ' Editing through the editing control sends the new amount through the grid's own
                ' edit and commit events, as typing would.
                dgv.BeginEdit(True)
                dgv.EditingControl.Text = "12.5"
                dgv.EndEdit()
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' Saving looks up bonus 51, the ID in the same cell of dsMatrixID, and then sends
                ' that one changed row.
                Assert.Contains("VolumeBonusMatrixList iVBMatrixID=51", oLog.ToString())
                Assert.Contains("VolumeBonusMatrixSave dsChanges=DataSet[tblVolumeBonus(1)]", oLog.ToString())
                ' The saved row is read back through the proxy straight from the server, not from
                ' the form's data.
                Dim drSaved As DataRow = Common.oWS.VolumeBonusMatrixList(51, "D1").Tables("tblVolumeBonus").Rows.Find(51)
                Assert.Equal(12.5D, CDec(drSaved("Commission")))
                ' Accelerator, connection type and network must keep the values the edited cell
                ' stands for: 3, 5 and 1.
                Assert.Equal(3, CInt(drSaved("AcceleratorID")))
                Assert.Equal(5, CInt(drSaved("VolumeBonusConnectionTypeID")))
                Assert.Equal(1, CInt(drSaved("NetworkID")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens it: the dealers of May 2024 are listed with their connections (a
    ''' dealer's link shows its networks), and the dealer ticked in the grid is sent with the month
    ''' to the server's volume bonus calculation.
    ''' </summary>
    <Fact>
    Public Sub VolumeBonusCalculate_SendsTheSelectedDealersOfTheMonthToTheCalculation()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblReferenceData", "DataType,ID", , "Name").Rows.Add(9, 3, "Independent")
        ' Dealer list: integer DealerID, SelectDealer and Connection, boolean bOnStop, then the
        ' reference and name texts.
        Dim tblDealers As DataTable = Table(dsServer, "tblValumeBonusDealerList", "DealerID,SelectDealer,Connection", "bOnStop", "customerreference,OrganisationName")
        tblDealers.Rows.Add(21, 0, 140, False, "D021", "Northgate Mobiles")
        ' The second dealer is on stop; it is still listed, as the two-row check below shows.
        tblDealers.Rows.Add(22, 0, 35, True, "D022", "Quayside Phones")
        tblDealers.ExtendedProperties("Methods") = "VolumeBonusCaculateDealerList"
        ' Detail rows per dealer; the details window must show only the clicked dealer's row.
        Dim tblDetails As DataTable = Table(dsServer, "tblValumeBonusDealerDetailsList", "DealerID,Connection", , "network,accelerator")
        tblDetails.Rows.Add(21, 140, "Network A", "Gold")
        tblDetails.Rows.Add(22, 35, "Network A", "Silver")
        tblDetails.ExtendedProperties("Methods") = "VolumeBonusCaculateDealerDetailList"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmVolumeBonusCalculate()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbYear").Text = "2024"
                ' SelectedIndex 4 is the fifth month, which the log shows as month=5.
                Control(Of ComboBox)(frm, "cmbMonth").SelectedIndex = 4
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Contains("VolumeBonusCaculateDealerList Year=2024 month=5", oLog.ToString())
                Dim dgvDealers As DataGridView = Control(Of DataGridView)(frm, "dgvResults")
                Assert.Equal(2, dgvDealers.Rows.Count)

                ' The user ticks the first dealer in the grid: its row's edit is still open.
                dgvDealers.CurrentCell = dgvDealers.Rows(0).Cells("SelectDealer")
                ' The tick goes into the current cell without ending the edit, so the select
                ' button must pick up a value not yet committed to the row.
                dgvDealers.CurrentCell.Value = 1
                Control(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                ' Only the ticked dealer is sent: a DataSet holding one tblValumeBonusDealerList
                ' row, with the year and month searched.
                Assert.Contains("VolumeBonusCaculate ds=DataSet[tblValumeBonusDealerList(1)] Year=2024 month=5", oLog.ToString())
                ' The success text must match exactly, including the two spaces before the year.
                Assert.Contains("Successfully calculated volume bonus for month :May  2024", lstMessages)

                ' The first dealer's connections link opens its networks alone.
                Dim lstDetails As New List(Of String)
                ' The handler reads each details row as its accelerator and connection count, then
                ' closes the window, so the click below can return.
                Dim oDetails As Timer = WhenOpen("frmVolumeBonusCalculateDetails", Sub(f)
                                                                                        For Each oRow As DataGridViewRow In Control(Of DataGridView)(f, "dgvResults").Rows
                                                                                            ' VB's & turns both cell values into strings and
                                                                                            ' joins them, e.g. "Gold 140".
                                                                                            lstDetails.Add(oRow.Cells("accelerator").Value & " " & oRow.Cells("Connection").Value)
                                                                                        Next
                                                                                        f.Close()
                                                                                    End Sub)
                dgvDealers.CurrentCell = dgvDealers.Rows(0).Cells("Connection")
                ' OnCellContentClick is protected, so it is invoked by reflection with the
                ' Connection column and row 0, the same event a click on the link raises.
                GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dgvDealers, {New DataGridViewCellEventArgs(dgvDealers.Columns("Connection").Index, 0)})
                ' The details timer is disposed straight away, so it cannot act on any window
                ' opened later.
                oDetails.Dispose()
                ' The details call takes the year and the month in its two similarly named
                ' parameters, then dealer code D1, category 0 and dealer 21.
                Assert.Contains("VolumeBonusCaculateDealerDetailList iVolumeBonusCaculateDealerID=2024 iVolumeBonusCaculateDealerID1=5 strDealerCode=D1 DealerCategory=0 DealerID=21", oLog.ToString())
                ' Only dealer 21's details (Gold, 140) are listed, not dealer 22's.
                Assert.Equal({"Gold 140"}, lstDetails.ToArray())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the network volume bonus: the service providers' networks of May
    ''' 2024 are listed; the one ticked in the grid is sent with the month to the server's
    ''' calculation, and with none ticked the calculation asks for one.
    ''' </summary>
    <Fact>
    Public Sub NetworkVolumeBonusCalculate_SendsTheTickedNetworkOfTheMonthToTheCalculation()
        Dim dsServer As New DataSet("Server")
        Dim tblNetworks As DataTable = Table(dsServer, "tblVolumeBonusNetworkList", "supplierid,networkID,SelectNetWork,ActualConnectionCount", , "serviceprovider,network,DisplayConnectionVolume")
        tblNetworks.Columns.Add("Bonus", GetType(Decimal))
        ' Two networks of supplier 8; the first has 140 connections and a bonus of 700.
        tblNetworks.Rows.Add(8, 1, 0, 140, "Carrier One", "Network A", "140", 700D)
        tblNetworks.Rows.Add(8, 2, 0, 20, "Carrier One", "Network B", "20", 0D)
        ' The network list is tagged with the service method that answers the search.
        tblNetworks.ExtendedProperties("Methods") = "VolumeBonusCaculateNetworkList"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' The workstation's report printer, as sign-in takes it (a PDF printer shows no progress window).
            cSession.ReportPrinter = "PDF Printer"
            Using oMain As New Form, frm As New callarel.frmNetworkVolumeBornusCalculate()
                ' This form takes its owner through CalritroOwner, while others above use
                ' SalestarOwner.
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbYear").Text = "2024"
                Control(Of ComboBox)(frm, "cmbMonth").SelectedIndex = 4
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Contains("VolumeBonusCaculateNetworkList Year=2024 month=5", oLog.ToString())
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvResults")
                Assert.Equal(2, dgv.Rows.Count)

                ' The user ticks the first network in the grid: its row's edit is still open.
                dgv.CurrentCell = dgv.Rows(0).Cells(0)
                ' Cell 0 is the tick column SelectNetWork; the value is set while the edit is
                ' still open, as in the dealer test.
                dgv.CurrentCell.Value = 1
                Control(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                Assert.Contains("VolumeBonusCaculateNetwork ds=DataSet[tblVolumeBonusNetworkList(1)] Year=2024 month=5", oLog.ToString())
                ' Exactly one message so far: the success text, with its two spaces before the
                ' year.
                Assert.Equal({"Successfully calculated volume bonus for month :May  2024"}, lstMessages.ToArray())

                ' Unticked, none is selected.
                Dim drvNetwork As DataRowView = CType(dgv.Rows(0).DataBoundItem, DataRowView)
                ' The untick is written through the DataRowView and ended, so the table itself
                ' holds 0 when the button reads it.
                drvNetwork("SelectNetWork") = 0
                drvNetwork.EndEdit()
                Control(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                ' Last is used because the earlier success message stays in the list.
                Assert.Equal("Please select at least one Service Provider/Network", lstMessages.Last())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            ' The report printer is put back to empty, as the other tests expect it.
            cSession.ReportPrinter = ""
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the network volume bonus opens a network's details: a network with no detail rows in the month opens
    ''' on an empty grid, with no error.
    ''' </summary>
    <Fact>
    Public Sub NetworkVolumeBonusCalculateDetails_ANetworkWithoutDetailsOpensOnAnEmptyGrid()
        Dim dsDetails As New DataSet
        ' The only details row is for network 2 of supplier 8, while the form opens for network 1
        ' of supplier 8, so no row matches.
        Table(dsDetails, "tblVolumeBonusNetworkDetailsList", "NetWorkID,SupplierID").Rows.Add(2, 8)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' No server or session is set up: the form works only from the Details DataSet given
            ' in the initializer.
            Using frm As New callarel.frmNetworkVolumeBornusCalculateDetails With {.NetworkID = 1, .ServiceProviderID = 8, .Details = dsDetails}
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' An empty grid with no error box is the expected result when no details row
                ' matches.
                Assert.Equal(0, Control(Of DataGridView)(frm, "dgvResults").Rows.Count)
            End Using
        Finally
            oTimer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the automated reconciliation: a statement file of two lines (phone
    ''' number, amount) is mapped and accepted; each line is matched to its connection's expected
    ''' commission of 100.00, the 100.00 pays one in full, the 80.00 leaves the other short, the
    ''' payments go to the server, and Dispute opens the dispute report of the saved statement.
    ''' </summary>
    <Fact>
    Public Sub AutomatedReconciliation_MatchesTheStatementAndDisputesTheShortPayment()
        Dim dsServer As New DataSet("Server")
        Dim tblMapField As DataTable = Table(dsServer, "tblCommissionStatementMapField", "MapFieldID,DataTypeID", , "MapFieldName")
        ' Map fields by ID: 1 skips a column, 2 is commission with DataTypeID 5, 4 is phone number
        ' with DataTypeID 2. The mapping below uses 4 for the file's first column and 2 for its
        ' second.
        tblMapField.Rows.Add(1, 0, "Do not import")
        tblMapField.Rows.Add(2, 5, "Commission")
        tblMapField.Rows.Add(4, 2, "Phone number")
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(8, "Carrier One")
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Table(dsServer, "tblNetwork", "NetworkID", , "Name").Rows.Add(1, "Network A")
        ' The saved configurations start empty, so the name typed later is a new configuration.
        Table(dsServer, "tblCommissionStatementConfiguration", "CommissionStatementConfigurationID,ServiceProviderID,UpdatedEmployeeID", , "ConfigurationName")
        Table(dsServer, "tblCommissionStatementConfigurationDetail", "CommissionStatementConfigurationDetailID,CommissionStatementConfigurationID,MapFieldID", , "FileField")
        Table(dsServer, "tblCommissionStatementConfigurationRule", "CommissionStatementConfigurationRuleID,CommissionStatementConfigurationDetailID,RuleID", , "RuleName,SourceField,Value")
        Table(dsServer, "tblCommissionStatementConfigurationElement", "CommissionStatementConfigurationElementID,CommissionStatementConfigurationDetailID,CommissionStatementConfigurationRuleID,ProductCategoryCommissionElementID")
        For Each sTable As String In {"tblCommissionStatementConfigurationDetail", "tblCommissionStatementConfigurationRule", "tblCommissionStatementConfigurationElement"}
            dsServer.Tables(sTable).ExtendedProperties("Methods") = "CommissionStatementConfigurationList"
        Next
        ' Element 5 is the one the connection elements below carry in
        ' ProductCategoryCommissionElementID.
        Table(dsServer, "tblCommissionElements", "ProductCategoryCommissionElementID", , "Name").Rows.Add(5, "Upfront")
        dsServer.Tables("tblCommissionElements").ExtendedProperties("Methods") = "CommissionStatementComElementList"
        Dim tblStatement As DataTable = Table(dsServer, "tblCommissionStatement", "CommissionStatementID,SeviceProviderID,UpdatedEmployeeID", , "StatementReference,Note")
        For Each sColumn As String In {"StatementDate", "PeriodStartDate", "PeriodEndDate", "CutoffDate"}
            tblStatement.Columns.Add(sColumn, GetType(Date))
        Next
        ' The server numbers a new statement.
        tblStatement.Columns("CommissionStatementID").AutoIncrement = True
        ' The first saved statement gets ID 501, the number the dispute report must show at the
        ' end.
        tblStatement.Columns("CommissionStatementID").AutoIncrementSeed = 501
        tblStatement.PrimaryKey = {tblStatement.Columns("CommissionStatementID")}
        Table(dsServer, "tblCommissionStatementNetwork", "CommissionStatementNetworkID,CommissionStatementID,NetworkID,UpdatedEmployeeID").ExtendedProperties("Methods") = "CommissionStatementWithNetworkList"
        Dim tblSearch As DataTable = Table(dsServer, "tblReconciliationSearch", "ConnectionID", "bActive", "PhoneNumber,IMEI")
        ' The two connections searched by phone number, 31 and 32, one for each line of the
        ' statement file.
        tblSearch.Rows.Add(31, True, "07700900001", "")
        tblSearch.Rows.Add(32, True, "07700900002", "")
        ' The first of this month, moved back one month, then four days on: the 5th of last month,
        ' as each connection's activation date.
        Dim dtActivated As Date = New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(-1).AddDays(4)
        Dim tblConnection As DataTable = Table(dsServer, "tblConnection", "ConnectionID,SaleOrderID,ReconciliationStatusID,ConnectionStatusID,UpdatedEmployeeID", "bActive", "DesputeNote")
        Dim tblComponent As DataTable = Table(dsServer, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ReconciliationStatusID,UpdatedEmployeeID", "bReconciled,IsClawBack,bActive")
        Dim tblElement As DataTable = Table(dsServer, "tblConnectionComponentCommission", "ConnectionComponentCommissionID,ConnectionComponentID,ProductCategoryCommissionElementID,ReconciledEmployeeID,UpdatedEmployeeID", "bManuallyPaid,bReconciled", "ElementName")
        ' Both tables get the same commission total and disconnection columns.
        For Each tbl As DataTable In {tblConnection, tblComponent}
            tbl.Columns.Add("TotalCommissionDue", GetType(Decimal))
            tbl.Columns.Add("TotalCommissionPaid", GetType(Decimal))
            tbl.Columns.Add("DisconnectedDate", GetType(Date))
        Next
        tblConnection.Columns.Add("ActivatedDate", GetType(Date))
        tblComponent.Columns.Add("UpdatedDate", GetType(Date))
        tblElement.Columns.Add("CommissionDue", GetType(Decimal))
        tblElement.Columns.Add("CommissionPaid", GetType(Decimal))
        For Each sColumn As String In {"CommissionDueDate", "CommissionPaidDate", "ReconciledDate"}
            tblElement.Columns.Add(sColumn, GetType(Date))
        Next
        For iConnection As Integer = 31 To 32
            ' Connection i by position: sale order 0, reconciliation status 1, connection status
            ' 1, updated by 1, active, empty dispute note, 100 due, nothing paid, not
            ' disconnected, activated on dtActivated.
            tblConnection.Rows.Add(iConnection, 0, 1, 1, 1, True, "", 100D, DBNull.Value, DBNull.Value, dtActivated)
            ' Component i + 10 (41 and 42) belongs to connection i with 100 due.
            tblComponent.Rows.Add(iConnection + 10, iConnection, 1, 1, False, False, True, 100D, DBNull.Value, DBNull.Value, DBNull.Value)
            ' Element i + 20 (51 and 52) of component i + 10: element 5, named Upfront, 100 due,
            ' due ten days after activation, not yet paid or reconciled.
            tblElement.Rows.Add(iConnection + 20, iConnection + 10, 5, DBNull.Value, 1, False, False, "Upfront", 100D, DBNull.Value, dtActivated.AddDays(10), DBNull.Value, DBNull.Value)
        Next
        tblComponent.ExtendedProperties("Methods") = "SaleOrderConnectionList"
        tblElement.ExtendedProperties("Methods") = "ReconciliationPaymentElementDetailList"
        ' Keyed by element ID, so the saved payment can be matched to element 52 later.
        tblElement.PrimaryKey = {tblElement.Columns("ConnectionComponentCommissionID")}
        Dim tblPayment As DataTable = Table(dsServer, "tblCommissionPayment", "CommissionPaymentID,CommissionStatementID,UpdatedEmployeeID", "IsUnrecognised,IsResolved,IsClawback", "PaymentReference,Note")
        tblPayment.Columns.Add("PaymentDate", GetType(Date))
        tblPayment.Columns.Add("PaymentAmount", GetType(Decimal))
        Table(dsServer, "tblCommissionPaymentConnectionComponent", "CommissionPaymentID,ConnectionComponentCommissionID,UpdatedEmployeeID", "IsClawback").Columns.Add("Amount", GetType(Decimal))
        dsServer.Tables("tblCommissionPaymentConnectionComponent").ExtendedProperties("Methods") = "ReconciliationCommissionPaymentList"
        Table(dsServer, "tblCommissionStatementSearch", "CommissionStatementID", , "StatementReference").ExtendedProperties("Methods") = "CommissionRecentStatementSearch"
        ' The file has not been imported before.
        Table(dsServer, "tblFileCheck", "", "CommissionStatementCheckFileValidity").Rows.Add(True)
        Dim sStatementFile As String = Path.Combine(Path.GetTempPath(), "statement" & Guid.NewGuid().ToString("N") & ".csv")
        ' Two lines, each a phone number and an amount, with LF endings and no header line; a
        ' unique name keeps parallel runs apart.
        File.WriteAllText(sStatementFile, "07700900001,100.00" & vbLf & "07700900002,80.00" & vbLf)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        ' Every box is answered Yes, so both the first-data-row question and the success message
        ' appear, in order.
        Dim lstMessages As New List(Of String)
        ' The questions (mark the first data row) are answered Yes.
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Dim sDisputeStatement As String = Nothing
        ' A separate, slower timer waits for the dispute report and reads it, because the Dispute
        ' click blocks until that window closes.
        Dim oDispute As New Timer With {.Interval = 200}
        AddHandler oDispute.Tick, Sub()
                                      Dim frmDispute As Form = Application.OpenForms.OfType(Of callarel.frmCommissionDisputeReport)().FirstOrDefault()
                                      ' Nothing is done until the report form exists and is
                                      ' visible, so its fields are filled before they are read.
                                      If frmDispute Is Nothing OrElse Not frmDispute.Visible Then Exit Sub
                                      ' The timer stops itself before reading, so a second tick
                                      ' cannot read the window again while it closes.
                                      oDispute.Stop()
                                      ' Records the statement ID the report was given and the
                                      ' reference it shows, e.g. "501 CS-0501".
                                      sDisputeStatement = CType(frmDispute, callarel.frmCommissionDisputeReport).CommissionStatementID & " " & Control(Of TextBox)(frmDispute, "txtStatementRef").Text
                                      frmDispute.Close()
                                  End Sub
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmAutomatedReconciliation()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' The file the open-file dialog gives.
                frm.sXlsFilepath = sStatementFile
                frm.sXlsFileName = Path.GetFileName(sStatementFile)
                Control(Of TextBox)(frm, "txtFileName").Text = frm.sXlsFileName
                ' Load reads the file into the map grid, one column per file field.
                Control(Of Button)(frm, "btnLoad").PerformClick()
                Application.DoEvents()
                Dim dgvMap As DataGridView = Control(Of DataGridView)(frm, "dgvMapData")
                ' Ticking row 0 as the first data row raises the question answered Yes; it is the
                ' first message in the list.
                dgvMap.Rows(0).Cells("FirstDataRow").Value = True
                Application.DoEvents()
                For Each oMap In {New With {.Column = "Column0", .MapField = 4}, New With {.Column = "Column1", .MapField = 2}}
                    ' The map grid's row at index 10 is where each file column's map field is set:
                    ' Column0 to 4 (phone number), Column1 to 2 (commission).
                    dgvMap.CurrentCell = dgvMap.Rows(10).Cells(oMap.Column)
                    dgvMap.CurrentCell.Value = oMap.MapField
                Next
                ' A configuration name is typed in, so the mapping is kept under a new
                ' configuration.
                Control(Of ComboBox)(frm, "cboConfiguration").Text = "Monthly statement"
                Control(Of Button)(frm, "btnOK").PerformClick()
                Application.DoEvents()

                ' Single requires exactly one statement window to be open after OK.
                Dim frmStatement As Form = Application.OpenForms.OfType(Of callarel.frmAutomatedReconciliationComStatement)().Single()
                Control(Of TextBox)(frmStatement, "txtStatementRef").Text = "CS-0501"
                Control(Of Button)(frmStatement, "btnAcceptFile").PerformClick()
                Application.DoEvents()
                ' Only the question and the success message may appear; any error box would add a
                ' message here.
                Assert.Equal({"Do you want to mark this row as first data row?", "Successfully updated."}, lstMessages.ToArray())
                Assert.Contains("AutoCommissionReconciliationSave", oLog.ToString())
                ' The 100.00 line meets connection 31's 100 due in full.
                Assert.Equal("(1 Connections)", Control(Of Label)(frmStatement, "lblFullyPaidCount").Text)
                ' The 80.00 line leaves connection 32 short of its 100 due.
                Assert.Equal("(1 Connections)", Control(Of Label)(frmStatement, "lblUnderPaidCount").Text)
                ' The under-paid box shows the 80.00 received against the short connection.
                Assert.Equal("£80.00", Control(Of TextBox)(frmStatement, "txtUnderPaid").Text)
                Dim tblPaid As DataTable = Common.oWS.ReconciliationPaymentElementDetailList(32, 8, Date.Today, "D1").Tables("tblConnectionComponentCommission")
                ' Element 52 (connection 32's Upfront) now holds 80 paid on the server.
                Assert.Equal(80D, CDec(tblPaid.Select("ConnectionComponentCommissionID = 52")(0)("CommissionPaid")))

                ' The dispute timer is started only now, so it cannot catch any earlier form.
                oDispute.Start()
                Control(Of Button)(frmStatement, "btnDispute").PerformClick()
                Application.DoEvents()
                ' The report opens on the statement just saved: ID 501 from the seed and the typed
                ' reference.
                Assert.Equal("501 CS-0501", sDisputeStatement)
                frmStatement.Close()
            End Using
        Finally
            oDispute.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            ' The statement file lives outside the server's data file, so it is deleted on its
            ' own.
            File.Delete(sStatementFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Clock In button opens it, at a site whose clock-in method is the
    ''' keyboard: a wrong password is refused and nothing is sent; with the employee's password the
    ''' clock-in reaches the server with the employee, site and time.
    ''' </summary>
    <Fact>
    Public Sub ClockInOutRegister_ClocksTheEmployeeInWithTheirPassword()
        Dim dsServer As New DataSet("Server")
        ' Site 1 with clock-in method 1; that method is what the saved clock-in must carry.
        Table(dsServer, "tblSite", "SiteID,ClockInMethodID", , "Name").Rows.Add(1, 1, "Head Office")
        Dim tblEmployee As DataTable = Table(dsServer, "tblEmployee", "EmployeeID,ClockInTimeReasonID", , "UserName,Password,FirstName,LastName,Comment")
        tblEmployee.PrimaryKey = {tblEmployee.Columns("EmployeeID")}
        ' The password is stored encoded by Common.EncodePassword, so only typing "secret" matches
        ' it.
        tblEmployee.Rows.Add(7, DBNull.Value, "ann", Common.EncodePassword("secret"), "Ann", "Lee", DBNull.Value)
        ' Employees and reasons are both tagged with ClockInOutSelect, the call the register loads
        ' from.
        tblEmployee.ExtendedProperties("Methods") = "ClockInOutSelect"
        Table(dsServer, "tblClockInTimeReason", "ClockInTimeReasonID", "bIsClockInReason,bIsClockOutReason,bIsAbsentReason", "Name").ExtendedProperties("Methods") = "ClockInOutSelect"
        Dim tblClock As DataTable = Table(dsServer, "tblClockInOut", "ClockInOutID,UserID,SiteID,WorkstationID,ClockInMethodID,ClockInTimeReasonID,ClockOutTimeReasonID,CreatedEmployeeID,UpdatedEmployeeID", "bClockOut", "Comment,IPAddress")
        tblClock.Columns.Add("ClockInOutDate", GetType(Date))
        tblClock.Columns.Add("ClockInTime", GetType(Date))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim sSentBeforeRightPassword As String = Nothing
        ' The handler selects employee 7 and tries the wrong password, then the right one. It
        ' snapshots the log between the two, which shows that nothing was sent after the refusal.
        Dim oRegister As Timer = WhenOpen("frmClockInOutRegister", Sub(f)
                                                                        Control(Of ComboBox)(f, "cmbUserName").SelectedValue = 7
                                                                        Control(Of TextBox)(f, "txtPassword").Text = "wrong"
                                                                        Control(Of Button)(f, "btnOK").PerformClick()
                                                                        sSentBeforeRightPassword = oLog.ToString()
                                                                        Control(Of TextBox)(f, "txtPassword").Text = "secret"
                                                                        Control(Of Button)(f, "btnOK").PerformClick()
                                                                    End Sub)
        Try
            SignedIn(iPort)
            ' The main window's Clock In (frmMain.14), whose owner is the main window itself.
            Dim frm As New callarel.frmClockInOutRegister(cSession.LogedInSiteID, False, False)
            Try
                ' A dialog result of OK shows the register closed itself after the good password.
                Assert.Equal(DialogResult.OK, frm.ShowDialog())
            Finally
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here even if the assertion fails.
                frm.Dispose()
            End Try
            ' Exactly one refusal message, from the wrong password.
            Assert.Equal({"Invalid password"}, lstMessages.ToArray())
            Assert.DoesNotContain("ClockInOutUpdate", sSentBeforeRightPassword)
            Assert.Contains("ClockInOutUpdate oClockInOut=DataSet[", oLog.ToString())
            ' The saved clock-in is read back for site 1, employee 7 and today.
            Dim drClock As DataRow = Common.oWS.ClockInOutSelect(1, 7, Date.Today, False, "D1").Tables("tblClockInOut").Rows(0)
            Assert.Equal(7, CInt(drClock("UserID")))
            Assert.Equal(1, CInt(drClock("SiteID")))
            Assert.Equal(1, CInt(drClock("ClockInMethodID")))
            Assert.False(CBool(drClock("bClockOut")))
            ' Only the date part is compared, since the stored time is the moment of the click.
            Assert.Equal(Date.Today, CDate(drClock("ClockInTime")).Date)
        Finally
            oTimer.Dispose()
            oRegister.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Late/Absent button opens it (over a register that is not shown): the
    ''' clock-in and absence reasons are offered; a reason needs a comment, and with one the
    ''' colleague's reason reaches the server with no clock-in time.
    ''' </summary>
    <Fact>
    Public Sub ClockInTimeReason_RecordsAColleaguesAbsenceReason()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSite", "SiteID,ClockInMethodID", , "Name").Rows.Add(1, 1, "Head Office")
        Dim tblEmployee As DataTable = Table(dsServer, "tblEmployee", "EmployeeID,DefaultSiteID,ClockInTimeReasonID", , "UserName,FullName,FirstName,LastName,Comment")
        tblEmployee.PrimaryKey = {tblEmployee.Columns("EmployeeID")}
        tblEmployee.Rows.Add(1, 1, DBNull.Value, "admin", "System Administrator", "System", "Administrator", DBNull.Value)
        ' The colleague whose absence is recorded; the signed-in employee is 1.
        tblEmployee.Rows.Add(7, 1, DBNull.Value, "ann", "Ann Lee", "Ann", "Lee", DBNull.Value)
        tblEmployee.ExtendedProperties("Methods") = "ClockInOutSelect"
        Dim tblReason As DataTable = Table(dsServer, "tblClockInTimeReason", "ClockInTimeReasonID", "bIsClockInReason,bIsClockOutReason,bIsAbsentReason", "Name")
        ' Reason 1 is only an absence reason, and reason 2 only a clock-out reason; only reason 1
        ' is expected among the offered reasons.
        tblReason.Rows.Add(1, False, False, True, "Sick")
        tblReason.Rows.Add(2, False, True, False, "Appointment")
        tblReason.ExtendedProperties("Methods") = "ClockInOutSelect"
        Dim tblClock As DataTable = Table(dsServer, "tblClockInOut", "ClockInOutID,UserID,SiteID,WorkstationID,ClockInMethodID,ClockInTimeReasonID,ClockOutTimeReasonID,ClockInReasonReportedSiteID,CreatedEmployeeID,UpdatedEmployeeID", "bClockOut", "Comment,IPAddress")
        tblClock.Columns.Add("ClockInOutDate", GetType(Date))
        tblClock.Columns.Add("ClockInTime", GetType(Date))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim iReasons As Integer
        ' The handler picks colleague 7 and counts the reasons offered. It chooses reason 1 and
        ' first presses OK with an empty comment, which is refused, then with "Flu".
        Dim oReason As Timer = WhenOpen("frmClockInTimeReason", Sub(f)
                                                                     Control(Of ComboBox)(f, "cmbAdvUserName").SelectedValue = 7
                                                                     iReasons = Control(Of ComboBox)(f, "cmbClockInTimeReason").Items.Count
                                                                     Control(Of ComboBox)(f, "cmbClockInTimeReason").SelectedValue = 1
                                                                     Control(Of TextBox)(f, "txtAdvComment").Text = ""
                                                                     Control(Of Button)(f, "btnOK").PerformClick()
                                                                     Control(Of TextBox)(f, "txtAdvComment").Text = "Flu"
                                                                     Control(Of Button)(f, "btnOK").PerformClick()
                                                                 End Sub)
        Try
            SignedIn(iPort)
            ' The main window's Late/Absent (frmMain.14).
            Dim frmRegister As New callarel.frmClockInOutRegister(cSession.LogedInSiteID, False, False)
            ' The AttendanceReason flag is ORed into the register's Mode, keeping any flags
            ' already set; the register is never shown.
            frmRegister.Mode = frmRegister.Mode Or callarel.frmClockInOutRegister.TMode.AttendanceReason
            Using frm As New callarel.frmClockInTimeReason(cSession.LogedInEmployeeID, False)
                ' The register is the reason form's owner, as it is when the main window opens it.
                frm.SalestarOwner = frmRegister
                frm.ShowDialog()
            End Using
            ' The register was never put in a Using block, so it is disposed by hand.
            frmRegister.Dispose()
            ' One reason is offered: the absence reason 1, not the clock-out reason 2.
            Assert.Equal(1, iReasons)
            Assert.Equal({"Please enter a comment"}, lstMessages.ToArray())
            Assert.Contains("ClockInOutUpdate oClockInOut=DataSet[", oLog.ToString())
            Dim drClock As DataRow = Common.oWS.ClockInOutSelect(1, 7, Date.Today, False, "D1").Tables("tblClockInOut").Rows(0)
            Assert.Equal(7, CInt(drClock("UserID")))
            Assert.Equal(1, CInt(drClock("ClockInTimeReasonID")))
            ' The reason is recorded as reported from the signed-in site 1.
            Assert.Equal(1, CInt(drClock("ClockInReasonReportedSiteID")))
            Assert.Equal("Flu", CStr(drClock("Comment")))
            ' An absence carries no clock-in time.
            Assert.True(drClock.IsNull("ClockInTime"))
        Finally
            oTimer.Dispose()
            oReason.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens it: the O2 service provider comes preselected and the dates cover
    ''' last month; Print asks the server for those claims and shows them in the claim report.
    ''' </summary>
    <Fact>
    Public Sub CommissionClaimReport_PrintsLastMonthsClaimsOfTheServiceProvider()
        Dim dsServer As New DataSet("Server")
        Dim tblSupplier As DataTable = Table(dsServer, "tblSupplier", "SupplierID", , "Name")
        tblSupplier.Rows.Add(3, "Network One")
        tblSupplier.Rows.Add(4, "O2 UK")
        ' Suppliers 3 and 4; the screen must preselect supplier 4 by its name.
        tblSupplier.ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Table(dsServer, "tblProductType", "ProductTypeID", , "Name").Rows.Add(1, "Tariff")
        Dim tblClaim As DataTable = Table(dsServer, "tblCommisionClaim", "", , "PhoneNumber,ProductName")
        tblClaim.Columns.Add("ExpectedCommision", GetType(Decimal))
        ' One claim row with an expected commission of 120.
        tblClaim.Rows.Add("07700900001", "24 month", 120D)
        Table(dsServer, "tblCompany", "CompanyID", , "TradingName,FullAddress").Rows.Add(1, "Demo Phones", "1 High Street")
        Table(dsServer, "tblEmployee", "EmployeeID", , "FullName").Rows.Add(1, "System Administrator")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim sReport As String = Nothing
        ' The viewer's CrystalReportViewer is reached by Member through the field crvReport; its
        ' ReportSource is read as a ReportDocument for the report's name and currency parameter.
        Dim oViewer As Timer = WhenOpen("frmReportViewer", Sub(f)
                                                                 Dim oReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(Member(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(f, "crvReport").ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                                                                 ' The first current value of the CurrencySymbol
                                                                 ' parameter is kept after the report name, e.g.
                                                                 ' "crptCommissionClaim £".
                                                                 sReport = oReport.Name & " " & CType(oReport.ParameterFields("CurrencySymbol").CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value.ToString()
                                                                 f.Close()
                                                             End Sub)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCommissionClaimReport()
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.Equal("O2 UK", Control(Of ComboBox)(frm, "cmbReordSupplier").Text)
                ' The first of this month, moved back one month: the first of last month.
                Dim dtLastMonth As Date = New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(-1)
                Assert.Equal(dtLastMonth, Control(Of DateTimePicker)(frm, "dtpFrom").Value.Date)
                ' One month on, then one day back: the last day of last month, whether that month
                ' has 28, 29, 30 or 31 days.
                Assert.Equal(dtLastMonth.AddMonths(1).AddDays(-1), Control(Of DateTimePicker)(frm, "dtpTo").Value.Date)
                Control(Of Button)(frm, "btnPrint").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The claims are asked for with supplier 4 and last month's first day.
                Assert.Contains("CommisionClaimReport iServiceprovider=4 dtStartDate=" & dtLastMonth.ToString("MM/dd/yyyy"), oLog.ToString())
                Assert.Equal("crptCommissionClaim £", sReport)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oViewer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the dispute report: the connections in dispute with a service
    ''' provider, then the payments of one of its statements that matched no connection, each sent to
    ''' the server with the filters chosen and shown in its report.
    ''' </summary>
    <Fact>
    Public Sub CommissionDisputeReport_PreviewsTheDisputedConnectionsAndTheUnrecognisedPaymentsOfAStatement()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(8, "Carrier One")
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Table(dsServer, "tblNetwork", "NetworkID", , "Name").Rows.Add(1, "Network A")
        ' Statement 501 is the only recent statement, so it is the one chosen below.
        Table(dsServer, "tblCommissionStatementSearch", "CommissionStatementID", , "StatementReference").Rows.Add(501, "CS-0501")
        dsServer.Tables("tblCommissionStatementSearch").ExtendedProperties("Methods") = "CommissionRecentStatementSearch"
        Table(dsServer, "tblCompany", "CompanyID", , "TradingName,FullAddress,RegisteredName").Rows.Add(1, "Demo Phones", "1 High Street", "Demo Phones Ltd")
        Dim tblDispute As DataTable = Table(dsServer, "tblDispute", "ConnectionID", , "PhoneNumber")
        tblDispute.Columns.Add("CommissionDue", GetType(Decimal))
        tblDispute.Columns.Add("CommissionPaid", GetType(Decimal))
        tblDispute.Rows.Add(32, "07700900002", 100D, 80D)
        ' All four dispute tables are tagged with ReconciliationDisputeReport, the call that
        ' answers one report.
        tblDispute.ExtendedProperties("Methods") = "ReconciliationDisputeReport"
        Table(dsServer, "tblDisputeElement", "ConnectionID", , "ElementName").Rows.Add(32, "Upfront")
        Table(dsServer, "tblDisputeHeader", "", , "StatementReference").Rows.Add("CS-0501")
        Table(dsServer, "tblDisputeHeader1", "", , "DisplayName,Phone,Fax,Email").Rows.Add("Carrier One Dealer Desk", "0800 100 200", "", "desk@carrier.example")
        For Each sTable As String In {"tblDisputeElement", "tblDisputeHeader", "tblDisputeHeader1"}
            dsServer.Tables(sTable).ExtendedProperties("Methods") = "ReconciliationDisputeReport"
        Next
        Dim tblUnrecognized As DataTable = Table(dsServer, "tblDisputeUnrecognized", "", , "PhoneNumber")
        tblUnrecognized.Columns.Add("PaymentAmount", GetType(Decimal))
        tblUnrecognized.Rows.Add("07700900099", 25D)
        ' The unrecognised payment is answered by its own service method.
        tblUnrecognized.ExtendedProperties("Methods") = "ListCommissionDisputeReportUnrecognized"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim lstReports As New List(Of String)
        ' A collector for report windows: each visible viewer's text is added to lstReports and
        ' the window closed, so two reports can be counted.
        Dim oViewer As New Timer With {.Interval = 150}
        AddHandler oViewer.Tick, Sub()
                                     For Each frmView As Form In Application.OpenForms.OfType(Of callarel.frmReportViewer)().Where(Function(f) f.Visible).ToList()
                                         ' The text of the viewer's first child control is
                                         ' searched for the report name and the values printed in
                                         ' it.
                                         lstReports.Add(Control(Of Control)(frmView, "crvReport").Controls(0).Text)
                                         frmView.Close()
                                     Next
                                 End Sub
        oViewer.Start()
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCommissionDisputeReport()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of RadioButton)(frm, "optCommissionDisputeDetailConnections").Checked = True
                ' Supplier 8 is the only one, so it comes preselected.
                Assert.Equal("Carrier One", Control(Of ComboBox)(frm, "cmbServiceProvider").Text)
                Control(Of ComboBox)(frm, "cmbNetwork").SelectedValue = 1
                Control(Of Button)(frm, "btnPrint").PerformClick()
                Application.DoEvents()
                ' The disputed connections are asked for with supplier 8 and network 1.
                Assert.Contains("ReconciliationDisputeReport iServiceprovider=8 iNetworkID=1", oLog.ToString())
                Assert.Equal(1, lstReports.Count)
                Assert.Contains("rptCommissionDispute", lstReports(0))
                Assert.Contains("07700900002", lstReports(0))
                Assert.Contains("Upfront", lstReports(0))
                Assert.Contains("Network A", lstReports(0))
                Assert.Contains("CS-0501", lstReports(0))

                Control(Of RadioButton)(frm, "optCommissionDisputeDetail").Checked = True
                Control(Of ComboBox)(frm, "cmbServiceProvider").SelectedValue = 8
                ' The unrecognised payments are for statement 501.
                Control(Of ComboBox)(frm, "cmbStatement").SelectedValue = 501
                Control(Of Button)(frm, "btnPrint").PerformClick()
                Application.DoEvents()
                ' This report is asked for with network 0, although network 1 was chosen for the
                ' first report.
                Assert.Contains("ListCommissionDisputeReportUnrecognized iServiceprovider=8 iNetworkID=0", oLog.ToString())
                Assert.Contains("StatementID=501", oLog.ToString())
                Assert.Equal(2, lstReports.Count)
                Assert.Contains("rptCommissionDisputeUnrecognized", lstReports(1))
                Assert.Contains("07700900099", lstReports(1))
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oViewer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the discrepancy report: the connections of a service provider,
    ''' network and channel whose commission differs from what was expected over the dates chosen,
    ''' sent to the server and shown with their elements in the discrepancy report, on the shipped
    ''' data; Preview Payments shows the unrecognised payments.
    ''' </summary>
    <Fact>
    Public Sub CommissionDescrepencyReport_PreviewsTheDiscrepanciesOfTheChosenProviderNetworkAndChannelAndThePayments()
        Dim oLog As New StringWriter
        Dim iPort As Integer
        ' The shipped data is used, so there is no data file and the Finally block deletes none.
        Dim oServer As CalritroServices.Server = StartShippedServer(oLog, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim sReport As String = Nothing
        Dim oViewer As Timer = WhenOpen("frmReportViewer", Sub(f)
                                                                 sReport = Control(Of Control)(f, "crvReport").Controls(0).Text
                                                                 f.Close()
                                                             End Sub)
        Try
            SignedIn(iPort)
            ' The channels frmLogin keeps from the sign-in data.
            cSession.ChannelList = New DataSet
            ' Channel 2, the one chosen below, is the only channel in the session.
            Table(cSession.ChannelList, "tblChannel", "ChannelID", , "Name").Rows.Add(2, "Call Centre")
            Using oMain As New Form, frm As New callarel.frmCommisionDescrepencyReport()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbNetwork").SelectedValue = 1
                Control(Of ComboBox)(frm, "cboChannel").SelectedValue = 2
                Control(Of Button)(frm, "btnPrint").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' Supplier 1 is sent, although no supplier is chosen in the test, together with
                ' network 1 and channel 2.
                Assert.Contains("ReconciliationDescrepencyReport iServiceprovider=1 iNetworkID=1 iChannelID=2", oLog.ToString())
                Assert.Contains("rptCommissionDescrepency", sReport)
                Assert.Contains("Network: Network One", sReport)
                Assert.Contains("LastStatement: CS-0501", sReport)
                ' The report text separates printed values with two spaces: connection 32, its
                ' phone number, 100 due and 80 paid.
                Assert.Contains("32  07700900002  100  80", sReport)
                Assert.Contains("32  Upfront", sReport)
                ' Preview Payments (a button the designer hides): the payments no connection took, for every network.
                oViewer.Start()
                ' The button is hidden, so PerformClick would raise nothing; OnClick is protected
                ' and is invoked by reflection to raise Click directly.
                GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Control(Of Button)(frm, "btnPrintUnrecognized"), {EventArgs.Empty})
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The payments report goes through ReconciliationDisputeReport with network 0.
                Assert.Contains("ReconciliationDisputeReport iServiceprovider=1 iNetworkID=0", oLog.ToString())
                Assert.Contains("rptCommissionDisputeUnrecognized", sReport)
                Assert.Contains("07700900099  25", sReport)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oViewer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            ' The channel list is put back to Nothing before SignedOut, as SignedOut leaves it
            ' alone.
            cSession.ChannelList = Nothing
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the cash back voucher search: a search by phone number reaches the
    ''' server with the payment status chosen; a cancelled voucher cannot be chosen, an active one
    ''' is handed back by its reference.
    ''' </summary>
    <Fact>
    Public Sub CashBackVoucherSearch_FindsTheVouchersOfAPhoneNumberAndHandsBackAnActiveOne()
        Dim dsServer As New DataSet("Server")
        Dim tblVoucher As DataTable = Table(dsServer, "tblCashBackVoucher", "", "bActive", "SaleOrderRef,CashBackVoucherRefference,Name")
        tblVoucher.Columns.Add("CashBackAmount", GetType(Decimal))
        tblVoucher.Columns.Add("DisconnectedDate", GetType(Date))
        ' The active voucher CB-100 for 50.
        tblVoucher.Rows.Add(True, "SO-100", "CB-100", "Ann Lee", 50D, DBNull.Value)
        ' The inactive voucher CB-090 for 30, with a disconnection date.
        tblVoucher.Rows.Add(False, "SO-090", "CB-090", "Ann Lee", 30D, New Date(2024, 2, 1))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCashBackVoucherSearch()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of TextBox)(frm, "txtPhoneNo").Text = "07700900001"
                ' Index 1 of the payment status list is sent as PaymentStatus=1.
                Control(Of ComboBox)(frm, "cmbPaymentStatus").SelectedIndex = 1
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                ' Unset search fields are sent empty, and Active is True.
                Assert.Contains("CashBackVoucherSearch PhoneNumber=07700900001 Name= PostCode= IMEI= Active=True", oLog.ToString())
                Assert.Contains("PaymentStatus=1", oLog.ToString())
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgResult")
                Assert.Equal(2, dgv.Rows.Count)

                ' Row 1 is the inactive voucher; selecting it is refused and the form stays open.
                dgv.CurrentCell = dgv.Rows(1).Cells(0)
                Control(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                Assert.Equal({"This voucher is cancelled."}, lstMessages.ToArray())
                Assert.True(frm.Visible)

                dgv.CurrentCell = dgv.Rows(0).Cells(0)
                Control(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                ' The active voucher's reference is handed back, and the form hides.
                Assert.Equal("CB-100", frm.CashBackRef)
                Assert.False(frm.Visible)
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the B2B cash back claim search: a due date range needs both ends;
    ''' a search by channel and payment status reaches the server and shows the claims with the
    ''' totals issued and paid.
    ''' </summary>
    <Fact>
    Public Sub CashBackClaimBySaleOrderSearch_ShowsTheClaimsOfAChannelWithTheirTotals()
        Dim dsServer As New DataSet("Server")
        Dim tblClaim As DataTable = Table(dsServer, "tblCashBackClaim", "", , "SaleOrderRef,CustomerName")
        tblClaim.Columns.Add("CashBackIssued", GetType(Decimal))
        tblClaim.Columns.Add("CashBackPaid", GetType(Decimal))
        tblClaim.Rows.Add("SO-200", "Quayside Phones", 1234.5D, 200D)
        ' Claims and totals are both tagged with the search method, so one search answers both
        ' tables.
        tblClaim.ExtendedProperties("Methods") = "CashBackClaimBySaleOrderVoucherSearch"
        Dim tblTotal As DataTable = Table(dsServer, "tblCashBackVoucherTotal", "")
        tblTotal.Columns.Add("TotalCashBackIssued", GetType(Decimal))
        tblTotal.Columns.Add("TotalCashBackPaid", GetType(Decimal))
        tblTotal.Rows.Add(1234.5D, 200D)
        tblTotal.ExtendedProperties("Methods") = "CashBackClaimBySaleOrderVoucherSearch"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' The channels frmLogin keeps from the sign-in data.
            cSession.ChannelList = New DataSet
            Table(cSession.ChannelList, "tblChannel", "ChannelID", , "Name").Rows.Add(2, "B2B")
            Using oMain As New Form, frm As New callarel.frmCashBackClaimbySaleOrderVoucherSearch()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' Ticking only the from date, with no to date, must be refused before any call is
                ' made.
                Control(Of DateTimePicker)(frm, "dtpDueDateFrom").Checked = True
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Please select the ending due date."}, lstMessages.ToArray())
                ' The from date is unticked again, so the next search has no date range.
                Control(Of DateTimePicker)(frm, "dtpDueDateFrom").Checked = False

                Control(Of ComboBox)(frm, "cmbChannel").SelectedValue = 2
                ' Index 2 of the payment status list is sent as PaymentStatusID=2.
                Control(Of ComboBox)(frm, "cmbPaymentStatus").SelectedIndex = 2
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                ' The trailing space keeps "ChannelID=2" from matching a longer number such as 20.
                Assert.Contains("ChannelID=2 ", oLog.ToString())
                Assert.Contains("PaymentStatusID=2 ", oLog.ToString())
                Assert.Equal(1, Control(Of DataGridView)(frm, "dgResult").Rows.Count)
                ' 1234.5 is shown with a thousands separator and two decimals; Trim removes the
                ' label's padding.
                Assert.Equal("£1,234.50", Control(Of Label)(frm, "lblTotalIssued").Text.Trim())
                Assert.Equal("£200.00", Control(Of Label)(frm, "lblTotalPaid").Text.Trim())
                ' Still only the one date warning: the search raised no box.
                Assert.Single(lstMessages)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.ChannelList = Nothing
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the product price screen opens a category's cash back period: the active payment terms
    ''' are offered; the term chosen shows its schedule and is saved for the category.
    ''' </summary>
    <Fact>
    Public Sub CategoryCashBackPeriod_SavesTheCategorysPaymentTerm()
        Dim dsServer As New DataSet("Server")
        Dim tblTerms As DataTable = Table(dsServer, "tblPaymentTerms", "PaymentTermID", "Active", "Name")
        tblTerms.Rows.Add(1, True, "30 and 60 days")
        ' Term 2 is inactive and must not be offered.
        tblTerms.Rows.Add(2, False, "Withdrawn")
        tblTerms.ExtendedProperties("Methods") = "PaymentTermList"
        Table(dsServer, "tblProductCategoryCashBackPaymentTerm", "ProductCategoryCashBackPaymentTermID,ProductCategoryID,CountryID,PaymentTermID,CreatedEmployeeID,UpdatedEmployeeID")
        Dim tblSchedule As DataTable = Table(dsServer, "tblPaymentTermSchedule", "PaymentTermID,Period", , "PaymentPortion")
        tblSchedule.Rows.Add(1, 30, "50%")
        ' Term 1's schedule has two rows, at 30 and 60 days.
        tblSchedule.Rows.Add(1, 60, "50%")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim lstTerms As New List(Of String)
        Dim iScheduleRows As Integer
        ' The handler lists the offered terms, picks term 1, counts its schedule rows and saves.
        ' It closes the window only if the save left it open.
        Dim oPeriod As Timer = WhenOpen("frmCategoryCashBackPeriod", Sub(f)
                                                                          Dim cmbPayment As ComboBox = Control(Of ComboBox)(f, "cmbPayment")
                                                                          For iItem As Integer = 0 To cmbPayment.Items.Count - 1
                                                                              lstTerms.Add(cmbPayment.GetItemText(cmbPayment.Items(iItem)))
                                                                          Next
                                                                          cmbPayment.SelectedValue = 1
                                                                          iScheduleRows = Control(Of DataGridView)(f, "dgvResults").Rows.Count
                                                                          Control(Of Button)(f, "btnSave").PerformClick()
                                                                          If f.Visible Then f.Close()
                                                                      End Sub)
        Try
            SignedIn(iPort)
            ' Country 1 is sent with the save; the Finally block resets it to 0.
            cSession.LogedInCountryID = 1
            ' As frmProductPrice's cash back period button (frmProductPrice.3).
            Using frm As New callarel.frmCategoryCashBackPeriod()
                frm.ProductCategoryID = 10
                frm.ProductCategoryName = "24 month"
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
            End Using
            Assert.Contains("30 and 60 days", lstTerms)
            Assert.DoesNotContain("Withdrawn", lstTerms)
            Assert.Equal(2, iScheduleRows)
            Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
            Assert.Contains("PaymentTermScheduleList", oLog.ToString())
            ' One cash back term row is saved for category 10 in country 1.
            Assert.Contains("ProductCategoryCashBackPaymentTermSave dsChanges=DataSet[tblProductCategoryCashBackPaymentTerm(1)] ProductCategoryID=10 CountryID=1", oLog.ToString())
            ' The saved term is read back for category 10 and country 1.
            Dim drSaved As DataRow = Common.oWS.ProductCategoryCashBackPaymentTermList(10, 1, "D1").Tables("tblProductCategoryCashBackPaymentTerm").Rows(0)
            Assert.Equal(10, CInt(drSaved("ProductCategoryID")))
            Assert.Equal(1, CInt(drSaved("PaymentTermID")))
        Finally
            oTimer.Dispose()
            oPeriod.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.LogedInCountryID = 0
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A category whose saved payment term has since been withdrawn opens showing that term; one
    ''' with no term yet offers none and asks for one before it is saved.
    ''' </summary>
    <Fact>
    Public Sub CategoryCashBackPeriod_ShowsAWithdrawnTermAndAsksForATermWhereNoneIsSaved()
        Dim dsServer As New DataSet("Server")
        Dim tblTerms As DataTable = Table(dsServer, "tblPaymentTerms", "PaymentTermID", "Active", "Name")
        tblTerms.Rows.Add(1, True, "30 and 60 days")
        tblTerms.Rows.Add(2, False, "Withdrawn")
        tblTerms.ExtendedProperties("Methods") = "PaymentTermList"
        ' Category 11 in country 1 already has inactive term 2 saved.
        Table(dsServer, "tblProductCategoryCashBackPaymentTerm", "ProductCategoryCashBackPaymentTermID,ProductCategoryID,CountryID,PaymentTermID,CreatedEmployeeID,UpdatedEmployeeID").Rows.Add(1, 11, 1, 2, 1, DBNull.Value)
        Table(dsServer, "tblPaymentTermSchedule", "PaymentTermID,Period", , "PaymentPortion")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim lstShown As New List(Of String)
        Try
            SignedIn(iPort)
            cSession.LogedInCountryID = 1
            ' Category 11 is opened first, then 10; only 10 is saved.
            For Each iCategory As Integer In {11, 10}
                Dim bSave As Boolean = (iCategory = 10)
                ' Each pass makes its own timer and disposes it after the dialog, so a handler
                ' acts on its own window only; bSave is declared in the loop, so each handler sees
                ' its own value.
                Dim oPeriod As Timer = WhenOpen("frmCategoryCashBackPeriod", Sub(f)
                                                                                  lstShown.Add(Control(Of ComboBox)(f, "cmbPayment").Text)
                                                                                  If bSave Then Control(Of Button)(f, "btnSave").PerformClick()
                                                                                  If f.Visible Then f.Close()
                                                                              End Sub)
                Using frm As New callarel.frmCategoryCashBackPeriod()
                    frm.ProductCategoryID = iCategory
                    frm.ProductCategoryName = "24 month"
                    frm.ShowDialog()
                End Using
                oPeriod.Dispose()
            Next
            ' Category 11 shows its saved inactive term, and category 10 shows "<None>".
            Assert.Equal({"Withdrawn", "<None>"}, lstShown.ToArray())
            ' The messages are trimmed before comparing; the refusal is the only one.
            Assert.Equal({"Payment schedule required."}, lstMessages.Select(Function(s) s.Trim()).ToArray())
            ' The refused save never reaches the server.
            Assert.DoesNotContain("ProductCategoryCashBackPaymentTermSave", oLog.ToString())
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.LogedInCountryID = 0
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the cash back export: a site's retail channel is taken from the
    ''' site's channels, and the search for its outstanding cash back reaches the server and shows
    ''' the total due and the number of payments.
    ''' </summary>
    <Fact>
    Public Sub CashBackExport_TotalsTheOutstandingCashBackOfASite()
        Dim dsServer As New DataSet("Server")
        ' The site's channels come first in the answer (SiteChannelList names the site and channel tables too).
        Table(dsServer, "tblSiteChannel", "SiteID,ChannelID", "bActive").Rows.Add(1, 1, True)
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
        Table(dsServer, "tblChannel", "ChannelID", , "Name").Rows.Add(1, "Retail")
        ' Channel 2 is not linked to site 1, so it is not chosen for the site.
        dsServer.Tables("tblChannel").Rows.Add(2, "B2B")
        For Each sTable As String In {"tblSite", "tblChannel"}
            dsServer.Tables(sTable).ExtendedProperties("Methods") = "CashBackExportLoadLookups"
        Next
        Dim tblExport As DataTable = Table(dsServer, "tblCashBackExport", "RecCount")
        tblExport.Columns.Add("SumOfAmount", GetType(Decimal))
        ' Three payments totalling 150 outstanding.
        tblExport.Rows.Add(3, 150D)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCashBackExport()
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbSite").SelectedValue = 1
                ' Choosing site 1 selects channel 1, the site's only active channel.
                Assert.Equal(1, CInt(Control(Of ComboBox)(frm, "cmbChannel").SelectedValue))
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The export search is sent with status 1, site 1 and channel 1.
                Assert.Contains("CashBackExport StatusID=1 SiteID=1 ChannelID=1", oLog.ToString())
                ' The total and the count are written into one sentence, with the amount as
                ' "£150.00".
                Assert.Equal("Total cash back due amount is £150.00 for 3 payments.", Control(Of Label)(frm, "lblSearch").Text)
                ' Export is enabled after the search returns payments.
                Assert.True(Control(Of Button)(frm, "btnExport").Enabled)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the manual reconciliation: a service provider's connections are
    ''' searched and totalled; a payment needs a statement reference, and with one the statement is
    ''' saved and the ticked connection's expected commission is paid against it; a payment that
    ''' matches no connection is then registered against the same statement.
    ''' </summary>
    <Fact>
    Public Sub CommissionReconciliation_PaysTheExpectedCommissionOfTheTickedConnectionOnANewStatement()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(8, "Carrier One")
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Table(dsServer, "tblNetwork", "NetworkID", , "Name").Rows.Add(1, "Network A")
        Table(dsServer, "tblReconciliationStatus", "ReconciliationStatusID", , "Name").Rows.Add(1, "Not paid")
        Dim tblSearch As DataTable = Table(dsServer, "tblReconciliationSearch", "ConnectionID,ReconciliationStatusID,ConnectionStatusID", "bActive", "PhoneNumber")
        For Each sColumn As String In {"TotalCommissionDue", "ExpectedCommission", "PaidCommission", "Outstanding"}
            tblSearch.Columns.Add(sColumn, GetType(Decimal))
        Next
        tblSearch.Columns.Add("ActivatedDate", GetType(Date))
        ' Connection 31 is not paid, with 100 expected and 100 outstanding.
        tblSearch.Rows.Add(31, 1, 1, True, "07700900001", 100D, 100D, 0D, 100D, New Date(2024, 5, 2))
        ' Connection 32 has status 5, with its 50 already paid and nothing outstanding.
        tblSearch.Rows.Add(32, 5, 1, True, "07700900002", 50D, 50D, 50D, 0D, New Date(2024, 5, 3))
        ' This statement table has no cut-off date column.
        Dim tblStatement As DataTable = Table(dsServer, "tblCommissionStatement", "CommissionStatementID,SeviceProviderID,UpdatedEmployeeID", , "StatementReference,Note")
        For Each sColumn As String In {"StatementDate", "PeriodStartDate", "PeriodEndDate"}
            tblStatement.Columns.Add(sColumn, GetType(Date))
        Next
        Table(dsServer, "tblCommissionStatementNetwork", "CommissionStatementNetworkID,CommissionStatementID,NetworkID,UpdatedEmployeeID").ExtendedProperties("Methods") = "CommissionStatementWithNetworkList"
        Dim tblPayment As DataTable = Table(dsServer, "tblCommissionPayment", "CommissionPaymentID,CommissionStatementID,UpdatedEmployeeID", "IsUnrecognised,IsResolved,IsClawBack", "PaymentReference,Note")
        tblPayment.Columns.Add("PaymentDate", GetType(Date))
        tblPayment.Columns.Add("PaymentAmount", GetType(Decimal))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim sRegisteredRef As String = Nothing
        ' The handler keeps the reference the register shows and saves once without an amount,
        ' which is refused. It then sets 25 and saves again before closing.
        Dim oRegister As Timer = WhenOpen("frmCommissionPaymentRegister", Sub(f)
                                                                               sRegisteredRef = Control(Of TextBox)(f, "txtPaymentRef").Text
                                                                               Control(Of Button)(f, "btnSave").PerformClick()
                                                                               Control(Of CurrencyTextBox)(f, "ctxtAmount").Amount = 25D
                                                                               Control(Of Button)(f, "btnSave").PerformClick()
                                                                               f.Close()
                                                                           End Sub)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCommissionReconciliation()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbServiceProvider").SelectedValue = 8
                Control(Of Button)(frm, "btnApply").PerformClick()
                Application.DoEvents()
                Assert.Contains("ReconciliationSearch iServiceprovider=8 ", oLog.ToString())
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgConnection")
                Assert.Equal(2, dgv.Rows.Count)
                ' Outstanding totals 100 + 0 over the two connections.
                Assert.Equal(100D, Control(Of CurrencyTextBox)(frm, "ctxtOutstanding").Amount)
                Assert.Equal(100D, Control(Of CurrencyTextBox)(frm, "ctxtDiscrepancy").Amount)

                ' The user ticks the first connection in the grid.
                dgv.CurrentCell = dgv.Rows(0).Cells("Select")
                dgv.CurrentCell.Value = True
                Control(Of Button)(frm, "btnExpectedPaid").PerformClick()
                Application.DoEvents()
                ' Without a statement the payment is refused before any call.
                Assert.Equal({"Please select a commission statement."}, lstMessages.ToArray())
                Assert.DoesNotContain("ReconciliationExpectedPaid", oLog.ToString())

                ' Typing a reference lets the button save a new statement before paying against
                ' it.
                Control(Of TextBox)(frm, "txtStatementRef").Text = "CS-0600"
                Control(Of Button)(frm, "btnExpectedPaid").PerformClick()
                Application.DoEvents()
                ' The statement and its one network are saved first, with dealer code D1.
                Assert.Contains("tblCommissionStatement(1),tblCommissionStatementNetwork(1)] strDealerCode=D1", oLog.ToString())
                ' Then connection 31 is paid on statement 1 with the typed reference.
                Assert.Contains("ReconciliationExpectedPaid iConnectionIDs={=31} iCommissionStatementID=1 sPaymentRef=CS-0600", oLog.ToString())
                Assert.Equal("Commission Paid for 1 Connection(s).", lstMessages.Last())
                Assert.Equal("CS-0600", frm.StatementRef)

                ' The list is cleared, so only the register's messages are compared below.
                lstMessages.Clear()
                Control(Of Button)(frm, "btnRegisterUnrecognised").PerformClick()
                Application.DoEvents()
                ' The register opens with the reconciliation's statement reference.
                Assert.Equal("CS-0600", sRegisteredRef)
                Assert.Equal({"please enter the payment amount.", "Payment successfully saved."}, lstMessages.ToArray())
                ' All payments are read back; the first row is the one just registered.
                Dim drPayment As DataRow = Common.oWS.ReconciliationCommissionPaymentList(-1, "D1").Tables("tblCommissionPayment").Rows(0)
                Assert.Equal(1, CInt(drPayment("CommissionStatementID")))
                Assert.Equal(25D, CDec(drPayment("PaymentAmount")))
                ' It is registered against statement 1 as unrecognised, for 25.
                Assert.True(CBool(drPayment("IsUnrecognised")))
                frm.Close()
            End Using
        Finally
            oRegister.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The reconciliation's week view over a search spread across three weeks: By Week shows the
    ''' first week's connection, and Next the second week's.
    ''' </summary>
    <Fact>
    Public Sub CommissionReconciliation_WeekViewShowsTheFirstWeekThenStepsOneWeekOn()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(8, "Carrier One")
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Table(dsServer, "tblNetwork", "NetworkID", , "Name").Rows.Add(1, "Network A")
        Table(dsServer, "tblReconciliationStatus", "ReconciliationStatusID", , "Name").Rows.Add(1, "Not paid")
        Dim tblSearch As DataTable = Table(dsServer, "tblReconciliationSearch", "ConnectionID,ReconciliationStatusID,ConnectionStatusID", "bActive", "PhoneNumber")
        For Each sColumn As String In {"TotalCommissionDue", "ExpectedCommission", "PaidCommission", "Outstanding"}
            tblSearch.Columns.Add(sColumn, GetType(Decimal))
        Next
        tblSearch.Columns.Add("ActivatedDate", GetType(Date))
        ' The week view filters on ActivatedDateFiltered.
        tblSearch.Columns.Add("ActivatedDateFiltered", GetType(Date))
        ' Activations on the 1st, 10th and 20th of one month, one in each of three weeks.
        tblSearch.Rows.Add(31, 1, 1, True, "07700900001", 100D, 100D, 0D, 100D, New Date(2024, 5, 1), New Date(2024, 5, 1))
        tblSearch.Rows.Add(32, 1, 1, True, "07700900002", 50D, 50D, 0D, 50D, New Date(2024, 5, 10), New Date(2024, 5, 10))
        tblSearch.Rows.Add(33, 1, 1, True, "07700900003", 20D, 20D, 0D, 20D, New Date(2024, 5, 20), New Date(2024, 5, 20))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCommissionReconciliation()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbServiceProvider").SelectedValue = 8
                Control(Of Button)(frm, "btnApply").PerformClick()
                Control(Of CheckBox)(frm, "chkView").Checked = True
                ' With the view box ticked, index 2 of the view list is the week view.
                Control(Of ComboBox)(frm, "cmbview").SelectedIndex = 2
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgConnection")
                ' The first week holds only the connection activated on the 1st.
                Assert.Equal({"07700900001"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("PhoneNumber").Value)).ToArray())
                Control(Of Button)(frm, "btnNext").PerformClick()
                Application.DoEvents()
                Assert.Equal({"07700900002"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("PhoneNumber").Value)).ToArray())
                ' The second period runs from the 9th to the 16th, which holds the 10th and
                ' neither the 1st nor the 20th.
                Assert.Equal("09 May 2024 to 16 May 2024", Control(Of Label)(frm, "lblFilterPeriod").Text)
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the dispute resolution: a service provider's disputes are
    ''' searched and their disputed amount totalled; the ticked connection is enquired about with
    ''' the network, the enquiry saved to a file, and the connection marked as enquired.
    ''' </summary>
    <Fact>
    Public Sub CommissionReconciliationResolve_EnquiresWithTheNetworkAboutATickedDispute()
        Dim dsServer As New DataSet("Server")
        ' A supplier with no query method or query e-mail.
        Table(dsServer, "tblSupplier", "SupplierID,QueryMethodID", , "Name,QueryEMail").Rows.Add(8, DBNull.Value, "Carrier One", DBNull.Value)
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Table(dsServer, "tblNetwork", "NetworkID", , "Name").Rows.Add(1, "Network A")
        Table(dsServer, "tblReconciliationStatus", "ReconciliationStatusID", , "Name").Rows.Add(3, "Disputed")
        Dim tblSearch As DataTable = Table(dsServer, "tblReconciliationSearch", "ConnectionID,ConnectionStatusID", , "PhoneNumber,Description")
        tblSearch.Columns.Add("DisputeAmt", GetType(Decimal))
        tblSearch.Columns.Add("ActivatedDate", GetType(Date))
        tblSearch.Columns.Add("ActivatedDateFiltered", GetType(Date))
        tblSearch.Rows.Add(32, 1, "07700900002", "Upfront short paid", 20D, New Date(2024, 5, 3), New Date(2024, 5, 3))
        ' The disputes search is answered from this table.
        tblSearch.ExtendedProperties("Methods") = "ReconciliationDisputesSearchByteList"
        Dim tblEnquiry As DataTable = Table(dsServer, "tblConnectionEnquiry", "ConnectionID", , "PhoneNumber")
        tblEnquiry.Columns.Add("Amount", GetType(Decimal))
        ' The enquiry row for connection 32, written to the file.
        tblEnquiry.Rows.Add(32, "07700900002", 20D)
        tblEnquiry.ExtendedProperties("Methods") = "ReconciliationEnquiryWithNetwork"
        ' A unique path in the temp folder, so the file can be written and is deleted afterwards.
        Dim sEnquiryFile As String = Path.Combine(Path.GetTempPath(), "enquiry" & Guid.NewGuid().ToString("N") & ".csv")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' The handler ticks save-to-file, gives the path and presses Save/Send.
        Dim oEnquiry As Timer = WhenOpen("frmCommissionDisputeEnquiry", Sub(f)
                                                                              Control(Of CheckBox)(f, "chkSaveToFile").Checked = True
                                                                              Control(Of TextBox)(f, "txtFilePath").Text = sEnquiryFile
                                                                              Control(Of Button)(f, "btnSaveSend").PerformClick()
                                                                          End Sub)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCommissionReconciliationResolve()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbServiceProvider").SelectedValue = 8
                Control(Of Button)(frm, "btnApply").PerformClick()
                Application.DoEvents()
                Assert.Contains("ReconciliationDisputesSearchByteList iServiceprovider=8", oLog.ToString())
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgConnection")
                Assert.Equal(1, dgv.Rows.Count)
                ' The one disputed amount, 20, is shown as "£20.00".
                Assert.Equal("£20.00", Control(Of Label)(frm, "lblDisputedAmount").Text)

                Dim drvTicked As DataRowView = CType(dgv.Rows(0).DataBoundItem, DataRowView)
                drvTicked("Select") = True
                ' EndEdit commits the tick to the table the button reads.
                drvTicked.EndEdit()
                Control(Of Button)(frm, "btnEnquireWithNetwok").PerformClick()
                Application.DoEvents()
                Assert.Equal({"File saved successfully."}, lstMessages.ToArray())
                ' The enquiry is asked for supplier 8 and connection 32; the trailing space ends
                ' the ID list.
                Assert.Contains("ReconciliationEnquiryWithNetwork iServiceProviderID=8 sSelectedConnectionIDs=32 ", oLog.ToString())
                ' The file holds the enquiry row's values joined by commas.
                Assert.Contains("32,07700900002,20", File.ReadAllText(sEnquiryFile))
                ' After the file is saved, connection 32 is marked as enquired.
                Assert.Contains("ReconciliationMarkEnqWithNetwork iConnectionIDs={=32}", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oEnquiry.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            File.Delete(sEnquiryFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The network enquiry whose file cannot be written (its folder is gone): the error is shown
    ''' and the ticked connection is not marked as enquired with the network.
    ''' </summary>
    <Fact>
    Public Sub CommissionReconciliationResolve_LeavesTheDisputeUnmarkedWhenTheEnquiryFileCannotBeSaved()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplier", "SupplierID,QueryMethodID", , "Name,QueryEMail").Rows.Add(8, DBNull.Value, "Carrier One", DBNull.Value)
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Table(dsServer, "tblNetwork", "NetworkID", , "Name").Rows.Add(1, "Network A")
        Table(dsServer, "tblReconciliationStatus", "ReconciliationStatusID", , "Name").Rows.Add(3, "Disputed")
        Dim tblSearch As DataTable = Table(dsServer, "tblReconciliationSearch", "ConnectionID,ConnectionStatusID", , "PhoneNumber,Description")
        tblSearch.Columns.Add("DisputeAmt", GetType(Decimal))
        tblSearch.Columns.Add("ActivatedDate", GetType(Date))
        tblSearch.Columns.Add("ActivatedDateFiltered", GetType(Date))
        tblSearch.Rows.Add(32, 1, "07700900002", "Upfront short paid", 20D, New Date(2024, 5, 3), New Date(2024, 5, 3))
        tblSearch.ExtendedProperties("Methods") = "ReconciliationDisputesSearchByteList"
        Dim tblEnquiry As DataTable = Table(dsServer, "tblConnectionEnquiry", "ConnectionID", , "PhoneNumber")
        tblEnquiry.Columns.Add("Amount", GetType(Decimal))
        tblEnquiry.Rows.Add(32, "07700900002", 20D)
        tblEnquiry.ExtendedProperties("Methods") = "ReconciliationEnquiryWithNetwork"
        ' The folder named here is never created, so writing the file fails.
        Dim sEnquiryFile As String = Path.Combine(Path.GetTempPath(), "gone" & Guid.NewGuid().ToString("N"), "enquiry.csv")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim oEnquiry As Timer = WhenOpen("frmCommissionDisputeEnquiry", Sub(f)
                                                                              Control(Of CheckBox)(f, "chkSaveToFile").Checked = True
                                                                              Control(Of TextBox)(f, "txtFilePath").Text = sEnquiryFile
                                                                              Control(Of Button)(f, "btnSaveSend").PerformClick()
                                                                              ' The window is closed here only if it is still open
                                                                              ' after the failure, i.e. no result was set.
                                                                              If f.DialogResult = DialogResult.None Then f.Close()
                                                                          End Sub)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCommissionReconciliationResolve()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbServiceProvider").SelectedValue = 8
                Control(Of Button)(frm, "btnApply").PerformClick()
                Application.DoEvents()
                Dim drvTicked As DataRowView = CType(Control(Of DataGridView)(frm, "dgConnection").Rows(0).DataBoundItem, DataRowView)
                drvTicked("Select") = True
                drvTicked.EndEdit()
                Control(Of Button)(frm, "btnEnquireWithNetwok").PerformClick()
                Application.DoEvents()
                Assert.Contains("ReconciliationEnquiryWithNetwork iServiceProviderID=8 sSelectedConnectionIDs=32 ", oLog.ToString())
                ' One message: the error from the failed write.
                Assert.Single(lstMessages)
                ' Without a saved file, nothing is marked.
                Assert.DoesNotContain("ReconciliationMarkEnqWithNetwork", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oEnquiry.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The dispute resolution's search where one row carries no disputed amount (an unrecognised
    ''' payment): the list binds and the total counts the amounts there are.
    ''' </summary>
    <Fact>
    Public Sub CommissionReconciliationResolve_TotalsTheDisputesWhenARowHasNoDisputedAmount()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplier", "SupplierID,QueryMethodID", , "Name,QueryEMail").Rows.Add(8, DBNull.Value, "Carrier One", DBNull.Value)
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Table(dsServer, "tblNetwork", "NetworkID", , "Name").Rows.Add(1, "Network A")
        Table(dsServer, "tblReconciliationStatus", "ReconciliationStatusID", , "Name").Rows.Add(3, "Disputed")
        Dim tblSearch As DataTable = Table(dsServer, "tblReconciliationSearch", "ConnectionID,ConnectionStatusID", , "PhoneNumber,Description")
        tblSearch.Columns.Add("DisputeAmt", GetType(Decimal))
        tblSearch.Columns.Add("ActivatedDate", GetType(Date))
        tblSearch.Columns.Add("ActivatedDateFiltered", GetType(Date))
        tblSearch.Rows.Add(32, 1, "07700900002", "Upfront short paid", 20D, New Date(2024, 5, 3), New Date(2024, 5, 3))
        ' Connection 33 has no disputed amount.
        tblSearch.Rows.Add(33, 1, "07700900003", "Bonus short paid", DBNull.Value, New Date(2024, 5, 4), New Date(2024, 5, 4))
        tblSearch.ExtendedProperties("Methods") = "ReconciliationDisputesSearchByteList"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCommissionReconciliationResolve()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbServiceProvider").SelectedValue = 8
                Control(Of Button)(frm, "btnApply").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Assert.Equal(2, Control(Of DataGridView)(frm, "dgConnection").Rows.Count)
                ' The total counts only the amounts present: 20 plus nothing is "£20.00".
                Assert.Equal("£20.00", Control(Of Label)(frm, "lblDisputedAmount").Text)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Resolve disputes: a dispute ticked in the grid's current row is closed (Ignore/Close) on the
    ''' server, the tick reaching the list the button reads.
    ''' </summary>
    <Fact>
    Public Sub CommissionReconciliationResolve_ClosesTheDisputeTickedInTheGrid()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplier", "SupplierID,QueryMethodID", , "Name,QueryEMail").Rows.Add(8, DBNull.Value, "Carrier One", DBNull.Value)
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Table(dsServer, "tblNetwork", "NetworkID", , "Name").Rows.Add(1, "Network A")
        Table(dsServer, "tblReconciliationStatus", "ReconciliationStatusID", , "Name").Rows.Add(3, "Disputed")
        Dim tblSearch As DataTable = Table(dsServer, "tblReconciliationSearch", "ConnectionID,ConnectionStatusID", , "PhoneNumber,Description")
        tblSearch.Columns.Add("DisputeAmt", GetType(Decimal))
        tblSearch.Columns.Add("ActivatedDate", GetType(Date))
        tblSearch.Columns.Add("ActivatedDateFiltered", GetType(Date))
        tblSearch.Rows.Add(32, 1, "07700900002", "Upfront short paid", 20D, New Date(2024, 5, 3), New Date(2024, 5, 3))
        tblSearch.ExtendedProperties("Methods") = "ReconciliationDisputesSearchByteList"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCommissionReconciliationResolve()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbServiceProvider").SelectedValue = 8
                Control(Of Button)(frm, "btnApply").PerformClick()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgConnection")
                ' The current cell is put on the row's phone number, and the tick is then set
                ' through the Select cell of the same row.
                dgv.CurrentCell = dgv.Rows(0).Cells("PhoneNumber")
                dgv.Rows(0).Cells("Select").Value = True
                Control(Of Button)(frm, "btnNoPaymentAdded").PerformClick()
                Application.DoEvents()
                ' Connection 32 is closed for supplier 8.
                Assert.Contains("ReconciliationResolveDisputes iConnectionIDs={=32} iServiceProvider=8 ", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The manual reconciliation's over/under payment: with the statement chosen for the service
    ''' provider, the ticked connection opens in the payment screen; 80.00 received on its 100.00
    ''' upfront element is saved against the statement, leaving the element and connection short.
    ''' </summary>
    <Fact>
    Public Sub CommissionPayment_SavesAShortPaymentOfAnElementAgainstTheStatement()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(8, "Carrier One")
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Table(dsServer, "tblNetwork", "NetworkID", "Active", "Name").Rows.Add(1, True, "Network A")
        Table(dsServer, "tblReconciliationStatus", "ReconciliationStatusID", , "Name").Rows.Add(1, "Not paid")
        Dim tblSearch As DataTable = Table(dsServer, "tblReconciliationSearch", "ConnectionID,ReconciliationStatusID,ConnectionStatusID", "bActive", "PhoneNumber")
        For Each sColumn As String In {"TotalCommissionDue", "ExpectedCommission", "PaidCommission", "Outstanding"}
            tblSearch.Columns.Add(sColumn, GetType(Decimal))
        Next
        tblSearch.Columns.Add("ActivatedDate", GetType(Date))
        tblSearch.Rows.Add(31, 1, 1, True, "07700900001", 100D, 100D, 0D, 100D, New Date(2024, 5, 2))
        Dim tblStatement As DataTable = Table(dsServer, "tblCommissionStatement", "CommissionStatementID,SeviceProviderID,UpdatedEmployeeID", , "StatementReference,Note")
        For Each sColumn As String In {"StatementDate", "PeriodStartDate", "PeriodEndDate", "CutoffDate"}
            tblStatement.Columns.Add(sColumn, GetType(Date))
        Next
        Table(dsServer, "tblCommissionStatementNetwork", "CommissionStatementNetworkID,CommissionStatementID,NetworkID,UpdatedEmployeeID").ExtendedProperties("Methods") = "CommissionStatementWithNetworkList"
        Table(dsServer, "tblResolveReason", "ResolveReasonID", , "Name").Rows.Add(1, "Paid late")
        ' The connection, its tariff component and the component's upfront element.
        Dim tblConnection As DataTable = Table(dsServer, "tblConnection", "ConnectionID,SaleOrderID,ConnectionStatusID,ReconciliationStatusID,UpdatedEmployeeID", "bActive,bPayDealer", "ServiceProvider,Network,Type,ConnectionReference,PhoneNumber,DesputeNote,ChannelName,SiteName,SalesPerson,DealerCode,DealerName,ReconciliationStatus")
        For Each sColumn As String In {"TotalCommissionDue", "TotalCommissionPaid", "ExpectedCommission"}
            tblConnection.Columns.Add(sColumn, GetType(Decimal))
        Next
        For Each sColumn As String In {"ActivatedDate", "DisconnectedDate", "LastReconciledDate"}
            tblConnection.Columns.Add(sColumn, GetType(Date))
        Next
        ' By position: connection 31, sale order 0, both statuses 1, active and not paying the
        ' dealer. Then the twelve texts, 100 due, 0 paid, 100 expected and activation. The
        ' disconnection and last reconciled dates are left null, as Rows.Add leaves unfilled
        ' columns at their defaults.
        tblConnection.Rows.Add(31, 0, 1, 1, 1, True, False, "Carrier One", "Network A", "New", "C31", "07700900001", "", "Retail", "Head Office", "Ann Lee", "", "", "Not paid", 100D, 0D, 100D, New Date(2024, 5, 2))
        tblConnection.PrimaryKey = {tblConnection.Columns("ConnectionID")}
        ' The connection's tariff product, type 2.
        Table(dsServer, "tblConnection1", "ProductTypeID", "bActive,bClawBacked,bResolved", "ProductName,Format").Rows.Add(2, True, False, False, "24 month", "")
        dsServer.Tables("tblConnection1").Columns.Add("DespatchedDate", GetType(Date))
        Dim tblElement As DataTable = Table(dsServer, "tblComponentElements", "ConnectionComponentCommissionID,ConnectionComponentID,ConnectionID,ProductTypeID,ElementTypeID,ProductCategoryCommissionElementID,ReconciledEmployeeID,UpdatedEmployeeID", "bActive,bPayRegardlessofReceived,bManuallyPaid,bReconciled", "ProductName,ElementName")
        For Each sColumn As String In {"CommissionDue", "PaidCommission", "CommissionPaid", "ExpectedCommission", "DealerCommissionPaid", "DealerCommissionAdjustment"}
            tblElement.Columns.Add(sColumn, GetType(Decimal))
        Next
        For Each sColumn As String In {"CommissionDueDate", "DealerCommissionDueDate", "CommissionPaidDate", "ReconciledDate"}
            tblElement.Columns.Add(sColumn, GetType(Date))
        Next
        ' Element 51 of component 41 and connection 31, product type 2, element 5. It is active
        ' and not manually paid or reconciled, with 100 due, 0 paid, 100 expected and no dealer
        ' amounts.
        tblElement.Rows.Add(51, 41, 31, 2, 1, 5, DBNull.Value, 1, True, False, False, False, "24 month", "Upfront", 100D, 0D, DBNull.Value, 100D, 0D, 0D, New Date(2024, 6, 1))
        tblElement.PrimaryKey = {tblElement.Columns("ConnectionComponentCommissionID")}
        tblElement.ExtendedProperties("Methods") = "ReconciliationPaymentElementDetailListForDisplay"
        Dim tblComponent As DataTable = Table(dsServer, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ReconciliationStatusID,ResolveReasonID,UpdatedEmployeeID", "bActive,bResolved,bReconciled,IsClawBack")
        tblComponent.Columns.Add("TotalCommissionDue", GetType(Decimal))
        tblComponent.Columns.Add("TotalCommissionPaid", GetType(Decimal))
        tblComponent.Columns.Add("UpdatedDate", GetType(Date))
        tblComponent.Columns.Add("DisconnectedDate", GetType(Date))
        ' Component 41 of connection 31, status 1, active and not resolved, with 100 due and 0
        ' paid.
        tblComponent.Rows.Add(41, 31, 1, DBNull.Value, 1, True, False, False, False, 100D, 0D)
        tblComponent.PrimaryKey = {tblComponent.Columns("ConnectionComponentID")}
        tblComponent.ExtendedProperties("Methods") = "SaleOrderConnectionListForReconciliation"
        Dim tblPayment As DataTable = Table(dsServer, "tblCommissionPayment", "CommissionPaymentID,CommissionStatementID,UpdatedEmployeeID", "IsUnrecognised,IsResolved,IsClawback", "PaymentReference,Note,PhoneNumber")
        tblPayment.Columns.Add("PaymentDate", GetType(Date))
        tblPayment.Columns.Add("PaymentAmount", GetType(Decimal))
        Table(dsServer, "tblCommissionPaymentConnectionComponent", "CommissionPaymentID,ConnectionComponentCommissionID,UpdatedEmployeeID", "IsClawback").Columns.Add("Amount", GetType(Decimal))
        dsServer.Tables("tblCommissionPaymentConnectionComponent").ExtendedProperties("Methods") = "ReconciliationCommissionPaymentList"
        Table(dsServer, "tblCommissionPaymentHistory", "", , "StatementReference")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The question whether to save is answered Yes.
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        ' The handler gives the statement reference CS-0800, ticks the first network and saves.
        Dim oStatement As Timer = WhenOpen("frmCommissionStatement", Sub(f)
                                                                          Control(Of TextBox)(f, "txtStatementRef").Text = "CS-0800"
                                                                          Control(Of CheckedListBox)(f, "clstNetwork").SetItemChecked(0, True)
                                                                          Control(Of Button)(f, "btnSave").PerformClick()
                                                                      End Sub)
        Dim sShortOnScreen As String = Nothing
        ' The handler pays 80 on element 51, reads back what the amount box shows after the
        ' element's button, then presses OK and closes.
        Dim oPayment As Timer = WhenOpen("frmCommissionPayment", Sub(f)
                                                                      ' The upfront element's row, named by its element ID.
                                                                      Dim ctrlElement As Control = Control(Of Control)(f, "51")
                                                                      Dim txtAmount As CurrencyTextBox = CType(ctrlElement.Controls.Find("txtElementPaymentAmt", True)(0), CurrencyTextBox)
                                                                      txtAmount.Text = "80.00"
                                                                      CType(ctrlElement.Controls.Find("btnElementPayment", True)(0), Button).PerformClick()
                                                                      ' After the element payment the amount box shows the
                                                                      ' shortfall: 100 − 80 = 20.00.
                                                                      sShortOnScreen = txtAmount.Text
                                                                      Control(Of Button)(f, "btnOK").PerformClick()
                                                                      f.Close()
                                                                  End Sub)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCommissionReconciliation()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbServiceProvider").SelectedValue = 8
                Control(Of Button)(frm, "btnApply").PerformClick()
                ' The new statement is made before any connection is ticked.
                Control(Of Button)(frm, "btnNewStatement").PerformClick()
                Application.DoEvents()
                Dim drvTicked As DataRowView = CType(Control(Of DataGridView)(frm, "dgConnection").Rows(0).DataBoundItem, DataRowView)
                drvTicked("Select") = True
                drvTicked.EndEdit()
                Control(Of Button)(frm, "btnEnterPayments").PerformClick()
                Application.DoEvents()
                ' The statement is saved, the save question is answered Yes, and the update
                ' succeeds, in that order.
                Assert.Equal({"Commission Statement successfully saved.", "Do you want to save changes ?", "Successfully updated."}, lstMessages.ToArray())
                Assert.Equal("20.00", sShortOnScreen)
                ' One element row and one payment with its link row are sent together.
                Assert.Contains("CommissionReconciliationSave dsConnectionComponentCommission=DataSet[tblComponentElements(1)] dsPayment=DataSet[tblCommissionPayment(1),tblCommissionPaymentConnectionComponent(1)", oLog.ToString())
                ' Element 51 now holds 80 paid on the server.
                Assert.Equal(80D, CDec(Common.oWS.ReconciliationPaymentElementDetailListForDisplay(31, 8, Date.Today, "D1").Tables("tblComponentElements").Rows.Find(51)("CommissionPaid")))
                Dim dsSaved As DataSet = Common.oWS.SaleOrderConnectionListForReconciliation(0, 31, "D1")
                ' The component and the connection both carry status 3 after the short payment.
                Assert.Equal(3, CInt(dsSaved.Tables("tblConnectionComponent").Rows.Find(41)("ReconciliationStatusID")))
                Assert.Equal(3, CInt(dsSaved.Tables("tblConnection").Rows.Find(31)("ReconciliationStatusID")))
                Dim drPayment As DataRow = Common.oWS.ReconciliationCommissionPaymentList(-1, "D1").Tables("tblCommissionPayment").Rows(0)
                Assert.Equal(80D, CDec(drPayment("PaymentAmount")))
                Assert.Equal(1, CInt(drPayment("CommissionStatementID")))
                ' The payment takes the statement's ID 1 and its reference.
                Assert.Equal("CS-0800", CStr(drPayment("PaymentReference")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oStatement.Dispose()
            oPayment.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the commission statement search (an owner that sets no Screen):
    ''' Open shows the chosen statement, not an error of a member the main window lacks.
    ''' </summary>
    <Fact>
    Public Sub CommissionStatementSearch_FromTheMainWindowOpensTheChosenStatement()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(8, "Carrier One")
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Table(dsServer, "tblNetwork", "NetworkID", "Active", "Name").Rows.Add(1, True, "Network A")
        Dim tblStatement As DataTable = Table(dsServer, "tblCommissionStatement", "CommissionStatementID,SeviceProviderID,UpdatedEmployeeID", , "StatementReference,Note")
        For Each sColumn As String In {"StatementDate", "PeriodStartDate", "PeriodEndDate", "CutoffDate"}
            tblStatement.Columns.Add(sColumn, GetType(Date))
        Next
        ' Statement 501 for supplier 8 is the only one the search can open.
        tblStatement.Rows.Add(501, 8, 1, "CS-0501", "", #11/30/2026#, #11/1/2026#, #11/30/2026#, #11/30/2026#)
        Table(dsServer, "tblCommissionStatementNetwork", "CommissionStatementNetworkID,CommissionStatementID,NetworkID,UpdatedEmployeeID").ExtendedProperties("Methods") = "CommissionStatementWithNetworkList"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim sShown As String = Nothing
        Dim oStatement As Timer = WhenOpen("frmCommissionStatement", Sub(f)
                                                                          sShown = Control(Of TextBox)(f, "txtStatementRef").Text
                                                                          f.Close()
                                                                      End Sub)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCommissionStatementSearch()
                frm.CalritroOwner = oMain
                frm.Show()
                Application.DoEvents()
                ' (the search's controls have no names; its Select reads Open where it shows the statement itself)
                frm.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Open").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The statement window shows the reference of statement 501.
                Assert.Equal("CS-0501", sShown)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oStatement.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The manual reconciliation's new statement: a statement needs a network of those active;
    ''' saved, it reaches the server and the reconciliation takes it and its service provider.
    ''' </summary>
    <Fact>
    Public Sub CommissionStatement_SavesANewStatementForTheReconciliation()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(8, "Carrier One")
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Dim tblNetwork As DataTable = Table(dsServer, "tblNetwork", "NetworkID", "Active", "Name")
        tblNetwork.Rows.Add(1, True, "Network A")
        ' Network 2 is inactive, so the statement offers one network.
        tblNetwork.Rows.Add(2, False, "Network B")
        Table(dsServer, "tblReconciliationStatus", "ReconciliationStatusID", , "Name").Rows.Add(1, "Not paid")
        Dim tblSearch As DataTable = Table(dsServer, "tblReconciliationSearch", "ConnectionID,ReconciliationStatusID,ConnectionStatusID", "bActive", "PhoneNumber")
        For Each sColumn As String In {"TotalCommissionDue", "ExpectedCommission", "PaidCommission", "Outstanding"}
            tblSearch.Columns.Add(sColumn, GetType(Decimal))
        Next
        tblSearch.Columns.Add("ActivatedDate", GetType(Date))
        Dim tblStatement As DataTable = Table(dsServer, "tblCommissionStatement", "CommissionStatementID,SeviceProviderID,UpdatedEmployeeID", , "StatementReference,Note")
        For Each sColumn As String In {"StatementDate", "PeriodStartDate", "PeriodEndDate", "CutoffDate"}
            tblStatement.Columns.Add(sColumn, GetType(Date))
        Next
        Table(dsServer, "tblCommissionStatementNetwork", "CommissionStatementNetworkID,CommissionStatementID,NetworkID,UpdatedEmployeeID").ExtendedProperties("Methods") = "CommissionStatementWithNetworkList"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim iNetworks As Integer
        Dim oStatement As Timer = WhenOpen("frmCommissionStatement", Sub(f)
                                                                          Dim clstNetwork As CheckedListBox = Control(Of CheckedListBox)(f, "clstNetwork")
                                                                          iNetworks = clstNetwork.Items.Count
                                                                          Control(Of TextBox)(f, "txtStatementRef").Text = "CS-0700"
                                                                          ' The first save, with no network ticked, is
                                                                          ' refused; the second, with network 1 ticked, goes
                                                                          ' through.
                                                                          Control(Of Button)(f, "btnSave").PerformClick()
                                                                          clstNetwork.SetItemChecked(0, True)
                                                                          Control(Of Button)(f, "btnSave").PerformClick()
                                                                      End Sub)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCommissionReconciliation()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of Button)(frm, "btnNewStatement").PerformClick()
                Application.DoEvents()
                Assert.Equal(1, iNetworks)
                Assert.Equal({"At least one network should be selected.", "Commission Statement successfully saved."}, lstMessages.ToArray())
                Assert.Contains("tblCommissionStatement(1),tblCommissionStatementNetwork(1)] strDealerCode=D1", oLog.ToString())
                ' Statement 1 is read back with its reference and supplier.
                Dim drSaved As DataRow = Common.oWS.CommissionStatementWithNetworkList(1, "D1").Tables("tblCommissionStatement").Rows(0)
                Assert.Equal("CS-0700", CStr(drSaved("StatementReference")))
                Assert.Equal(8, CInt(drSaved("SeviceProviderID")))
                ' The reconciliation takes the new statement's ID, reference and supplier.
                Assert.Equal(1, frm.CommissionStatementID)
                Assert.Equal("CS-0700", frm.StatementRef)
                Assert.Equal(8, frm.ServiceProvider)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oStatement.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the adjustment categories: the built-in General category cannot be
    ''' edited; a new category, given a name, is saved marked valid for the accounts integration.
    ''' </summary>
    <Fact>
    Public Sub AdjustmentCategorySetUp_SavesANewCategoryForTheAccountsIntegration()
        Dim dsServer As New DataSet("Server")
        Dim tblCategory As DataTable = Table(dsServer, "tblAdjustmentCategory", "AdjustmentCategoryID,AccountCodeID", "bValidForAccountIntegration", "Name,Description")
        ' Category 1 is valid for the accounts integration; category 2 is not.
        tblCategory.Rows.Add(1, 40, True, "General", "General adjustments")
        tblCategory.Rows.Add(2, 40, False, "Goodwill", "Goodwill credit")
        Table(dsServer, "tblAccountCode", "AccountCodeID", , "AccountCode").Rows.Add(40, "4000")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmAdjustmentCategorySetUp()
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvAdjustmentCategory")
                ' The first row, the valid category 1, is read-only; the second is editable.
                Assert.True(dgv.Rows(0).ReadOnly)
                Assert.False(dgv.Rows(1).ReadOnly)

                ' The category the user types into the new row.
                CType(dgv.DataSource, DataTable).Rows.Add(DBNull.Value, 40, DBNull.Value, "Loyalty refund", "")
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
                Assert.Contains("AdjustmentCategoryUpdate", oLog.ToString())
                Dim drSaved As DataRow = Common.oWS.AdjustmentCategorySelect("D1").Tables(0).Select("Name = 'Loyalty refund'")(0)
                ' The saved category comes back marked valid, although it was added with no flag.
                Assert.True(CBool(drSaved("bValidForAccountIntegration")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the staff categories: a category with no name is refused; named,
    ''' the new category is saved and the list comes back from the server.
    ''' </summary>
    <Fact>
    Public Sub EmployeeCategory_SavesANamedCategory()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblEmployeeCategory", "EmployeeCategoryID", "bHasRelatedRecords", "Name,Description").Rows.Add(1, True, "Sales", "Shop floor")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmEmployeeCategory()
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvResults")
                Assert.Equal("Sales", CStr(dgv.Rows(0).Cells("Name").Value))
                ' The category the user types into the new row, first without a name.
                Dim tblCategory As DataTable = CType(dgv.DataSource, DataView).Table
                Dim drNew As DataRow = tblCategory.NewRow()
                drNew("Description") = "Back office"
                ' The new row has a description but no name.
                tblCategory.Rows.Add(drNew)
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Name cannot be blank."}, lstMessages.ToArray())
                Assert.DoesNotContain("EmployeeCategorySave", oLog.ToString())

                ' The same row is given a name, so the second save sends it.
                drNew("Name") = "Managers"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal("Saved Successfully", lstMessages.Last())
                Assert.Contains("EmployeeCategorySave", oLog.ToString())
                ' Exactly one category of the new name is stored.
                Assert.Equal(1, Common.oWS.EmployeeCategoryList("D1").Tables("tblEmployeeCategory").Select("Name = 'Managers'").Length)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The staff categories: a name of spaces only is refused, and a save the server does not
    ''' answer is reported in a message.
    ''' </summary>
    <Fact>
    Public Sub EmployeeCategory_ABlankNameIsRefusedAndAFailedSaveIsShown()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblEmployeeCategory", "EmployeeCategoryID", "bHasRelatedRecords", "Name,Description").Rows.Add(1, True, "Sales", "Shop floor")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmEmployeeCategory()
                frm.CalritroOwner = oMain
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvResults")
                Dim tblCategory As DataTable = CType(dgv.DataSource, DataView).Table
                Dim drNew As DataRow = tblCategory.NewRow()
                ' A name of spaces only counts as blank.
                drNew("Name") = "   "
                tblCategory.Rows.Add(drNew)
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Name cannot be blank."}, lstMessages.ToArray())
                Assert.DoesNotContain("EmployeeCategorySave", oLog.ToString())

                drNew("Name") = "Managers"
                ' The server is stopped before the save, so the call cannot be answered.
                oServer.Stop()
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' Two messages: the blank-name refusal and the failed save.
                Assert.Equal(2, lstMessages.Count)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the upfront subsidy claim report: a service provider is required;
    ''' a department narrows the categories; the not-yet-claimed subsidies are written to the file
    ''' chosen, with the total, and marked claimed at the server.
    ''' </summary>
    <Fact>
    Public Sub UpfrontSubsidyClaimReport_ExportsTheUnclaimedSubsidiesAndMarksThemClaimed()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(8, "Carrier One")
        ' Suppliers are answered by the subsidy claim's own supplier list call.
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "UpfrontSubsidyClaimServiceProviderList"
        Table(dsServer, "tblDepartment", "DepartmentID", , "Name").Rows.Add(3, "Tariffs")
        Dim tblCategory As DataTable = Table(dsServer, "tblProductCategory", "ProductCategoryID,DepartmentID", , "Name")
        tblCategory.Rows.Add(10, 3, "24 month")
        ' Category 10 is in department 3, category 11 in department 4.
        tblCategory.Rows.Add(11, 4, "Insurance")
        Dim tblClaim As DataTable = Table(dsServer, "tblUpfrontSubsidyClaimReport", "", , "Product,Code")
        tblClaim.Columns.Add("Price", GetType(Decimal))
        tblClaim.Columns.Add("Quantity", GetType(Integer))
        tblClaim.Columns.Add("Total", GetType(Decimal))
        ' One unclaimed line: price 30, quantity 2, total 60.
        tblClaim.Rows.Add("24 month", "T24", 30D, 2, 60D)
        Dim sExportFile As String = Path.Combine(Path.GetTempPath(), "subsidy" & Guid.NewGuid().ToString("N") & ".csv")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Mono's save dialog: its file name box, then Save.
        Dim oSaveDialog As New Timer With {.Interval = 100}
        ' Finds each visible window of type DialogForm, takes its topmost ComboBox as the file
        ' name box, fills it and clicks the button on the same row.
        AddHandler oSaveDialog.Tick, Sub()
                                         For Each oDialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible).ToList()
                                             ' Only controls whose type is exactly ComboBox count;
                                             ' OrderBy Top picks the highest one.
                                             Dim cmbFileName As ComboBox = oDialog.Controls.Cast(Of Control).Where(Function(c) c.GetType() Is GetType(ComboBox)).Cast(Of ComboBox).OrderBy(Function(c) c.Top).First()
                                             cmbFileName.Text = sExportFile
                                             oDialog.Controls.OfType(Of Button).First(Function(b) b.Top = cmbFileName.Top).PerformClick()
                                         Next
                                     End Sub
        oSaveDialog.Start()
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmUpfrontSubsidyClaimReport()
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' Exporting with no supplier is refused first.
                Control(Of Button)(frm, "btnExport").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Please select a service provider."}, lstMessages.ToArray())

                Control(Of ComboBox)(frm, "cmbServiceProvider").SelectedValue = 8
                Control(Of ComboBox)(frm, "cmbProductDepartment").SelectedValue = 3
                ' With department 3 chosen the category list holds two entries; of the server's
                ' categories only 10 is in department 3.
                Assert.Equal(2, Control(Of ComboBox)(frm, "cmbProductCategory").Items.Count)
                Control(Of Button)(frm, "btnExport").PerformClick()
                Application.DoEvents()
                Assert.Equal("Successfully Exported.", lstMessages.Last())
                Assert.Contains("UpfrontSubsidyClaimReportList Status=1", oLog.ToString())
                Assert.Contains("UpfrontSubsidyClaimReportUpdate Status=1", oLog.ToString())
                ' No category is chosen, so 0 is sent.
                Assert.Contains("DepartmentID=3 ProductCategoryID=0 ServiceProviderID=8", oLog.ToString())
                Dim sExported As String = File.ReadAllText(sExportFile)
                Assert.Contains("Product,Code,Price,Quantity,Total", sExported)
                ' Amounts are written with £ and no decimals: 30 and 60.
                Assert.Contains("24 month,T24,£30,2,£60", sExported)
                ' The total line has blank text cells, the total quantity 2 and £60.
                Assert.Contains(" Total, , ,2,£60", sExported)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oSaveDialog.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            File.Delete(sExportFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the connection import opens it (ShowDialog over the import screen): the file's event
    ''' types are mapped to the server's, and Import hands the mapped table back to the import.
    ''' </summary>
    <Fact>
    Public Sub MapEventType_HandsTheMappedEventTypesBackToTheImport()
        Dim dsServer As New DataSet("Server")
        Dim tblEventType As DataTable = Table(dsServer, "tblMapEventType", "", , "Description")
        tblEventType.Rows.Add("<<Not Set>>")
        tblEventType.Rows.Add("New connection")
        ' The import screen lists its saved configurations as it is made.
        Table(dsServer, "tblConnectionConfiguration", "ConfigurationId", , "Name")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' The handler maps row 0 to "New connection" and presses btnImpot.
        Dim oMap As Timer = WhenOpen("frmMapEventType", Sub(f)
                                                            Dim dgv As DataGridView = Control(Of DataGridView)(f, "dgvMapData")
                                                            dgv.Rows(0).Cells("MapEventType").Value = "New connection"
                                                            Control(Of Button)(f, "btnImpot").PerformClick()
                                                        End Sub)
        Try
            SignedIn(iPort)
            Dim tblFields As New DataTable
            tblFields.Columns.Add("EventType")
            tblFields.Columns.Add("MapEventType")
            ' The file's event type ACT, not yet mapped.
            tblFields.Rows.Add("ACT", "<<Not Set>>")
            Using frmImport As New callarel.frmConnectionImportMap(), frm As New callarel.frmMapEventType()
                frm.dsFields = tblFields
                ' The import screen is the dialog's owner without ever being shown.
                frm.ShowDialog(frmImport)
                Assert.Empty(lstMessages)
                Assert.Contains("MapEventTypeList", oLog.ToString())
                ' The same table instance is handed back, not a copy.
                Assert.Same(tblFields, frmImport.dsFields)
                Assert.Equal("New connection", CStr(frmImport.dsFields.Rows(0)("MapEventType")))
            End Using
        Finally
            oTimer.Dispose()
            oMap.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: Select All ticks both listed connections of the service provider, and Full
    ''' Payment pays both on a new statement; the list shows them fully paid, their expected commission paid and none outstanding.
    ''' </summary>
    <Fact>
    Public Sub CommissionReconciliation_SelectAllThenFullPaymentPaysEveryListedConnection()
        Dim oLog As New StringWriter
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartShippedServer(oLog, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCommissionReconciliation()
                frm.CalritroOwner = oMain
                frm.Show()
                Application.DoEvents()
                ' Supplier 1 of the shipped data has two listed connections.
                Control(Of ComboBox)(frm, "cmbServiceProvider").SelectedValue = 1
                Control(Of Button)(frm, "btnApply").PerformClick()
                Application.DoEvents()
                Assert.Equal(2, Control(Of DataGridView)(frm, "dgConnection").Rows.Count)
                ' A LinkLabel has no PerformClick, so OnClick is invoked by reflection.
                GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Control(Of LinkLabel)(frm, "lnkSelectAll"), {EventArgs.Empty})
                Control(Of TextBox)(frm, "txtStatementRef").Text = "CS-1"
                Control(Of Button)(frm, "btnFullyPaid").PerformClick()
                Application.DoEvents()
                ' Both connections, 31 and 32, are paid in one call.
                Assert.Contains("ReconciliationFullyPaid iConnectionIDs={=31 .1=32} ", oLog.ToString())
                Assert.Equal({"Commission Paid for 2 Connection(s)."}, lstMessages.ToArray())
                Assert.Equal({"Fully paid", "Fully paid"}, Control(Of DataGridView)(frm, "dgConnection").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("ReconciliationStatusName"))))
                ' Each connection shows its expected commission paid (100 and 50) and 0
                ' outstanding.
                Assert.Equal({"100/0", "50/0"}, Control(Of DataGridView)(frm, "dgConnection").Rows.Cast(Of DataGridViewRow).Select(Function(r) CDec(CType(r.DataBoundItem, DataRowView)("PaidCommission")).ToString("0") & "/" & CDec(CType(r.DataBoundItem, DataRowView)("Outstanding")).ToString("0")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The site targets held: Head Office with two rows and no month's target yet, and Town Branch with
    ''' January's; Town Branch's target shows on its own rows, the second pair.
    ''' </summary>
    <Fact>
    Public Sub Target_ASitesHeldMonthShowsOnItsOwnRowsAfterASiteWithNone()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblChannel", "ChannelID", , "Name").Rows.Add(2, "Call Centre")
        Table(dsServer, "tblWorkingDay", "WorkingDayID,ObjectTypeID,OwnerID,DayID,CreatedEmployeeID,UpdatedEmployeeID")
        Table(dsServer, "tblCompanyChannelTarget", "CompanyChannelTargetID,ChannelID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,CreatedEmployeeID,UpdatedEmployeeID")
        Table(dsServer, "tblEmployeeTarget", "EmpTargetID,EmployeeID,Year,Month,NoOfDays,TotalEmployees", , "FirstName")
        Dim tblSite As DataTable = Table(dsServer, "tblSiteChannelTarget", "SiteChannelTargetID,SiteChannelID,SiteID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,TotalSites", , "SiteName")
        tblSite.Columns.Add("Target", GetType(Decimal))
        tblSite.Columns.Add("TotalTarget", GetType(Decimal))
        tblSite.PrimaryKey = Nothing
        ' Head Office: header row, then a month-0 row with no target.
        tblSite.Rows.Add(0, 0, 1, Date.Today.Year, -1, 0, 0, DBNull.Value, 2, "Head Office", 0D, DBNull.Value)
        tblSite.Rows.Add(7, 1, 1, Date.Today.Year, 0, 0, 0, 0, 2, "Head Office", 0D, 0D)
        tblSite.Rows.Add(0, 0, 2, Date.Today.Year, -1, 0, 0, DBNull.Value, 2, "Town Branch", 0D, DBNull.Value)
        ' Town Branch: header row, then January with 20 days, 10 connections and 500.
        tblSite.Rows.Add(8, 2, 2, Date.Today.Year, 1, 20, 10, 10, 2, "Town Branch", 500D, 500D)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmTarget()
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvSite")
                ' Head Office's pair shows 0 and 0; Town Branch's pair shows 500 and 10.
                Assert.Equal({0D, 0D, 500D, 10D}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDec(r.Cells("Jan").Value)).ToArray())
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: the company target applied evenly, and spread to the sites too (answered Yes), is
    ''' saved, and the screen is rebuilt from the company, site, employee and working day targets TargetSave
    ''' answers: the site's every month, January too.
    ''' </summary>
    <Fact>
    Public Sub Target_SavesTheAppliedTargetsAndShowsWhatTheServerAnswers()
        Dim oLog As New StringWriter
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartShippedServer(oLog, iPort)
        Dim lstMessages As New List(Of String)
        ' Yes answers the question whether sites follow, so the target spreads to the sites too.
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmTarget()
                frm.Show()
                Application.DoEvents()
                Control(Of RadioButton)(frm, "rbtnCompanyEqual").Checked = True
                Control(Of Control)(frm, "txtCompanyTarget").Text = "12000"
                Control(Of TextBox)(frm, "txtCompanyTargetConnection").Text = "240"
                Control(Of Button)(frm, "btnApply").PerformClick()
                Application.DoEvents()
                ' The apply's messages are cleared, so only the save's message is compared.
                lstMessages.Clear()
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("TargetSave ", oLog.ToString())
                Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
                ' After the rebuild the company's January is 12000 / 12 = 1000.
                Assert.Equal(1000D, CDec(Control(Of DataGridView)(frm, "dgvCompany").Rows(0).Cells("Jan").Value))
                ' The site's January shows the same 1000 from what TargetSave answers.
                Assert.Equal(1000D, CDec(Control(Of DataGridView)(frm, "dgvSite").Rows(0).Cells("Jan").Value))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: a statement file of the two connections' commission (100.00 and 80.00) is
    ''' mapped and accepted; its lines are matched to the connections' elements and the payments saved.
    ''' </summary>
    <Fact>
    Public Sub AutomatedReconciliation_AcceptsAStatementOfTheShippedConnections()
        Dim sStatementFile As String = Path.Combine(Path.GetTempPath(), "statement" & Guid.NewGuid().ToString("N") & ".csv")
        File.WriteAllText(sStatementFile, "07700900001,100.00" & vbLf & "07700900002,80.00" & vbLf)
        Dim oLog As New StringWriter
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartShippedServer(oLog, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmAutomatedReconciliation()
                frm.Show()
                Application.DoEvents()
                frm.sXlsFilepath = sStatementFile
                frm.sXlsFileName = Path.GetFileName(sStatementFile)
                Control(Of TextBox)(frm, "txtFileName").Text = frm.sXlsFileName
                Control(Of Button)(frm, "btnLoad").PerformClick()
                Application.DoEvents()
                Dim dgvMap As DataGridView = Control(Of DataGridView)(frm, "dgvMapData")
                dgvMap.Rows(0).Cells("FirstDataRow").Value = True
                Application.DoEvents()
                For Each oMap In {New With {.Column = "Column0", .MapField = 4}, New With {.Column = "Column1", .MapField = 2}}
                    dgvMap.CurrentCell = dgvMap.Rows(10).Cells(oMap.Column)
                    dgvMap.CurrentCell.Value = oMap.MapField
                Next
                Control(Of ComboBox)(frm, "cboConfiguration").Text = "Monthly statement"
                Control(Of Button)(frm, "btnOK").PerformClick()
                Application.DoEvents()
                Dim frmStatement As Form = Application.OpenForms.OfType(Of callarel.frmAutomatedReconciliationComStatement)().Single()
                Control(Of TextBox)(frmStatement, "txtStatementRef").Text = "CS-0601"
                Control(Of Button)(frmStatement, "btnAcceptFile").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Do you want to mark this row as first data row?", "Successfully updated."}, lstMessages.ToArray())
                ' Two element rows are sent, one for each statement line.
                Assert.Contains("AutoCommissionReconciliationSave dsConnectionComponentCommission=DataSet[tblConnectionComponentCommission(2)]", oLog.ToString())
                ' 100 + 80 paid gives £180.00.
                Assert.Equal("£180.00", Control(Of Label)(frmStatement, "lblCommissionPaid").Text)
                frmStatement.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sStatementFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A statement of service provider 6 gives its dates as day/month/year numbers: the 5th of
    ''' March is read as the 5th of March, as the file check writes it back into the data.
    ''' </summary>
    <Fact>
    Public Sub AutomatedReconciliation_ReadsProviderSixsDayMonthYearDate()
        Using frm As New callarel.frmAutomatedReconciliation()
            ' Provider 6 reads its statement dates as day/month/year.
            frm.miServiceProviderID = 6
            ' The private SetValidDateFormat is invoked by reflection on "05/03/2024": day 5,
            ' month 3.
            Dim sDate As String = CStr(GetType(callarel.frmAutomatedReconciliation).GetMethod("SetValidDateFormat", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {"05/03/2024"}))
            ' The expected value is formatted with the same culture's month name, so the check
            ' does not depend on the culture.
            Assert.Equal(Format(New Date(2024, 3, 5), "dd/MMM/yyyy"), sDate)
        End Using
    End Sub

    ''' <summary>
    ''' On the shipped data: a new accelerator needs its name; with a name, one of the server's
    ''' accelerator types and a network it is saved with that network, and the accelerator search lists it
    ''' with them.
    ''' </summary>
    <Fact>
    Public Sub Accelerator_SavesANamedAcceleratorOfATypeForATickedNetwork()
        Dim oLog As New StringWriter
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartShippedServer(oLog, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmAccelerator()
                frm.Show()
                Application.DoEvents()
                ' Saving with no name is refused.
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Please enter the accelerator name."}, lstMessages.ToArray())
                Control(Of TextBox)(frm, "txtName").Text = "Gold"
                Dim cmbType As ComboBox = Control(Of ComboBox)(frm, "cmbAcceleratorType")
                ' The server offers two accelerator types.
                Assert.Equal(2, cmbType.Items.Count)
                cmbType.SelectedValue = 1
                Control(Of NumericUpDown)(frm, "nudMinConnection").Value = 100
                Control(Of CheckedListBox)(frm, "clbNetworks").SetItemChecked(0, True)
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' One accelerator row and one network row are sent.
                Assert.Contains("AcceleratorSave dsAccelerator=DataSet[tblAccelerator(1),tblAcceleratorNetwork(1)]", oLog.ToString())
            End Using
            Using frm As New callarel.frmAcceleratorSearch()
                frm.Show()
                Application.DoEvents()
                ' The new accelerator is expected as the second listed row.
                Dim drListed As DataRowView = CType(Control(Of DataGridView)(frm, "dgvAccelerator").Rows(1).DataBoundItem, DataRowView)
                Assert.Equal({"Gold", "Network One", "Connections"}, {drListed("Name"), drListed("Networks"), drListed("AcceleratorType")})
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: the accelerator search opens on the server's networks under "<< All >>" and lists
    ''' the server's accelerators, with no error; a search by network lists only that network's.
    ''' </summary>
    <Fact>
    Public Sub AcceleratorSearch_ListsTheAcceleratorsOfAllTheServersNetworks()
        Dim oLog As New StringWriter
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartShippedServer(oLog, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmAcceleratorSearch()
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Dim cmbNetwork As ComboBox = Control(Of ComboBox)(frm, "cmbNetwork")
                ' "<< All >>" comes first, then the three networks.
                Assert.Equal({"<< All >>", "Network One", "Network Two", "Network Three"}, cmbNetwork.Items.Cast(Of Object).Select(Function(o) cmbNetwork.GetItemText(o)))
                Assert.Equal(1, Control(Of DataGridView)(frm, "dgvAccelerator").Rows.Count)
                ' Searched by a network, only that network's: none of Network Two, Gold of Network One.
                Dim Listed As Func(Of Integer, String) = Function(iNetwork)
                                                            cmbNetwork.SelectedValue = iNetwork
                                                            Control(Of Button)(frm, "btnSearch").PerformClick()
                                                            Return String.Join(",", Control(Of DataGridView)(frm, "dgvAccelerator").Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)("Name")))
                                                        End Function
                ' Network 2 lists none, and network 1 lists Gold.
                Assert.Equal({"", "Gold"}, {Listed(2), Listed(1)})
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: Search asks for a customer first; the customer picked in the customer search
    ''' shows their voucher balance, and Search lists their cash back vouchers.
    ''' </summary>
    <Fact>
    Public Sub CustomerCashBack_ListsThePickedCustomersVouchersAndBalance()
        Dim oLog As New StringWriter
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartShippedServer(oLog, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmCustomerCashBack()
                frm.Show()
                Application.DoEvents()
                Control(Of Button)(frm, "btnSelectionSearch").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Please select a customer."}, lstMessages.ToArray())
                ' As Select Customer opens the customer search for it.
                Using frmSearch As New callarel.frmCustomerSearchSimple(False, 0)
                    frmSearch.CalritroOwner = frm
                    frmSearch.Show()
                    Control(Of TextBox)(frmSearch, "txtName").Text = "Smith"
                    Control(Of Button)(frmSearch, "btnSearch").PerformClick()
                    Application.DoEvents()
                    ' Select hands the found customer back to the owner.
                    Control(Of Button)(frmSearch, "btnSelect").PerformClick()
                End Using
                Application.DoEvents()
                ' The picked customer's voucher balance is 50.00.
                Assert.Equal("50.00", Control(Of Control)(frm, "txtVoucherBalance").Text)
                Control(Of Button)(frm, "btnSelectionSearch").PerformClick()
                Application.DoEvents()
                ' Still only the first refusal.
                Assert.Single(lstMessages)
                ' The customer's one voucher, CB-100.
                Assert.Equal({"CB-100"}, Control(Of DataGridView)(frm, "dgvVouchers").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data and a statement line of the picked customer: the summarized statement
    ''' prints their voucher balance as the cash back balance and their kit fund balance as the kit fund's.
    ''' </summary>
    <Fact>
    Public Sub CustomerCashBack_SummarizedStatementPrintsEachBalanceUnderItsName()
        ' The shipped tables as a DataSet, with a statement table added for customer 1.
        Dim dsServer As DataSet = ShippedData()
        Dim tblStatement As DataTable = Table(dsServer, "tblCustomerCashBackStatement", "CustomerID", , "CustomerAddress")
        tblStatement.ExtendedProperties("Methods") = "CustomerCashBackStatement"
        tblStatement.Rows.Add(1, "1 High Street")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' The session's company data is kept here and put back in the Finally block.
        Dim dsCompany As DataSet = cSession.CompanyData
        Dim sBalances As String = Nothing
        ' The handler reads the two balance parameters of the report and joins them with "/".
        Dim oViewer As Timer = WhenOpen("frmReportViewer", Sub(f)
                                                                 Dim oReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(Member(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(f, "crvReport").ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                                                                 sBalances = String.Join("/", {"CashBackBalance", "KitFundBalance"}.Select(Function(sName) CType(oReport.ParameterFields(sName).CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value.ToString()))
                                                                 f.Close()
                                                             End Sub)
        Try
            SignedIn(iPort)
            ' The company as sign-in keeps it.
            cSession.CompanyData = New DataSet
            ' A company row with empty registration numbers.
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "CompanyRegNumber,VatRegNumber").Rows.Add(1, "", "")
            Using frm As New callarel.frmCustomerCashBack()
                frm.Show()
                Application.DoEvents()
                Using frmSearch As New callarel.frmCustomerSearchSimple(False, 0)
                    frmSearch.CalritroOwner = frm
                    frmSearch.Show()
                    Control(Of TextBox)(frmSearch, "txtName").Text = "Smith"
                    Control(Of Button)(frmSearch, "btnSearch").PerformClick()
                    Application.DoEvents()
                    Control(Of Button)(frmSearch, "btnSelect").PerformClick()
                End Using
                Application.DoEvents()
                Control(Of DateTimePicker)(frm, "dtpFrom").Checked = True
                ' Both dates are ticked, so the statement covers a range.
                Control(Of DateTimePicker)(frm, "dtpTo").Checked = True
                ' A menu item is not a child control, so it is reached through Member.
                Member(Of ToolStripMenuItem)(frm, "tsmiSumStatement").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Assert.Equal({"50.00", "0.00"}, {Control(Of Control)(frm, "txtVoucherBalance").Text, Control(Of Control)(frm, "txtKitFundBalance").Text})
                ' The report prints 50.00 as the cash back balance and 0.00 as the kit fund.
                Assert.Equal("50.00/0.00", sBalances)
            End Using
        Finally
            oTimer.Dispose()
            oViewer.Dispose()
            cSession.CompanyData = dsCompany
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: GP by tariff category, with the sites, channels and networks the sign-in
    ''' keeps, reports this month's GP of each tariff category as the report service gives it.
    ''' </summary>
    <Fact>
    Public Sub GPByTariffCategory_ReportsThisMonthsGPOfTheServer()
        Dim oLog As New StringWriter
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartShippedServer(oLog, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' The session's lists are kept here and restored in the Finally block.
        Dim dsSites As DataSet = cSession.SiteList, dsChannels As DataSet = cSession.ChannelList, dsNetworks As DataSet = cSession.NetworksList
        ' The reports proxy is kept and restored the same way.
        Dim oReports As wsReports.ReportsService = Common.oWsReports
        Try
            SignedIn(iPort)
            cSession.SiteList = Common.oWS.SiteListNew(0, "D1")
            cSession.ChannelList = Common.oWS.ChannelList("D1")
            ' The lists come from the server, as sign-in keeps them.
            cSession.NetworksList = Common.oWS.NetworkSelect(0, "D1")
            ' The reports proxy takes its URL from Common.APIServiceURL.
            Common.oWsReports = New wsReports.ReportsService With {.Url = Common.APIServiceURL("wsReports")}
            Using frm As New Calritro.View.Accounts.frmGPByTariffCategory()
                frm.Show()
                Application.DoEvents()
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The report is asked for from the first of this month.
                Assert.Contains("GPbyTariffCategoryReport pFromDate=" & New Date(Date.Today.Year, Date.Today.Month, 1).ToString("MM/dd/yyyy"), oLog.ToString())
                ' One row, whose first visible cell shows Head Office.
                Assert.Equal({"Head Office"}, Control(Of DataGridView)(frm, "dgvGPbyTariffCategory").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible).FormattedValue)))
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            cSession.SiteList = dsSites
            cSession.ChannelList = dsChannels
            cSession.NetworksList = dsNetworks
            ' The proxy is restored before SignedOut.
            Common.oWsReports = oReports
            SignedOut()
        End Try
    End Sub

End Class
