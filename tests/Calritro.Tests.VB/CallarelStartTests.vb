Option Compare Text

Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms

' Windows Forms under Mono keeps one message queue per process: forms made on several test threads
' at once corrupt it, and the sign-in tests share the session's statics. The tests run one by one.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' callarel's start: the sign-in form without a server, and the worker it starts the service on.
''' </summary>
Public Class CallarelStartTests

    <Fact>
    Public Sub ExtendedBackgroundWorker_CancelImmediatelyStopsARunningWorker()
        Dim oWorker As New callarel.ExtendedBackgroundWorker()
        Dim oStarted As New ManualResetEvent(False)
        Dim oCompleted As RunWorkerCompletedEventArgs = Nothing
        AddHandler oWorker.DoWork, Sub(sender As Object, e As DoWorkEventArgs)
                                       oStarted.Set()
                                       Do
                                           Thread.Sleep(10)
                                       Loop
                                   End Sub
        AddHandler oWorker.RunWorkerCompleted, Sub(sender As Object, e As RunWorkerCompletedEventArgs) oCompleted = e

        oWorker.RunWorkerAsync()
        Assert.True(oStarted.WaitOne(5000))
        oWorker.CancelImmediately()

        Dim dtUntil As Date = Now.AddSeconds(5)
        While oCompleted Is Nothing AndAlso Now < dtUntil
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Assert.NotNull(oCompleted)
        Assert.True(oCompleted.Cancelled)
    End Sub

    ''' <summary>
    ''' The settings frmLogin_Load reads; the test clears them and puts them back after.
    ''' </summary>
    Private Shared ReadOnly SettingNames As String() = {"ServerPath", "LastLoginSiteName", "LastLoginSiteID", "bUseLanguageTranslation"}

    <Fact>
    Public Sub SignInForm_WithNoServer_OpensTheServerSettings()
        Dim sSaved As String() = SettingNames.Select(Function(sName) GetSetting("salestar", "Retail", sName, "")).ToArray()
        Try
            For Each sName As String In SettingNames
                If GetSetting("salestar", "Retail", sName, "") <> "" Then DeleteSetting("salestar", "Retail", sName)
            Next
            SaveSetting("salestar", "Retail", "ServerPath", "http://127.0.0.1:1/calritroservices/wsMain.asmx")
            Calritro.View.Common.Common.oWS = Nothing
            Calritro.View.Common.cSession.ServerPath = Nothing

            Using oLogin As New callarel.frmLogin()
                oLogin.Show()
                Application.DoEvents()
                Assert.True(oLogin.Controls.Find("pnlAdvanced", True)(0).Visible)
                Assert.Equal("http://127.0.0.1:1/calritroservices/wsMain.asmx", oLogin.Controls.Find("txtServerURL", True)(0).Text)
                oLogin.Hide()
            End Using
        Finally
            Calritro.View.Common.Common.oWS = Nothing
            Calritro.View.Common.cSession.ServerPath = Nothing
            For i As Integer = 0 To SettingNames.Length - 1
                If sSaved(i) <> "" Then
                    SaveSetting("salestar", "Retail", SettingNames(i), sSaved(i))
                ElseIf GetSetting("salestar", "Retail", SettingNames(i), "") <> "" Then
                    DeleteSetting("salestar", "Retail", SettingNames(i))
                End If
            Next
        End Try
    End Sub

End Class
