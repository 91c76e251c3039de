Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The sign-in (frmLogin's OK) against the server stand-in (stubs/CalritroServices), and, behind the
''' licence check with cSession set as frmLogin sets it, mCommon.Main: the version check and the main
''' window.
''' </summary>
<Collection("Sign-in settings")>
Public Class MainTests

    Private Shared ReadOnly SettingNames As String() = {"ServerPath", "LastLoginSiteName", "LastLoginSiteID", "LastLoginLanguageName", "LastLoginLanguageID", "LastLoginCultureCode", "bUseLanguageTranslation", "NoAttemptsBeforeLock", "InformUserAccountLocksTo", "AdminID", "bMessageBoxOptions"}

    ''' <summary>The stand-in on iPort (a free one when 0), holding data.xml's tables and dsExtra's (or dsExtra alone when bWhole).</summary>
    Private Shared Function StartServer(ByVal dsExtra As DataSet, ByRef iPort As Integer, Optional ByVal bWhole As Boolean = False) As CalritroServices.Server
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim sDataFile As String = Path.Combine(sFolder, "data.xml")
        If dsExtra IsNot Nothing Then
            Dim dsServer As DataSet = dsExtra
            If Not bWhole Then
                dsServer = CalritroServices.Server.ReadData(sDataFile)
                dsServer.Merge(dsExtra)
            End If
            sDataFile = Path.GetTempFileName()
            dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        End If
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        If iPort = 0 Then
            Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
            oFreePort.Start()
            iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
            oFreePort.Stop()
        End If
        oServer.Start(iPort)
        Return oServer
    End Function

    ''' <summary>
    ''' Answers each message box with sAnswer and keeps its text; closes the tabbed main window when
    ''' it has opened (so mCommon.Main returns) and notes that it did.
    ''' </summary>
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String), ByVal oAnswer As DialogResult) As Timer
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If oForm.GetType().Name.Contains("MessageBox") Then
                                            Dim fText As FieldInfo = oForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                            lstMessages.Add(If(fText Is Nothing, oForm.Text, CStr(fText.GetValue(oForm))))
                                            oForm.DialogResult = oAnswer
                                            oForm.Close()
                                        ElseIf TypeOf oForm Is callarel.frmMainTabbed AndAlso oForm.Visible Then
                                            lstMessages.Add("main window")
                                            oForm.Close()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    Private Shared Function SaveSettings() As String()
        Dim sSaved As String() = SettingNames.Select(Function(sName) GetSetting("salestar", "Retail", sName, "")).ToArray()
        For Each sName As String In SettingNames
            If GetSetting("salestar", "Retail", sName, "") <> "" Then DeleteSetting("salestar", "Retail", sName)
        Next
        Return sSaved
    End Function

    Private Shared Sub RestoreSettings(ByVal sSaved As String())
        Common.oWS = Nothing
        cSession.ServerPath = Nothing
        For i As Integer = 0 To SettingNames.Length - 1
            If sSaved(i) <> "" Then
                SaveSetting("salestar", "Retail", SettingNames(i), sSaved(i))
            ElseIf GetSetting("salestar", "Retail", SettingNames(i), "") <> "" Then
                DeleteSetting("salestar", "Retail", SettingNames(i))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Types the user name and password into the sign-in form and presses OK; the message boxes the
    ''' sign-in shows.
    ''' </summary>
    Private Shared Function SignIn(ByVal sPassword As String) As List(Of String)
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(Nothing, iPort)
        Dim sSaved As String() = SaveSettings()
        Dim lstMessages As New List(Of String)
        Try
            SaveSetting("salestar", "Retail", "ServerPath", "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx")
            SaveSetting("salestar", "Retail", "bUseLanguageTranslation", "False")
            Common.oWS = Nothing
            cSession.ServerPath = Nothing
            Using oLogin As New callarel.frmLogin()
                oLogin.Show()
                Application.DoEvents()
                oLogin.Controls.Find("txtUserName", True)(0).Text = "Administrator"
                oLogin.Controls.Find("txtPassword", True)(0).Text = sPassword
                Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.OK)
                Try
                    CType(oLogin.Controls.Find("btnOk", True)(0), Button).PerformClick()
                Finally
                    oTimer.Dispose()
                End Try
                oLogin.Hide()
            End Using
        Finally
            oServer.Stop()
            RestoreSettings(sSaved)
        End Try
        Return lstMessages
    End Function

    <Fact>
    Public Sub SignIn_WithAWrongPassword_IsRefused()
        Dim lstMessages As List(Of String) = SignIn("wrong")
        Assert.Equal({"Please check your login information."}, lstMessages)
    End Sub

    <Fact>
    Public Sub SignIn_OfTheSeededUser_EndsAtTheLicenceMessage()
        Dim lstMessages As List(Of String) = SignIn("admin")
        Assert.Equal({"You don't have license for selected site, Please contact your administrator. "}, lstMessages)
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is callarel.frmMainTabbed)
    End Sub

    ''' <summary>
    ''' The shipped data (which holds what the main window reads after sign-in) with this test's
    ''' case: a newer version of the program, only the rights given, and the last shift (of today,
    ''' open or closed). The stand-in answers a table by its name, or to the methods its Methods
    ''' property lists.
    ''' </summary>
    Private Shared Function MainWindowData(ByVal iFunctionIDs As Integer(), ByVal bShiftClosed As Boolean) As DataSet
        Dim ds As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        Dim AddTable = Function(sName As String, sMethods As String, sColumns As String()) As DataTable
                           Dim tbl As DataTable = If(ds.Tables(sName), ds.Tables.Add(sName))
                           Dim sHeld As String = CStr(tbl.ExtendedProperties("Methods"))
                           If sMethods <> "" Then tbl.ExtendedProperties("Methods") = If(String.IsNullOrEmpty(sHeld), sMethods, sHeld & "," & sMethods)
                           For Each sColumn As String In sColumns.Where(Function(c) Not tbl.Columns.Contains(c))
                               tbl.Columns.Add(sColumn)
                           Next
                           Return tbl
                       End Function
        Dim AddRow = Sub(tbl As DataTable, sColumns As String(), oValues As Object())
                         Dim dr As DataRow = tbl.NewRow()
                         For i As Integer = 0 To sColumns.Length - 1
                             dr(sColumns(i)) = oValues(i)
                         Next
                         tbl.Rows.Add(dr)
                     End Sub
        Dim tblVersion As DataTable = AddTable("tblRetailVersion", "", {"RetailLatestVersionNew"})
        tblVersion.Rows.Clear()
        AddRow(tblVersion, {"RetailLatestVersionNew"}, {"9999.0.0.0"})
        ' The rights are numbers, as the client's Select("FunctionID=...") compares them.
        Dim tblFunction As DataTable = AddTable("tblEmployeeFunction", "InitialisationRetailSecondaryByteList", {})
        tblFunction.Rows.Clear()
        If Not tblFunction.Columns.Contains("FunctionID") Then tblFunction.Columns.Add("FunctionID", GetType(Integer))
        If Not tblFunction.Columns.Contains("bIsOverride") Then tblFunction.Columns.Add("bIsOverride", GetType(Boolean))
        For Each iFunctionID As Integer In iFunctionIDs
            AddRow(tblFunction, {"FunctionID", "bIsOverride"}, {iFunctionID, False})
        Next
        Dim sShiftColumns As String() = {"ShiftID", "IsClosed", "bShiftNotUse", "ShiftStartedTime", "ShiftStartingTime"}
        Dim tblShift As DataTable = AddTable("tblLastShift", "ShiftLastSelect", sShiftColumns)
        tblShift.Rows.Clear()
        AddRow(tblShift, sShiftColumns, {5, bShiftClosed, False, Date.Today.ToString("s"), Date.Today.ToString("s")})
        Return ds
    End Function

    ''' <summary>
    ''' The session as frmLogin's OK leaves it once the licence check has passed (the server's
    ''' sign-in tables in dsInitData), before it runs mCommon.Main.
    ''' </summary>
    Private Shared Sub SignInAsFrmLoginDoes(ByVal dsInitData As DataSet, ByVal iPort As Integer)
        cSession.DealerCode = "D1"
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        cSession.SystemSettings = New DataSet
        cSession.SystemSettings.Tables.Add(dsInitData.Tables("tblSystemSetting").Copy())
        cSession.SiteList = New DataSet
        cSession.SiteList.Tables.Add(dsInitData.Tables("tblSite").Copy())
        cSession.LoggedInSite = New DataSet
        cSession.LoggedInSite.Merge(dsInitData.Tables("tblSite").Select("SiteID = 1"))
        cSession.LoggedInLanguage = New DataSet
        cSession.LoggedInLanguage.Merge(dsInitData.Tables("tblLanguage").Select("LanguageID = 1"))
        cSession.AllChannelList = New DataSet
        cSession.AllChannelList.Tables.Add(dsInitData.Tables("tblAllChannelList").Copy())
        cSession.NetworksList = New DataSet
        cSession.NetworksList.Tables.Add(dsInitData.Tables("tblNetwork").Copy())
        cSession.bWorkstationRegistered = True
        cSession.bWorkstationActive = True
        cSession.LogedInWorkstationID = 1
        cSession.LogedInWorkstationReference = "T1"
        cSession.LogedInEmployeeID = 1
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInSiteID = 1
        cSession.LogedInSiteName = "Head Office"
        cSession.UserProfileID = 0
        callarel.mCommon.LoadGlobalInformation(dsInitData)
    End Sub

    Private Shared Sub SignOutOfTheSession()
        ' A test's Sign Out leaves the flag its logout call set: the next start is a first one.
        callarel.mCommon.gblnSignOut = False
        Common.oWS = Nothing
        Common.oWsExternalUtilityAPI = Nothing
        cSession.ServerPath = Nothing
        cSession.ClearStaticVariables()
        cSession.SystemSettings = Nothing
        cSession.CompanyData = Nothing
        cSession.EmployeeData = Nothing
        cSession.EmployeeFunction = Nothing
        cSession.LoggedInSite = Nothing
        cSession.bRefreshDataAfterSaleInProgress = False
    End Sub

    ''' <summary>
    ''' mCommon.Main (what frmLogin runs after the licence check) against a stand-in holding dsServer:
    ''' each message box is answered No and kept; once the main window has opened and its
    ''' background loads (rights, shift, sale data) and the prompts after them are done, "main
    ''' window" is kept and each step runs on it, 2 s apart and once its background loads are done; then the screens and the window are let
    ''' go unasked (a screen's own closing questions are no part of this). With cross-thread checks:
    ''' a control used from a background load throws instead of working by chance. An exception of
    ''' a step or of the window's thread goes to lstErrors (thrown from a timer it ends the run).
    ''' </summary>
    Private Shared Function RunMain(ByVal dsServer As DataSet, ByVal lstErrors As List(Of Exception), ParamArray oSteps As Action(Of callarel.frmMain)()) As List(Of String)
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, iPort, True)
        Dim lstMessages As New List(Of String)
        Dim iStep As Integer = -1
        Dim dtNext As Date = Date.Now.AddSeconds(30)
        Dim oMainSeen As callarel.frmMain = Nothing
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    Try
                                        For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                            If oForm.GetType().Name.Contains("MessageBox") Then
                                                Dim fText As FieldInfo = oForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                                lstMessages.Add(If(fText Is Nothing, oForm.Text, CStr(fText.GetValue(oForm))))
                                                oForm.DialogResult = DialogResult.No
                                                oForm.Close()
                                                Exit Sub
                                            End If
                                        Next
                                        Dim oTabbed As callarel.frmMainTabbed = Application.OpenForms.OfType(Of callarel.frmMainTabbed)().FirstOrDefault(Function(f) f.Visible)
                                        If oTabbed Is Nothing Then Exit Sub
                                        Dim oMain As callarel.frmMain = Application.OpenForms.OfType(Of callarel.frmMain)().First()
                                        oMainSeen = oMain
                                        If iStep = -1 Then
                                            If Date.Now < dtNext AndAlso (oMain.Controls.Find("btnShift", True)(0).Text = "Shift" OrElse cSession.bRefreshDataAfterSaleInProgress) Then Exit Sub
                                            iStep = 0
                                            dtNext = Date.Now.AddSeconds(1.5)
                                        ElseIf Date.Now >= dtNext Then
                                            ' Each step, and the end, waits for the window's background loads (up to 30 s more): one
                                            ' still running when the window or the server goes shows its error box from its own thread,
                                            ' in a later test, and a step reads what they load.
                                            If oMain.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Select(Function(f) TryCast(f.GetValue(oMain), ComponentModel.BackgroundWorker)).Any(Function(w) w IsNot Nothing AndAlso w.IsBusy) AndAlso Date.Now < dtNext.AddSeconds(30) Then Exit Sub
                                            If iStep = 0 Then lstMessages.Add("main window")
                                            If iStep < oSteps.Length Then
                                                iStep += 1
                                                dtNext = Date.Now.AddSeconds(2)
                                                oSteps(iStep - 1)(oMain)
                                            Else
                                                For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    If oForm IsNot oTabbed AndAlso oForm IsNot oMain Then oForm.Dispose()
                                                Next
                                                oTabbed.Dispose()
                                            End If
                                        End If
                                    Catch ex As Exception
                                        lstErrors.Add(ex)
                                    End Try
                                End Sub
        Dim oThreadErrors As Threading.ThreadExceptionEventHandler = Sub(sender, e) lstErrors.Add(e.Exception)
        Dim bCrossThreadChecks As Boolean = Control.CheckForIllegalCrossThreadCalls
        Try
            SignInAsFrmLoginDoes(dsServer, iPort)
            ' Mono's performance counter reads no free memory, so the main window's memory warning would come
            ' up every minute, also in later tests: it is told "do not ask again", as a user can.
            cSession.bDonotAskMemoryMsg = True
            ' The shift prompt reads the server's last shift from a timer, where an error ends a run
            ' under Mono: the stand-in must answer it.
            Assert.True(Common.oWS.ShiftLastSelect(-1, 1, 1, "D1").Tables("tblLastShift") IsNot Nothing, "The stand-in answers no tblLastShift to ShiftLastSelect (Methods).")
            Control.CheckForIllegalCrossThreadCalls = True
            AddHandler Application.ThreadException, oThreadErrors
            oTimer.Start()
            callarel.mCommon.Main(New DataSet)
            ' Letting the main window go ends the program (its FormClosing calls Application.Exit):
            ' the quit message that leaves is taken here, not by the next modal box.
            Application.DoEvents()
        Finally
            oTimer.Dispose()
            ' The main window's own timers (the memory check, the shift and banking prompts) go with it.
            If oMainSeen IsNot Nothing Then oMainSeen.Dispose()
            RemoveHandler Application.ThreadException, oThreadErrors
            Control.CheckForIllegalCrossThreadCalls = bCrossThreadChecks
            oServer.Stop()
            SignOutOfTheSession()
        End Try
        Return lstMessages
    End Function

    ''' <summary>
    ''' The main window, after the newer version's prompt, for an employee with the rights of the
    ''' till, banking and shift buttons: its background loads leave the open shift's button and no
    ''' error box; the Accounts band's Banking button opens frmBanking owned by the main window, and
    ''' the Sales band's Retail button the till.
    ''' </summary>
    <Fact>
    Public Sub MainWindow_LoadsTheShiftAndItsBandsOpenBankingAndTheTill()
        Dim lstErrors As New List(Of Exception)
        Dim sShiftButton As String = Nothing
        Dim oMainShown As callarel.frmMain = Nothing
        Dim oBanking As callarel.frmBanking = Nothing
        Dim oTill As callarel.frmRetailNew = Nothing
        Dim Click = Sub(oMain As callarel.frmMain, sBand As String, sButton As String)
                        Dim oBar As Object = oMain.Controls.Find("NaviBarButtonLeft", True)(0)
                        oBar.ActiveBand = oMain.Controls.Find(sBand, True)(0)
                        oMain.BeginInvoke(New MethodInvoker(AddressOf CType(oMain.Controls.Find(sButton, True)(0), Button).PerformClick))
                    End Sub
        Dim lstMessages As List(Of String) = RunMain(MainWindowData({2157, 2065, 2005}, False), lstErrors,
            Sub(oMain)
                oMainShown = oMain
                sShiftButton = oMain.Controls.Find("btnShift", True)(0).Text
                Click(oMain, "NaviBandAccounts", "btnBanking")
            End Sub,
            Sub(oMain)
                oBanking = Application.OpenForms.OfType(Of callarel.frmBanking)().FirstOrDefault()
                Click(oMain, "NaviBandSales", "btnRetail")
            End Sub,
            Sub(oMain) oTill = Application.OpenForms.OfType(Of callarel.frmRetailNew)().FirstOrDefault())
        ' The server's newer version is offered (this test's host reports its own version, which
        ' only a prompt in the first parts' comparison gets past), and No goes on to the window.
        Assert.StartsWith("New version of ", lstMessages(0))
        ' The shipped shift still to bank: the employee with the banking right is asked, and No goes on.
        Assert.Equal("There are shifts waiting to be banked. Do you want to do the banking now?", lstMessages(1))
        Assert.Equal("main window", lstMessages(2))
        Assert.Equal("Shift Close", sShiftButton)
        Assert.NotNull(oBanking)
        Assert.Same(oMainShown, oBanking.CalritroOwner)
        Assert.NotNull(oTill)
        ' The till loads its site's channel margin, channel flags and blank sale with no error box
        ' or exception: the only boxes after the window's are the rights this employee lacks.
        Assert.All(lstMessages.Skip(3), Sub(sMessage) Assert.Equal("You are not authorised to access this function.", sMessage))
        Assert.Empty(lstErrors)
    End Sub

    ''' <summary>
    ''' The main window when the last shift is closed: its background load of the shift (whose
    ''' buttons it sets on the window's own thread) offers to open a shift and no sale.
    ''' </summary>
    <Fact>
    Public Sub MainWindow_WithTheLastShiftClosed_OffersAShiftAndNoSale()
        Dim lstErrors As New List(Of Exception)
        Dim sShiftButton As String = Nothing
        Dim bRetail As Boolean = True
        RunMain(MainWindowData({2157, 2065, 2005}, True), lstErrors,
            Sub(oMain)
                sShiftButton = oMain.Controls.Find("btnShift", True)(0).Text
                bRetail = oMain.Controls.Find("btnRetail", True)(0).Enabled
            End Sub)
        Assert.Empty(lstErrors)
        Assert.Equal("Shift Open", sShiftButton)
        Assert.False(bRetail)
    End Sub

    ''' <summary>
    ''' The main window of a company whose "targets as percentage only" flag is not set: its key
    ''' indicators load with no error box.
    ''' </summary>
    <Fact>
    Public Sub MainWindow_OfACompanyWithNoTargetsFlagLoadsWithNoError()
        Dim dsServer As DataSet = MainWindowData({2157, 2065, 2005}, False)
        dsServer.Tables("tblCompany").Rows(0)("bShowTargetsAsPercentageOnly") = DBNull.Value
        Dim lstErrors As New List(Of Exception)
        Dim lstMessages As List(Of String) = RunMain(dsServer, lstErrors)
        Assert.Empty(lstErrors)
        Assert.DoesNotContain(lstMessages, Function(s) s.Contains("DBNull"))
    End Sub

    ''' <summary>
    ''' A sale screen that closes itself in its Load (the external call centre, which Head Office
    ''' may not sell from) stays, disposed, among Mono's open forms: the main window still opens
    ''' the till after it, as no other sale screen is open.
    ''' </summary>
    <Fact>
    Public Sub MainWindow_ASaleScreenClosedInItsLoadLeavesTheTillFree()
        Dim lstErrors As New List(Of Exception)
        Dim oExternal As callarel.frmSaleExternalCallCentre = Nothing
        Dim oTill As callarel.frmRetailNew = Nothing
        Dim Click = Sub(oMain As callarel.frmMain, sButton As String)
                        Dim oBar As Object = oMain.Controls.Find("NaviBarButtonLeft", True)(0)
                        oBar.ActiveBand = oMain.Controls.Find("NaviBandSales", True)(0)
                        oMain.BeginInvoke(New MethodInvoker(AddressOf CType(oMain.Controls.Find(sButton, True)(0), Button).PerformClick))
                    End Sub
        Dim dsServer As DataSet = MainWindowData({2157, 2174, 2005}, False)
        dsServer.Tables("tblSiteChannel").Select("ChannelID = 7")(0)("bActive") = False
        RunMain(dsServer, lstErrors,
            Sub(oMain) Click(oMain, "btnExternalCallCentre"),
            Sub(oMain)
                oExternal = Application.OpenForms.OfType(Of callarel.frmSaleExternalCallCentre)().FirstOrDefault()
                Click(oMain, "btnRetail")
            End Sub,
            Sub(oMain) oTill = Application.OpenForms.OfType(Of callarel.frmRetailNew)().FirstOrDefault())
        Assert.NotNull(oExternal)
        Assert.True(oExternal.IsDisposed)
        Assert.NotNull(oTill)
    End Sub

    ''' <summary>A second click on the Warehouse band's Dealer Return New button brings the open window forward.</summary>
    <Fact>
    Public Sub MainWindow_DealerReturnNewOpensOneWindowOnASecondClick()
        Dim lstErrors As New List(Of Exception)
        Dim iOpen As Integer = -1
        Dim Click = Sub(oMain As callarel.frmMain)
                        Dim oBar As Object = oMain.Controls.Find("NaviBarButtonLeft", True)(0)
                        oBar.ActiveBand = oMain.Controls.Find("NaviBandWarehouse", True)(0)
                        oMain.BeginInvoke(New MethodInvoker(AddressOf CType(oMain.Controls.Find("btnDealerReturnNew", True)(0), Button).PerformClick))
                    End Sub
        RunMain(MainWindowData({2157, 2065, 2005, 2030}, False), lstErrors, Click, Click,
            Sub(oMain) iOpen = Application.OpenForms.OfType(Of callarel.frmDealerReturnNew)().Count(Function(f) Not f.IsDisposed))
        Assert.Equal(1, iOpen)
    End Sub

    ''' <summary>
    ''' The Management band opens the manager window, as the main window does (its band is not
    ''' shown): the combined load call (ManagerListManagerLookUpListLoadLookupListSite) hands it the
    ''' server's states, lookups and sites, and the dealer categories it reads for a distributor
    ''' site come from the server; it lists the states with no error box.
    ''' </summary>
    <Fact>
    Public Sub MainWindow_ManagementBandOpensTheManagerWithTheServersStates()
        Dim lstErrors As New List(Of Exception)
        Dim oManager As callarel.frmManager = Nothing
        Dim lstStates As String() = Nothing
        Dim dsServer As DataSet = MainWindowData({127, 2005}, False)
        Dim lstMessages As List(Of String) = RunMain(dsServer, lstErrors,
            Sub(oMain)
                Dim oBar As Object = oMain.Controls.Find("NaviBarButtonLeft", True)(0)
                oMain.BeginInvoke(New MethodInvoker(Sub() oBar.ActiveBand = oMain.Controls.Find("NaviBandManagement", True)(0)))
            End Sub,
            Sub(oMain)
                oManager = Application.OpenForms.OfType(Of callarel.frmManager)().FirstOrDefault()
                If oManager IsNot Nothing Then lstStates = CType(oManager.Controls.Find("lvwState", True)(0), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
            End Sub)
        Assert.Empty(lstErrors)
        Assert.Equal({"main window"}, lstMessages.Skip(1))
        Assert.NotNull(oManager)
        Assert.Equal(dsServer.Tables("tblManagerSummary").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Name"))).ToArray(), lstStates)
    End Sub

    ''' <summary>
    ''' The Accounts band's Employee Performance button opens the dashboard on the server's
    ''' performance tables (employees, each day's and the month's GP and connections): the
    ''' employee is ranked first with the month's GP.
    ''' </summary>
    <Fact>
    Public Sub MainWindow_EmployeePerformanceShowsTheServersRanking()
        Dim lstErrors As New List(Of Exception)
        Dim sEmployee As String = Nothing
        Dim sTotalGP As String = Nothing
        Dim lstMessages As List(Of String) = RunMain(MainWindowData({2075, 2005}, False), lstErrors,
            Sub(oMain)
                Dim oBar As Object = oMain.Controls.Find("NaviBarButtonLeft", True)(0)
                oBar.ActiveBand = oMain.Controls.Find("NaviBandAccounts", True)(0)
                oMain.BeginInvoke(New MethodInvoker(AddressOf CType(oMain.Controls.Find("btnEmployeePerformance", True)(0), Button).PerformClick))
            End Sub,
            Sub(oMain)
                Dim oDashboard As callarel.frmDashboard = Application.OpenForms.OfType(Of callarel.frmDashboard)().FirstOrDefault()
                If oDashboard Is Nothing Then Exit Sub
                Dim oRow As DataGridViewRow = CType(oDashboard.Controls.Find("dgvTopFive", True)(0), DataGridView).Rows(2)
                sEmployee = CStr(oRow.Cells("tEmployee").Value)
                sTotalGP = CStr(oRow.Cells("tTotalGP").Value)
            End Sub)
        Assert.Empty(lstErrors)
        Assert.Equal({"main window"}, lstMessages.Skip(1))
        Assert.Equal("System", sEmployee)
        Assert.EndsWith("2451", sTotalGP)
    End Sub

    ''' <summary>
    ''' The dashboard sorted by the month's GP (its settings' Sort By), with fewer employees than its
    ''' five top places (the server's one employee): the employee is ranked first, and the page timer
    ''' blanks only the unused top rows, so the employee stays shown.
    ''' </summary>
    <Fact>
    Public Sub MainWindow_EmployeePerformanceSortedByGPKeepsTheRankedEmployeeOnAPageTurn()
        Dim lstErrors As New List(Of Exception)
        Dim sEmployee As String = Nothing
        Dim sSortBy As String = GetSetting("salestar", "DashboardConfiguration", "SortBy", "")
        SaveSetting("salestar", "DashboardConfiguration", "SortBy", "1")
        Dim lstMessages As List(Of String)
        Try
            lstMessages = RunMain(MainWindowData({2075, 2005}, False), lstErrors,
                Sub(oMain)
                    Dim oBar As Object = oMain.Controls.Find("NaviBarButtonLeft", True)(0)
                    oBar.ActiveBand = oMain.Controls.Find("NaviBandAccounts", True)(0)
                    oMain.BeginInvoke(New MethodInvoker(AddressOf CType(oMain.Controls.Find("btnEmployeePerformance", True)(0), Button).PerformClick))
                End Sub,
                Sub(oMain)
                    Dim oDashboard As callarel.frmDashboard = Application.OpenForms.OfType(Of callarel.frmDashboard)().FirstOrDefault()
                    If oDashboard Is Nothing Then Exit Sub
                    GetType(callarel.frmDashboard).GetMethod("tmOtherOnly_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oDashboard, {Nothing, EventArgs.Empty})
                    sEmployee = CStr(CType(oDashboard.Controls.Find("dgvTopFive", True)(0), DataGridView).Rows(2).Cells("tEmployee").Value)
                End Sub)
        Finally
            If sSortBy <> "" Then SaveSetting("salestar", "DashboardConfiguration", "SortBy", sSortBy) Else DeleteSetting("salestar", "DashboardConfiguration", "SortBy")
        End Try
        Assert.Empty(lstErrors)
        Assert.Equal({"main window"}, lstMessages.Skip(1))
        Assert.Equal("System", sEmployee)
    End Sub

    ''' <summary>The session as frmLogin leaves it, against a stand-in holding dsExtra's tables too.</summary>
    Private Shared Function SignedIn(ByVal dsExtra As DataSet) As CalritroServices.Server
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsExtra, iPort)
        cSession.DealerCode = "D1"
        cSession.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        Return oServer
    End Function

    Private Shared Sub Wait(ByVal dSeconds As Double)
        Dim dtUntil As Date = Date.Now.AddSeconds(dSeconds)
        While Date.Now < dtUntil
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' The main window's Campaign Category screen (one of its list screens): lists the server's
    ''' categories (the shipped data's), and a category added in the grid is saved and listed again.
    ''' </summary>
    <Fact>
    Public Sub CampaignCategory_ListsAndSavesANewCategory()
        Dim oServer As CalritroServices.Server = SignedIn(Nothing)
        Dim frm As New callarel.frmCampaignCategory()
        Try
            frm.Show()
            Wait(1)
            Dim dgv As DataGridView = CType(frm.Controls.Find("dgvList", True)(0), DataGridView)
            Dim tblShown As DataTable = CType(dgv.DataSource, DataTable)
            Assert.Equal({"Retention"}, tblShown.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Name"))).ToArray())
            tblShown.Rows.Add(2, "Upgrade")
            CType(frm.Controls.Find("btnSave", True)(0), Button).PerformClick()
            Wait(1)
            tblShown = CType(dgv.DataSource, DataTable)
            Assert.Contains("Upgrade", tblShown.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Name"))))
            Assert.False(tblShown.DataSet.HasChanges())
        Finally
            frm.Close()
            oServer.Stop()
            Common.oWS = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The main window's Data Export screen: the user's export commands, the chosen one's
    ''' parameters with the value typed, and the data the server returns for that request.
    ''' </summary>
    <Fact>
    Public Sub DataExport_SendsTheChosenCommandWithItsParameterValues()
        Dim oServer As CalritroServices.Server = SignedIn(Nothing)
        Dim frm As New Calritro.View.Utility.frmDataExport()
        Try
            frm.Show()
            Wait(1)
            Dim dgvParams As DataGridView = CType(frm.Controls.Find("dgvParams", True)(0), DataGridView)
            Dim tblShown As DataTable = CType(dgvParams.DataSource, DataTable)
            Assert.Equal("@SiteID", CStr(tblShown.Rows(0)("ParamName")))
            tblShown.Rows(0)("Value") = "3"
            CType(frm.Controls.Find("btnExport", True)(0), Button).PerformClick()
            Wait(1)
            ' The shipped data's result of the command (tblSalesBySite).
            Dim dgvData As DataGridView = CType(frm.Controls.Find("dgvData", True)(0), DataGridView)
            Dim tblData As DataTable = CType(dgvData.DataSource, DataTable)
            Assert.Equal("Head Office", CStr(tblData.Rows(0)("SiteName")))
            Assert.True(CType(frm.Controls.Find("btnSave", True)(0), Button).Enabled)
        Finally
            frm.Close()
            oServer.Stop()
            Common.oWS = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The manager window's Schedule auto refresh (its menu item): the schedule dialog's Save, 15
    ''' minutes chosen, starts the refresh every 15 minutes and offers to stop it; Stop auto refresh
    ''' stops it.
    ''' </summary>
    <Fact>
    Public Sub Manager_SchedulesItsAutoRefreshAndStopsIt()
        Dim lstMessages As New List(Of String)
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If oForm.GetType().Name.Contains("MessageBox") Then
                                            Dim fText As FieldInfo = oForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                            lstMessages.Add(If(fText Is Nothing, oForm.Text, CStr(fText.GetValue(oForm))))
                                            oForm.Close()
                                        ElseIf TypeOf oForm Is callarel.frmManagerRefreshSchedule AndAlso oForm.Visible Then
                                            oTimer.Stop()
                                            oForm.BeginInvoke(New MethodInvoker(Sub()
                                                                                    Try
                                                                                        oForm.Controls.Find("cmbMin", True)(0).Text = "15"
                                                                                        CType(oForm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                                                                    Catch ex As Exception
                                                                                        lstMessages.Add(ex.Message)
                                                                                        oForm.Close()
                                                                                    End Try
                                                                                End Sub))
                                        End If
                                    Next
                                End Sub
        Dim iPort As Integer
        Dim dsServer As DataSet = MainWindowData({127}, False)
        Dim oServer As CalritroServices.Server = StartServer(dsServer, iPort, True)
        Try
            SignInAsFrmLoginDoes(dsServer, iPort)
            ' The employee's rights, as the main window's loaders keep them.
            cSession.EmployeeFunction = New DataSet
            cSession.EmployeeFunction.Tables.Add(dsServer.Tables("tblEmployeeFunction").Copy())
            oTimer.Start()
            ' Made as the main window's Management band makes it (its menu item alone is used).
            Using frm As New callarel.frmManager
                Dim tsmiRefresh As ToolStripMenuItem = CType(GetType(callarel.frmManager).GetProperty("ToolStripMenuItem1", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(frm), ToolStripMenuItem)
                Dim tmrRefresh As Timer = CType(GetType(callarel.frmManager).GetProperty("Timer1", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(frm), Timer)
                tsmiRefresh.PerformClick()

                Assert.Empty(lstMessages)
                Assert.Equal("Stop auto refresh", tsmiRefresh.Text)
                Assert.True(tmrRefresh.Enabled)
                Assert.Equal(15 * 60000, tmrRefresh.Interval)

                tsmiRefresh.PerformClick()
                Assert.Equal("Schedule auto refresh", tsmiRefresh.Text)
                Assert.False(tmrRefresh.Enabled)
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            SignOutOfTheSession()
        End Try
    End Sub

End Class
