Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's CRM screens (leads, campaigns, prospects, calls, messages, schedule) signed in as
''' frmLogin leaves the session, against the server stand-in where the screen calls it.
''' </summary>
Public Class CrmTests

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
    ''' As the main window's Daily Schedule button opens it: the held schedule is shown, a zero
    ''' duration is refused with nothing sent, and the edited schedule goes to the server.
    ''' </summary>
    <Fact>
    Public Sub DailySchedule_RefusesAZeroDurationAndSavesTheEditedSchedule()
        Dim dsServer As New DataSet("Server")
        Dim tblSchedule As DataTable = Table(dsServer, "tblSchedule", "ScheduleID,Duration,CreatedEmployeeID,UpdatedEmployeeID", "bActive", "ScheduleName")
        tblSchedule.Columns.Add("ScheduleTime", GetType(Date))
        tblSchedule.PrimaryKey = {tblSchedule.Columns("ScheduleID")}
        tblSchedule.Rows.Add(3, 30, 1, 1, True, "D1_DailySchedule", New Date(2024, 1, 1, 2, 30, 0))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmDailySchedule()
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                Application.DoEvents()
                Assert.Equal("D1_DailySchedule", Control(Of TextBox)(frm, "txtName").Text)
                Assert.Equal("30", Control(Of TextBox)(frm, "txtDuration").Text)

                Control(Of TextBox)(frm, "txtDuration").Text = "0"
                Control(Of Button)(frm, "btnOK").PerformClick()
                Application.DoEvents()
                Assert.Contains("Duration cannot be zero.", lstMessages)
                Assert.DoesNotContain("ScheduleSave", oLog.ToString())

                lstMessages.Clear()
                Control(Of TextBox)(frm, "txtDuration").Text = "14"
                Control(Of Button)(frm, "btnOK").PerformClick()
                Application.DoEvents()
                Assert.Contains("Successfully Updated.", lstMessages)
                Assert.Contains("ScheduleSave", oLog.ToString())
                Assert.Equal(14, CInt(Common.oWS.ScheduleList("D1").Tables("tblSchedule").Rows(0)("Duration")))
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
