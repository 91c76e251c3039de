Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common
Imports Calritro.View.Repair

''' <summary>
''' Calritro.View.Repair (009): the repair order screen through its presenter (002), against the
''' server stand-in (stubs/CalritroServices).
''' </summary>
<Collection("Sign-in settings")>
Public Class RepairTests

    ''' <summary>Closes each message box shown meanwhile and keeps its text (Mono's message box form).</summary>
    Private Shared Function CloseMessageBoxes(ByVal lstShown As List(Of String)) As Timer
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oOpen As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                        If oOpen.GetType.Name.Contains("MessageBox") Then
                                            Dim oText As FieldInfo = oOpen.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).FirstOrDefault(Function(f) f.FieldType Is GetType(String) AndAlso f.Name.Contains("text"))
                                            lstShown.Add(If(oText Is Nothing, oOpen.Text, CStr(oText.GetValue(oOpen))))
                                            oOpen.Close()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    Private Shared Function StartServer() As CalritroServices.Server
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(Path.Combine(sFolder, "data.xml"), {sFolder})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        oServer.Start(iPort)
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        ' As the sign-in does, the API services are pointed at the server.
        For Each eService As APIServices In {APIServices.Utility, APIServices.StockAPI, APIServices.Customer, APIServices.RepairOrder}
            Common.SetAPIServiceURL(eService)
        Next
        Return oServer
    End Function

    <Fact>
    Public Sub RepairOrder_KeepsItsStagesClosedWhenTheScannedItemIsUnknown()
        cSession.SystemSettings = New DataSet
        With cSession.SystemSettings.Tables.Add("tblSystemSetting")
            .Columns.Add("SystemSettingID", GetType(Integer))
            .Columns.Add("Value", GetType(String))
            .Rows.Add(1023, "1")
        End With
        cSession.EmployeeFunction = New DataSet
        With cSession.EmployeeFunction.Tables.Add("tblEmployeeFunction")
            .Columns.Add("FunctionID", GetType(Integer))
            .Columns.Add("bIsOverride", GetType(Boolean))
        End With
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer()
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmRepairOrder
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Assert.Empty(lstShown)
                ' The six stages of a repair (not expected, receive, replacement, return, refund,
                ' loan) stand in the stage bar, closed until an item is on the order.
                Dim gpbDetails As BarTender.GroupPaneBar = CType(oForm.Controls.Find("gpbDetails", True)(0), BarTender.GroupPaneBar)
                Dim lstStages As List(Of BarTender.GroupPane) = gpbDetails.Controls.OfType(Of BarTender.GroupPane)().ToList()
                Assert.Equal({"itemNotExpectedGP", "itemReceiveFromCustomerGP", "customerReplacementGP", "itemReturnToCustomerGP", "issueCustomerRefundGP", "issueLoanItemGP"}.OrderBy(Function(s) s), lstStages.Select(Function(g) g.Name).OrderBy(Function(s) s))
                Assert.All(lstStages, Sub(g) Assert.False(g.Enabled))

                ' A serial the server knows no sale of: the user is told, nothing opens.
                Dim txtScan As TextBox = oForm.txtScanItem
                txtScan.Text = "350000000000001"
                Dim oKeyUp As MethodInfo = GetType(frmRepairOrder).GetMethod("txtScanItem_KeyUp", BindingFlags.NonPublic Or BindingFlags.Instance)
                oKeyUp.Invoke(oForm, {txtScan, New KeyEventArgs(Keys.Enter)})
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Item Not Found"}, lstShown.ToArray())
                Assert.All(lstStages, Sub(g) Assert.False(g.Enabled))
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            cSession.ServerPath = Nothing
            cSession.SystemSettings = Nothing
            cSession.EmployeeFunction = Nothing
        End Try
    End Sub

End Class
