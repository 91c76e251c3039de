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

    Private Shared Function StartServer(ByVal dsExtra As DataSet, ByRef iPort As Integer) As CalritroServices.Server
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim sDataFile As String = Path.Combine(sFolder, "data.xml")
        If dsExtra IsNot Nothing Then
            Dim dsServer As New DataSet
            dsServer.ReadXml(sDataFile)
            dsServer.Merge(dsExtra)
            sDataFile = Path.GetTempFileName()
            dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        End If
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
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
    ''' categories, and a category added in the grid is saved and listed again.
    ''' </summary>
    <Fact>
    Public Sub CampaignCategory_ListsAndSavesANewCategory()
        Dim dsExtra As New DataSet
        Dim tbl As DataTable = dsExtra.Tables.Add("tblCampaignCategory")
        tbl.Columns.Add("CampaignCategoryID", GetType(Integer))
        tbl.Columns.Add("Name", GetType(String))
        tbl.Rows.Add(1, "Retention")
        Dim oServer As CalritroServices.Server = SignedIn(dsExtra)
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
        Dim dsExtra As New DataSet
        Dim tblCommand As DataTable = dsExtra.Tables.Add("tblExportDataCommand")
        tblCommand.Columns.Add("ExportDataCommandID", GetType(Integer))
        tblCommand.Columns.Add("Name", GetType(String))
        tblCommand.Rows.Add(7, "Sales by site")
        Dim tblParam As DataTable = dsExtra.Tables.Add("tblExportDataParam")
        tblParam.Columns.Add("ExportDataParamID", GetType(Integer))
        tblParam.Columns.Add("ParamName", GetType(String))
        tblParam.Rows.Add(1, "@SiteID")
        Dim oServer As CalritroServices.Server = SignedIn(dsExtra)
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
            ' The stand-in answers the request it was sent: the chosen command, then its parameters.
            Dim dgvData As DataGridView = CType(frm.Controls.Find("dgvData", True)(0), DataGridView)
            Dim tblData As DataTable = CType(dgvData.DataSource, DataTable)
            Assert.Equal("Sales by site", CStr(tblData.Rows(0)("Name")))
            Assert.Equal("3", CStr(tblData.DataSet.Tables("tblExportDataParam").Rows(0)("Value")))
            Assert.True(CType(frm.Controls.Find("btnSave", True)(0), Button).Enabled)
        Finally
            frm.Close()
            oServer.Stop()
            Common.oWS = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

End Class
