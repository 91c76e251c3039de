' Starts a local web service on a free loopback port, loaded from data.xml beside the server's
' assembly. The first test points the sign-in form's saved ServerPath at that service and checks
' the site and language lists the form fills. A second test saves proxy settings through the proxy
' form and then reopens the form to read them back. Both tests snapshot the VB application
' settings they touch and restore them in Finally, and they reset the shared oWS field so that no
' value carries over to other tests.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The sign-in form against the server stand-in (stubs/CalritroServices), which the test starts
''' on 127.0.0.1 with the tables of its data.xml.
''' </summary>
Public Class LoginServerTests

    ''' <summary>
    ''' The settings frmLogin_Load reads or writes; the test clears them and puts them back after.
    ''' </summary>
    Private Shared ReadOnly SettingNames As String() = {"ServerPath", "LastLoginSiteName", "LastLoginSiteID", "LastLoginLanguageName", "LastLoginLanguageID", "bUseLanguageTranslation", "NoAttemptsBeforeLock", "InformUserAccountLocksTo", "AdminID"}

    <Fact>
    Public Sub SignInForm_ListsTheSitesAndLanguagesOfTheServer()
        ' CodeBase is a URI, so it is turned into a local path before the folder holding data.xml
        ' is taken from it.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(Path.Combine(sFolder, "data.xml"), {sFolder})
        ' Binding to port 0 makes the OS pick a free port. The listener is stopped straight away
        ' so the server can bind that port.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        oServer.Start(iPort)
        ' An empty string stands for "not set", both in this snapshot and in the restore loop.
        Dim sSaved As String() = SettingNames.Select(Function(sName) GetSetting("salestar", "Retail", sName, "")).ToArray()
        Try
            For Each sName As String In SettingNames
                ' VB's DeleteSetting throws when the key does not exist, so only settings that
                ' hold a value are deleted.
                If GetSetting("salestar", "Retail", sName, "") <> "" Then DeleteSetting("salestar", "Retail", sName)
            Next
            ' The URL carries the chosen port, so the form's service calls reach the local server.
            SaveSetting("salestar", "Retail", "ServerPath", "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx")
            SaveSetting("salestar", "Retail", "bUseLanguageTranslation", "True")
            ' The shared service object and server path are cleared here and again in Finally, so
            ' a value left by another test is not reused.
            Calritro.View.Common.Common.oWS = Nothing
            Calritro.View.Common.cSession.ServerPath = Nothing

            Using oLogin As New callarel.frmLogin()
                oLogin.Show()
                Application.DoEvents()
                ' Find searches child controls recursively. Indexing (0) throws if the form has no
                ' control of that name.
                Dim cboSite As ComboBox = CType(oLogin.Controls.Find("cboSite", True)(0), ComboBox)
                Dim cmbLanguage As ComboBox = CType(oLogin.Controls.Find("cmbLanguage", True)(0), ComboBox)
                Assert.Equal({"Head Office", "Town Branch"}, cboSite.Items.Cast(Of Object).Select(Function(oItem) cboSite.GetItemText(oItem)))
                ' With no last site saved, the form is expected to select the site whose value is
                ' 1.
                Assert.Equal(1, cboSite.SelectedValue)
                Assert.Equal({"English", "French"}, cmbLanguage.Items.Cast(Of Object).Select(Function(oItem) cmbLanguage.GetItemText(oItem)))
                oLogin.Hide()
            End Using
        Finally
            oServer.Stop()
            Calritro.View.Common.Common.oWS = Nothing
            Calritro.View.Common.cSession.ServerPath = Nothing
            For i As Integer = 0 To SettingNames.Length - 1
                ' A setting that had a value is written back. One that was empty before is deleted
                ' if the test left a value in it.
                If sSaved(i) <> "" Then
                    SaveSetting("salestar", "Retail", SettingNames(i), sSaved(i))
                ElseIf GetSetting("salestar", "Retail", SettingNames(i), "") <> "" Then
                    DeleteSetting("salestar", "Retail", SettingNames(i))
                End If
            Next
        End Try
    End Sub

    <Fact>
    Public Sub ProxySettings_KeepThePasswordOutOfPlainTextAndShowItAgain()
        Dim sNames As String() = {"IsDefaultCredentials", "netProxyServer", "netProxyPort", "netDomainNnme", "netUserName", "netPassword"}
        Dim sSaved As String() = sNames.Select(Function(sName) GetSetting("calritro", "Connection", sName, "")).ToArray()
        Calritro.View.Common.Common.oWS = New Calritro.View.Common.ws.wsMain()
        Try
            Using frm As New callarel.frmProxySetting()
                frm.Show()
                Member(Of CheckBox)(frm, "chkUseDefault").Checked = False
                Member(Of TextBox)(frm, "txtHTTP").Text = "proxy.local"
                Member(Of TextBox)(frm, "ntxtPort").Text = "8080"
                Member(Of TextBox)(frm, "txtUserName").Text = "ann"
                Member(Of TextBox)(frm, "txtPassword").Text = "Secret1"
                Member(Of Button)(frm, "btnSave").PerformClick()
            End Using
            ' The stored password must differ from the typed one, so it is not kept as plain text.
            Assert.NotEqual("Secret1", GetSetting("calritro", "Connection", "netPassword", ""))
            Using frm As New callarel.frmProxySetting()
                frm.Show()
                ' A new form that loads the saved settings shows the original password again, so
                ' the stored form can be turned back into it.
                Assert.Equal("Secret1", Member(Of TextBox)(frm, "txtPassword").Text)
            End Using
        Finally
            Calritro.View.Common.Common.oWS = Nothing
            For i As Integer = 0 To sNames.Length - 1
                If sSaved(i) <> "" Then
                    SaveSetting("calritro", "Connection", sNames(i), sSaved(i))
                ElseIf GetSetting("calritro", "Connection", sNames(i), "") <> "" Then
                    DeleteSetting("calritro", "Connection", sNames(i))
                End If
            Next
        End Try
    End Sub

End Class
