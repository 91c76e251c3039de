Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's connection screens against the server stand-in, signed in as frmLogin leaves the
''' session (the licence check at sign-in stays in force; these begin behind it).
''' </summary>
Public Class ConnectionsTests

    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sBooleans As String = "", Optional ByVal sTexts As String = "", Optional ByVal sDates As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}, New With {.Names = sTexts, .Type = GetType(String)}, New With {.Names = sDates, .Type = GetType(Date)}}
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        tbl.PrimaryKey = {tbl.Columns(0)}
        Return tbl
    End Function

    Private Shared Function Control(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.</summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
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

    ''' <summary>Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.</summary>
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

    Private Shared Sub StopServer(ByVal oServer As CalritroServices.Server, ByVal sDataFile As String)
        oServer.Stop()
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        File.Delete(sDataFile)
        SignedOut()
    End Sub

    ''' <summary>Answers each message box the screen shows (OK, or the answer given) and keeps its text.</summary>
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String), Optional ByVal eAnswer As DialogResult = DialogResult.OK) As Timer
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        Dim btnAnswer As Button = oBox.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.DialogResult = eAnswer)
                                        If btnAnswer IsNot Nothing Then
                                            btnAnswer.PerformClick()
                                        Else
                                            oBox.DialogResult = eAnswer
                                            oBox.Close()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    <Fact>
    Public Sub ConnectionDisconnection_RefusesADateBeforeTheActivationAndSendsTheClawBack()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblClawbackReason", "ClawbackReasonID", , "ClawbackReason").Rows.Add(3, "Customer cancelled")
        dsServer.Tables("tblClawbackReason").Rows.Add(4, "Fraud")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As the connection view's Disconnect button opens it, for connection 55 activated on 1 March.
            Using oView As New Form With {.Name = "frmConnectionView"}, frm As New callarel.frmConnectionDisconnection()
                frm.SalestarOwner = oView
                frm.ConnectionID = 55
                frm.ActivatedDate = New Date(2026, 3, 1)
                frm.Show()
                Application.DoEvents()
                Dim cmbReason As ComboBox = Control(Of ComboBox)(frm, "cmbClawbackReason")
                Assert.Equal(2, cmbReason.Items.Count)
                cmbReason.SelectedValue = 4
                Control(Of TextBox)(frm, "txtClawbackComment").Text = "Stolen identity"

                Control(Of DateTimePicker)(frm, "dtpDisconnectdate").Value = New Date(2026, 2, 27)
                Control(Of Button)(frm, "btnDisconnect").PerformClick()
                Application.DoEvents()
                Assert.Contains("Disconnection date should not be prior to connected date", lstMessages)
                Assert.DoesNotContain("ConnectionDisconnect", oLog.ToString())
                Assert.True(frm.Visible)

                Control(Of DateTimePicker)(frm, "dtpDisconnectdate").Value = New Date(2026, 4, 2)
                Control(Of Button)(frm, "btnDisconnect").PerformClick()
                Application.DoEvents()
                Assert.Equal(DialogResult.Yes, frm.DialogResult)
                Dim sCall As String = oLog.ToString().Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains(" ConnectionDisconnect "))
                Assert.Contains("ConnectionID=55", sCall)
                Assert.Contains("ClawbackReasonID=4", sCall)
                Assert.Contains("Stolen identity", sCall)
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub ConnectionImportSettings_ListsTheNetworksAndSendsTheRemovalOnceConfirmed()
        Dim dsServer As New DataSet("Server")
        Dim tblSetting As DataTable = Table(dsServer, "tblConnectionImportSetting", "ConnectionImportSettingID,NetworkID,UnknownContracMainTariffID,UnknownContractSharerTariffID,UnknownUpgradeTariffID,UnknownMigrationTariffID", , "NetworkName,UnknownContracMainTariff,UnknownContractSharerTariff,UnknownUpgradeTariff,UnknownMigrationTariff")
        tblSetting.Rows.Add(1, 21, 100, 101, 102, 103, "EE", "EE unknown", "EE sharer", "EE upgrade", "EE migration")
        tblSetting.Rows.Add(2, 3, 200, 201, 202, 203, "O2", "O2 unknown", "O2 sharer", "O2 upgrade", "O2 migration")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            ' As the main window's connection import configuration button opens it.
            Using frm As New callarel.frmConnectionImportConfig()
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvDetails")
                ' Sorted by network name, only the names shown.
                Assert.Equal({"EE", "O2"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("NetworkName").Value)).ToArray())
                Assert.Equal({"NetworkName", "UnknownContracMainTariff", "UnknownContractSharerTariff", "UnknownUpgradeTariff", "UnknownMigrationTariff"}, dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.Name).ToArray())

                dgv.CurrentCell = dgv.Rows(1).Cells("NetworkName")
                Control(Of Button)(frm, "btnDelete").PerformClick()
                Application.DoEvents()
                Assert.Contains("Remove this network?", lstMessages)
                Assert.Contains("ConnectionImportSettingsSave ds=DataSet[tblConnectionImportSetting(", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

End Class
