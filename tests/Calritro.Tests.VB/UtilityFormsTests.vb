Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Utility

''' <summary>
''' Calritro.View.Utility (017): the utility screens through their presenters (002), against the
''' server stand-in (stubs/CalritroServices).
''' </summary>
<Collection("Sign-in settings")>
Public Class UtilityFormsTests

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
        Return oServer
    End Function

    <Fact>
    Public Sub ExportFileConfiguration_RefusesToSaveTwoColumnsInTheSamePlace()
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer()
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmExportFileConfiguration
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Assert.Empty(lstShown)
                ' The layout read holds two columns at place 2.
                oForm.ExportFileColumnList = New List(Of ExportFileColumn) From {
                    New ExportFileColumn With {.ExportFileTypeID = 1, .OrderSequence = "1"},
                    New ExportFileColumn With {.ExportFileTypeID = 1, .OrderSequence = "2"},
                    New ExportFileColumn With {.ExportFileTypeID = 1, .OrderSequence = "2"}}
                Dim btnSave As Button = CType(oForm.Controls.Find("btnSave", True)(0), Button)
                btnSave.PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Duplications found in Sequence :" & vbLf & vbTab & " 2"}, lstShown.ToArray)

                ' Once the user moves one, the layout goes to the server.
                lstShown.Clear()
                CType(oForm.Controls.Find("dgvColumns", True)(0), DataGridView).Rows(2).Cells("OrderSequence").Value = "3"
                btnSave.PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.DoesNotContain(lstShown, Function(sShown) sShown.StartsWith("Duplications"))
                Assert.Single(lstShown)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub QuickLinkSetup_RefusesTheSystemShortcutKeys()
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer()
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmQuickLinkSetup
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Assert.Empty(lstShown)
                ' The connection quick links read for the type.
                oForm.QuickLinkList = New List(Of QuickLink) From {
                    New QuickLink With {.QuicklinkID = 1, .QuicklinkTypeID = 1, .QuicklinkName = "SIM only", .QuicklinkShortcutKey = "S"},
                    New QuickLink With {.QuicklinkID = 2, .QuicklinkTypeID = 1, .QuicklinkName = "Upgrade", .QuicklinkShortcutKey = "U"}}
                ' F4 is the program's own shortcut.
                CType(oForm.Controls.Find("dgvQuickLinks", True)(0), DataGridView).Rows(1).Cells("colShortcutKey").Value = "f4"
                CType(oForm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"System shortcuts cannot use in Quick Link setup"}, lstShown.ToArray)
                Assert.Equal("f4", oForm.QuickLinkList(1).QuicklinkShortcutKey)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub ChangePassword_RefusesAMismatchedConfirmation()
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer()
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmChangePassword With {.TaskID = 7}
                oForm.Show()
                CType(oForm.Controls.Find("txtUserName", True)(0), TextBox).Text = "shop1"
                CType(oForm.Controls.Find("txtNewPassword", True)(0), TextBox).Text = "Summer24"
                CType(oForm.Controls.Find("txtConfirmPassword", True)(0), TextBox).Text = "Summer42"
                Dim btnSave As Button = CType(oForm.Controls.Find("btnSave", True)(0), Button)
                btnSave.PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"The new password and its confirmation do not match."}, lstShown.ToArray)
                Assert.True(oForm.Visible)

                lstShown.Clear()
                CType(oForm.Controls.Find("txtConfirmPassword", True)(0), TextBox).Text = "Summer24"
                btnSave.PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"The password has been changed."}, lstShown.ToArray)
                Assert.Equal(DialogResult.OK, oForm.DialogResult)
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

End Class
