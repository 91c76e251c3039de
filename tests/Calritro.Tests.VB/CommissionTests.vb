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

    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sBooleans As String = "", Optional ByVal sTexts As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}, New With {.Names = sTexts, .Type = GetType(String)}}
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        Return tbl
    End Function

    Private Shared Function Control(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>
    ''' The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.
    ''' </summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.LogedInEmployeeID = 1
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        cSession.SystemSettings = New DataSet
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        cSession.EmployeeFunction = New DataSet
        Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", "bIsOverride")
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        cSession.SystemSettings = Nothing
        cSession.EmployeeFunction = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>
    ''' Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.
    ''' </summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        sDataFile = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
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
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String)) As Timer
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        oBox.DialogResult = DialogResult.OK
                                        oBox.Close()
                                    Next
                                End Sub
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
        SignedIn(1)
        Try
            Dim dsWorkingDays As New DataSet
            Dim tblDay As DataTable = Table(dsWorkingDays, "tblWorkingDay", "WorkingDayID,ObjectTypeID,OwnerID,DayID,CreatedEmployeeID,UpdatedEmployeeID")
            For iDay As Integer = 1 To 5
                tblDay.Rows.Add(iDay, 1, 7, iDay, 1, 1)
            Next
            dsWorkingDays.AcceptChanges()
            Dim tblTarget As DataTable = Table(New DataSet, "tblEmployeeTargetGrid", "OwnerID,DaysJan,DaysFeb,DaysMar,DaysApr,DaysMay,DaysJun,DaysJul,DaysAug,DaysSep,DaysOct,DaysNov,DaysDec")
            Dim drTarget As DataRow = tblTarget.Rows.Add(7)

            Using frm As New callarel.frmTargetDays(dsWorkingDays)
                frm.ObjectTypeID = 1
                frm.OwnerID = 7
                frm.Year = 2024
                frm.TargetDay(drTarget)
                frm.SetWorkingDays()
                frm.Show()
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
            Assert.Equal(DataRowState.Deleted, tblDay.Rows(4).RowState)
            Assert.Equal(4, tblDay.Select("OwnerID = 7").Length)
        Finally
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
        Dim tblDay As DataTable = Table(dsServer, "tblWorkingDay", "WorkingDayID,ObjectTypeID,OwnerID,DayID,CreatedEmployeeID,UpdatedEmployeeID")
        For iDay As Integer = 1 To 5
            tblDay.Rows.Add(iDay, 10, 1, iDay, 1, 1)
        Next
        Dim tblCompany As DataTable = Table(dsServer, "tblCompanyChannelTarget", "CompanyChannelTargetID,ChannelID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,CreatedEmployeeID,UpdatedEmployeeID")
        tblCompany.Columns.Add("Target", GetType(Decimal))
        tblCompany.Columns.Add("TotalTarget", GetType(Decimal))
        Dim tblSite As DataTable = Table(dsServer, "tblSiteChannelTarget", "SiteChannelTargetID,SiteChannelID,SiteID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,TotalSites", , "SiteName")
        tblSite.Columns.Add("Target", GetType(Decimal))
        tblSite.Columns.Add("TotalTarget", GetType(Decimal))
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
                Assert.Contains("CompanyChannelTargetList", oLog.ToString())
                Assert.True(Control(Of CheckBox)(frm, "chkFriday").Checked)
                Assert.False(Control(Of CheckBox)(frm, "chkSaturday").Checked)

                Control(Of RadioButton)(frm, "rbtnCompanyEqual").Checked = True
                Control(Of Control)(frm, "txtCompanyTarget").Text = "12000"
                Control(Of TextBox)(frm, "txtCompanyTargetConnection").Text = "240"
                ' The question whether sites and employees follow is answered neither Yes nor
                ' Cancel: the company alone takes the targets.
                Control(Of Button)(frm, "btnApply").PerformClick()
                Application.DoEvents()

                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvCompany")
                Assert.Equal(1000D, CDec(dgv.Rows(0).Cells("Jan").Value))
                Assert.Equal(1000D, CDec(dgv.Rows(0).Cells("Dec").Value))
                Assert.Equal(20, CInt(dgv.Rows(1).Cells("Jun").Value))
                Dim iWeekdays As Integer = Enumerable.Range(1, Date.DaysInMonth(Date.Today.Year, 1)).Count(Function(d) New Date(Date.Today.Year, 1, d).DayOfWeek <> DayOfWeek.Saturday AndAlso New Date(Date.Today.Year, 1, d).DayOfWeek <> DayOfWeek.Sunday)
                Assert.Equal(iWeekdays, CInt(dgv.Rows(2).Cells("Jan").Value))

                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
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

End Class
