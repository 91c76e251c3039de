Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common
Imports Calritro.View.Utility
Imports ClosedXML.Excel

''' <summary>
''' Calritro.View.Utility (017) frmImportFile: a template file the user picks, imported through
''' ImportFilePresenter (002) against the server stand-in (stubs/CalritroServices).
''' </summary>
<Collection("Sign-in settings")>
Public Class ImportFileFormTests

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
    Public Sub ProductImport_NamesTheRepeatedProductCodesOfTheFileAndSavesNothing()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "products-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using oBook As New XLWorkbook()
            Dim oSheet As IXLWorksheet = oBook.Worksheets.Add("08 - Product")
            oSheet.Cell(1, 1).Value = "Product Code" : oSheet.Cell(1, 2).Value = "Product Name"
            oSheet.Cell(2, 1).Value = "H100" : oSheet.Cell(2, 2).Value = "Handset"
            oSheet.Cell(3, 1).Value = "S200" : oSheet.Cell(3, 2).Value = "SIM"
            oSheet.Cell(4, 1).Value = "H100" : oSheet.Cell(4, 2).Value = "Handset copy"
            oBook.SaveAs(sFile)
        End Using
        ' The user holds the product import rights (MenuIDs).
        cSession.EmployeeFunction = New DataSet
        With cSession.EmployeeFunction.Tables.Add("tblEmployeeFunction")
            .Columns.Add("FunctionID", GetType(Integer))
            .Columns.Add("bIsOverride", GetType(Boolean))
            For Each iFunction As Integer In {201, 202, 203, 204}
                .Rows.Add(iFunction, False)
            Next
        End With
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer()
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmImportFile With {.ImportType = ImportExportTypes.Product}
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                oForm.FileName = sFile

                Assert.False(oForm.ImportFile())
                System.Windows.Forms.Application.DoEvents()

                ' The stand-in holds no stored template: the user is told, and the file is still read.
                Assert.Contains("Template not found! Please contact calritro support", lstShown)
                Dim sErrors As String = CType(oForm.Controls.Find("txtValidationErrors", True)(0), TextBox).Text
                Assert.Contains("Duplications found in Product", sErrors)
                Assert.Contains("H100", sErrors)
                Assert.DoesNotContain("S200", sErrors)
                Assert.True(oForm.TasksList Is Nothing OrElse oForm.TasksList.Count = 0)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            cSession.ServerPath = Nothing
            cSession.EmployeeFunction = Nothing
            File.Delete(sFile)
        End Try
    End Sub

End Class
