' Drives frmImportFile end to end against a local CalritroServices.Server. Each test writes a
' product workbook with ClosedXML, grants import rights in cSession, starts the server on a free
' loopback port and points Common.oWS at it. A timer closes message boxes and records their text
' so modal notices cannot block the test thread; the second test adds a timer that fills in and
' confirms the open-file dialog. Assertions read the captured messages, the server's console log,
' the form's TasksList and its txtValidationErrors box. The Finally blocks stop the timers, stop
' the server and reset the shared session, and the Collection attribute keeps these tests from
' running in parallel with others in that collection.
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
        ' A Windows Forms timer ticks on the UI thread, so it also fires while a modal box runs
        ' its own message loop and can close it from there.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' ToList takes a snapshot because closing a form changes
                                    ' OpenForms during the loop.
                                    For Each oOpen As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                        If oOpen.GetType.Name.Contains("MessageBox") Then
                                            ' Takes the first non-public string field whose name
                                            ' contains "text". String.Contains is ordinal, so
                                            ' Option Compare Text does not make this match
                                            ' case-insensitive. With no such field, the window
                                            ' caption is kept instead.
                                            Dim oText As FieldInfo = oOpen.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).FirstOrDefault(Function(f) f.FieldType Is GetType(String) AndAlso f.Name.Contains("text"))
                                            lstShown.Add(If(oText Is Nothing, oOpen.Text, CStr(oText.GetValue(oOpen))))
                                            oOpen.Close()
                                        End If
                                    Next
                                End Sub
        ' The timer runs until the caller stops it, which each test does in its Finally block.
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>
    ''' Starts the stand-in on a free port with the tables of dsServer (data.xml when none) and its
    ''' call log in oLog, and leaves the session as frmLogin does after sign-in (behind the licence check).
    ''' </summary>
    Private Shared Function StartServer(Optional ByVal dsServer As DataSet = Nothing, Optional ByVal oLog As StringWriter = Nothing) As CalritroServices.Server
        ' CodeBase is a URI, so LocalPath is used to turn it into a file path.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(ImportFileFormTests).Assembly.CodeBase).LocalPath)
        Dim sDataFile As String = Path.Combine(sFolder, "data.xml")
        ' A given dataset is written with its schema so the server reads typed columns. Deleting
        ' the file right after construction relies on the constructor having loaded it by then.
        If dsServer IsNot Nothing Then
            sDataFile = Path.GetTempFileName()
            dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        End If
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        If dsServer IsNot Nothing Then File.Delete(sDataFile)
        ' Port 0 lets the OS choose a free port. The listener is stopped so the server can bind
        ' that port.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' Routes the server's console output into oLog. Synchronized serializes writes that come
        ' from any thread.
        If oLog IsNot Nothing Then Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        Return oServer
    End Function

    Private Shared Sub StopServer(ByVal oServer As CalritroServices.Server)
        oServer.Stop()
        ' Replaces the redirected writer with a fresh stdout writer. AutoFlush keeps later output
        ' from sitting in a buffer.
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        ' Clearing the cached proxies keeps any that point at this stopped server's port out of
        ' the next test.
        Common.oWS = Nothing
        Common.oWsUtilityAPI = Nothing
        Common.oWsStockAPI = Nothing
        cSession.ServerPath = Nothing
        cSession.LogedInEmployeeID = 0
    End Sub

    ''' <summary>The user holds the product import rights (MenuIDs).</summary>
    Private Shared Sub WithProductImportRights()
        ' A new DataSet replaces any earlier rights. Each of the four IDs gets a row with
        ' bIsOverride False.
        cSession.EmployeeFunction = New DataSet
        With cSession.EmployeeFunction.Tables.Add("tblEmployeeFunction")
            .Columns.Add("FunctionID", GetType(Integer))
            .Columns.Add("bIsOverride", GetType(Boolean))
            For Each iFunction As Integer In {201, 202, 203, 204}
                .Rows.Add(iFunction, False)
            Next
        End With
    End Sub

    <Fact>
    Public Sub ProductImport_NamesTheRepeatedProductCodesOfTheFileAndSavesNothing()
        ' A Guid in "N" form makes the temp name unique, so runs do not overwrite each other's
        ' files.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "products-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using oBook As New XLWorkbook()
            Dim oSheet As IXLWorksheet = oBook.Worksheets.Add("08 - Product")
            oSheet.Cell(1, 1).Value = "Product Code" : oSheet.Cell(1, 2).Value = "Product Name"
            oSheet.Cell(2, 1).Value = "H100" : oSheet.Cell(2, 2).Value = "Handset"
            oSheet.Cell(3, 1).Value = "S200" : oSheet.Cell(3, 2).Value = "SIM"
            ' H100 appears on rows 2 and 4, so it is the repeated code. S200 appears only once.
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
        ' No dataset is passed, so the server starts on data.xml beside the test assembly.
        Dim oServer As CalritroServices.Server = StartServer()
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmImportFile With {.ImportType = ImportExportTypes.Product}
                oForm.Show()
                ' Lets the form's load handling run before the file name is set.
                System.Windows.Forms.Application.DoEvents()
                oForm.FileName = sFile

                ' ImportFile returns False here because validation rejects the file.
                Assert.False(oForm.ImportFile())
                ' Lets any queued timer tick close a remaining box before the messages are
                ' checked.
                System.Windows.Forms.Application.DoEvents()

                ' The shipped data holds the product template, so the file is read against it.
                Assert.DoesNotContain("Template not found! Please contact calritro support", lstShown)
                Dim sErrors As String = CType(oForm.Controls.Find("txtValidationErrors", True)(0), TextBox).Text
                Assert.Contains("Duplications found in Product", sErrors)
                Assert.Contains("H100", sErrors)
                Assert.DoesNotContain("S200", sErrors)
                ' When nothing is saved, TasksList may be Nothing or empty, and either is
                ' accepted.
                Assert.True(oForm.TasksList Is Nothing OrElse oForm.TasksList.Count = 0)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            StopServer(oServer)
            ' Clears the rights so later tests in the collection do not inherit them.
            cSession.EmployeeFunction = Nothing
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub ProductImport_ChosenFileIsLoggedAndItsProductsSentToTheServer()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "products-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using oBook As New XLWorkbook()
            Dim oSheet As IXLWorksheet = oBook.Worksheets.Add("08 - Product")
            oSheet.Cell(1, 1).Value = "Product Code" : oSheet.Cell(1, 2).Value = "Product Name"
            oSheet.Cell(2, 1).Value = "H100" : oSheet.Cell(2, 2).Value = "Handset"
            oSheet.Cell(3, 1).Value = "S200" : oSheet.Cell(3, 2).Value = "SIM"
            oBook.SaveAs(sFile)
        End Using
        WithProductImportRights()
        ' The stored product template (1).
        Dim dsServer As New DataSet("Server")
        With dsServer.Tables.Add("tblImportExportTemplates")
            .Columns.Add("ObjectID", GetType(Long))
            .Columns.Add("TemplateName", GetType(String))
            .Columns.Add("Template", GetType(Byte()))
            .Rows.Add(1L, "Product Template", New Byte() {80, 75, 3, 4})
        End With
        Dim lstShown As New List(Of String)
        Dim oLog As New StringWriter
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        ' Answers the modal open-file dialog that btnBrowse shows. The tick runs inside that
        ' dialog's message loop.
        Dim oDialog As New Timer With {.Interval = 100}
        AddHandler oDialog.Tick, Sub()
                                     ' Mono's open file dialog: the file name box, then Open.
                                     For Each oOpen As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                         ' Under Option Compare Text this = comparison is
                                         ' case-insensitive. Only a visible dialog is answered.
                                         If oOpen.GetType.Name = "DialogForm" AndAlso oOpen.Visible Then
                                             ' The exact-type test excludes ComboBox subclasses.
                                             ' The topmost remaining box is taken as the file name
                                             ' box.
                                             Dim cmbFileName As ComboBox = oOpen.Controls.Cast(Of Control).Where(Function(c) c.GetType() Is GetType(ComboBox)).Cast(Of ComboBox).OrderBy(Function(c) c.Top).First()
                                             cmbFileName.Text = sFile
                                             ' Clicks the button that sits at the same Top as the
                                             ' file name box.
                                             oOpen.Controls.OfType(Of Button).First(Function(b) b.Top = cmbFileName.Top).PerformClick()
                                         End If
                                     Next
                                 End Sub
        oDialog.Start()
        Try
            ' As the product search's Import opens it.
            Using oForm As New frmImportFile With {.ImportType = ImportExportTypes.Product, .StartPosition = FormStartPosition.CenterScreen}
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                ' Returns only after the dialog timer has confirmed the dialog, so FileName is
                ' already set.
                CType(oForm.Controls.Find("btnBrowse", True)(0), Button).PerformClick()
                Assert.Equal(sFile, oForm.FileName)
                CType(oForm.Controls.Find("btnImport", True)(0), Button).PerformClick()
                System.Windows.Forms.Application.DoEvents()

                ' The stored template is found; the one notice is the category notice.
                Assert.StartsWith("Existing product categories will not update while", Assert.Single(lstShown))
                Dim sLog As String = oLog.ToString()
                Assert.Contains("ImportFileSave pImportFile={", sLog)
                ' The log must show the chosen path followed by ImportTypeID=1 for the product
                ' import type.
                Assert.Contains("FileName=" & sFile & " ImportTypeID=1", sLog)
                Assert.Contains("ProductImportWithCompression", sLog)
                ' The two data rows of the sheet give the count of 2 in the task name.
                Assert.Contains(oForm.TasksList, Function(oTask) oTask.TaskName = "2 Products Added/Updated Successfully")
                Assert.Equal("", CType(oForm.Controls.Find("txtValidationErrors", True)(0), TextBox).Text)
            End Using
        Finally
            ' The dialog timer is stopped first so it cannot act on forms during cleanup.
            oDialog.Stop()
            oCloser.Stop()
            StopServer(oServer)
            cSession.EmployeeFunction = Nothing
            File.Delete(sFile)
        End Try
    End Sub

End Class
