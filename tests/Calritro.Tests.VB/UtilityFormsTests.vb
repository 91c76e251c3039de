' Drives the utility forms end to end against a local CalritroServices.Server, which each test
' starts on a free loopback port with the session set as after sign-in. A test starts the server,
' then timers that close message boxes (keeping their text) and answer file dialogs from a queue.
' It then works the controls found by name and asserts the messages, the grid contents and the
' server's call log written to the console. Finally blocks stop the timers before StopServer,
' which restores standard output and clears the shared web service objects and session fields. The
' Collection attribute keeps these tests from running in parallel with other tests in the same
' collection.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Utility
Imports ClosedXML.Excel

''' <summary>
''' Calritro.View.Utility (017): the utility screens through their presenters (002), against the
''' server stand-in (stubs/CalritroServices).
''' </summary>
<Collection("Sign-in settings")>
Public Class UtilityFormsTests

    ''' <summary>Closes each message box shown meanwhile and keeps its text (Mono's message box form).</summary>
    Private Shared Function CloseMessageBoxes(ByVal lstShown As List(Of String)) As Timer
        ' A Windows Forms timer ticks on the UI thread, so it fires only while messages are
        ' pumped. That happens during DoEvents, or inside the message loop of a modal box opened
        ' by a click that has not returned yet, which is how it closes such boxes.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' ToList takes a snapshot of OpenForms, because closing a form
                                    ' while enumerating the live collection would change it.
                                    For Each oOpen As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                        If oOpen.GetType.Name.Contains("MessageBox") Then
                                            ' The box's text is read by reflection from the first
                                            ' private string field whose name contains text. When
                                            ' there is no such field, the form's caption is
                                            ' recorded instead.
                                            Dim oText As FieldInfo = oOpen.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).FirstOrDefault(Function(f) f.FieldType Is GetType(String) AndAlso f.Name.Contains("text"))
                                            lstShown.Add(If(oText Is Nothing, oOpen.Text, CStr(oText.GetValue(oOpen))))
                                            ' Closing the box without pressing any button leaves a
                                            ' question unanswered, which the template test relies
                                            ' on as the user refusing.
                                            oOpen.Close()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>
    ''' Starts the stand-in on a free port with the tables of dsServer (data.xml when none) and its
    ''' call log in oLog, and leaves the session as frmLogin does after sign-in (behind the licence check).
    ''' </summary>
    Private Shared Function StartServer(Optional ByVal dsServer As DataSet = Nothing, Optional ByVal oLog As StringWriter = Nothing) As CalritroServices.Server
        ' CodeBase gives the test assembly's location as a URI; LocalPath turns it into a file
        ' path, so data.xml and the folder passed to the server are the ones beside the test
        ' assembly.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(UtilityFormsTests).Assembly.CodeBase).LocalPath)
        Dim sDataFile As String = Path.Combine(sFolder, "data.xml")
        If dsServer IsNot Nothing Then
            ' A given dataset is written with its schema to a temporary file, so the server gets
            ' the same column types; the file is deleted once the server has been constructed from
            ' it.
            sDataFile = Path.GetTempFileName()
            dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        End If
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        If dsServer IsNot Nothing Then File.Delete(sDataFile)
        ' Binding to port 0 makes the operating system choose a free port; the listener is stopped
        ' at once and that port number is handed to the server.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' When a log is given, console output goes into it through a thread-safe wrapper, since
        ' the server writes its call log there while the test reads it.
        If oLog IsNot Nothing Then Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        ' The session holds the password encoded, as frmLogin leaves it.
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' A new web service proxy pointed at this run's URL makes every form call reach the server
        ' just started.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        Return oServer
    End Function

    Private Shared Sub StopServer(ByVal oServer As CalritroServices.Server)
        oServer.Stop()
        ' The earlier SetOut replaced standard output with the log, so a fresh auto-flushing
        ' writer on the real output is put back.
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        Common.oWS = Nothing
        ' Both service objects and the server path are cleared, so the next test builds its
        ' proxies against its own port.
        Common.oWsUtilityAPI = Nothing
        cSession.ServerPath = Nothing
        cSession.LogedInEmployeeID = 0
    End Sub

    ''' <summary>
    ''' Adds an empty table named sName to ds: sIntegers lists Integer columns and sTexts String
    ''' columns, both comma-separated, and empty entries are skipped, so an empty sTexts adds none.
    ''' For example, "ID,DataType" with "Name" gives ID and DataType as Integer, then Name as
    ''' String, which is the order Rows.Add values must follow.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sTexts As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        For Each sColumn As String In sIntegers.Split(","c).Where(Function(c) c <> "")
            tbl.Columns.Add(sColumn, GetType(Integer))
        Next
        For Each sColumn As String In sTexts.Split(","c).Where(Function(c) c <> "")
            tbl.Columns.Add(sColumn, GetType(String))
        Next
        Return tbl
    End Function

    Private Shared Function Find(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        ' The search covers nested controls and takes the first match; a name that is not found
        ' throws IndexOutOfRangeException, because the result array is empty.
        Return CType(oForm.Controls.Find(sName, True)(0), T)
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
                ' Loading the form showed no message.
                Assert.Empty(lstShown)
                ' The layout read holds two columns at place 2.
                oForm.ExportFileColumnList = New List(Of ExportFileColumn) From {
                    New ExportFileColumn With {.ExportFileTypeID = 1, .OrderSequence = "1"},
                    New ExportFileColumn With {.ExportFileTypeID = 1, .OrderSequence = "2"},
                    New ExportFileColumn With {.ExportFileTypeID = 1, .OrderSequence = "2"}}
                Dim btnSave As Button = CType(oForm.Controls.Find("btnSave", True)(0), Button)
                btnSave.PerformClick()
                System.Windows.Forms.Application.DoEvents()
                ' The message gives each repeated sequence value after an LF and a tab; only 2
                ' repeats here, so one value is listed.
                Assert.Equal({"Duplications found in Sequence :" & vbLf & vbTab & " 2"}, lstShown.ToArray)

                ' Once the user moves one, the layout goes to the server.
                lstShown.Clear()
                ' Editing the grid changes the third column's place to 3, giving 1, 2, 3 with no
                ' repeats.
                CType(oForm.Controls.Find("dgvColumns", True)(0), DataGridView).Rows(2).Cells("OrderSequence").Value = "3"
                btnSave.PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.DoesNotContain(lstShown, Function(sShown) sShown.StartsWith("Duplications"))
                ' Exactly one other message, the answer to the save, is shown once the check
                ' passes.
                Assert.Single(lstShown)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            StopServer(oServer)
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
                ' Lower-case f4 is refused too, so the check on system keys ignores case.
                Assert.Equal({"System shortcuts cannot use in Quick Link setup"}, lstShown.ToArray)
                ' The refused key is still in QuickLinkList: the grid edit reached the list and
                ' the failed save does not undo it.
                Assert.Equal("f4", oForm.QuickLinkList(1).QuicklinkShortcutKey)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            StopServer(oServer)
        End Try
    End Sub

    <Fact>
    Public Sub ChangePassword_RefusesAMismatchedConfirmationThenSendsTheEncodedPassword()
        Dim lstShown As New List(Of String)
        Dim oLog As New StringWriter
        Dim oServer As CalritroServices.Server = StartServer(Nothing, oLog)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            ' TaskID is set before showing, so that the save answers task 7, as the log line below
            ' shows.
            Using oForm As New frmChangePassword With {.TaskID = 7}
                oForm.Show()
                CType(oForm.Controls.Find("txtUserName", True)(0), TextBox).Text = "shop1"
                CType(oForm.Controls.Find("txtNewPassword", True)(0), TextBox).Text = "Summer24"
                CType(oForm.Controls.Find("txtConfirmPassword", True)(0), TextBox).Text = "Summer42"
                Dim btnSave As Button = CType(oForm.Controls.Find("btnSave", True)(0), Button)
                btnSave.PerformClick()
                System.Windows.Forms.Application.DoEvents()
                ' A mismatch stops the save with one message, and the form stays open.
                Assert.Equal({"The new password and its confirmation do not match."}, lstShown.ToArray)
                Assert.True(oForm.Visible)

                lstShown.Clear()
                CType(oForm.Controls.Find("txtConfirmPassword", True)(0), TextBox).Text = "Summer24"
                btnSave.PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"The password has been changed."}, lstShown.ToArray)
                ' A successful change closes the dialog with OK after its confirmation message.
                Assert.Equal(DialogResult.OK, oForm.DialogResult)
                ' The reset task is answered with the password as it is stored: encoded.
                Assert.Contains("ChangePassword TaskID=7 UserName=shop1 NewPassword=" & Common.EncodePassword("Summer24") & " strDealerCode=D1", oLog.ToString())
            End Using
        Finally
            oCloser.Stop()
            StopServer(oServer)
        End Try
    End Sub

    <Fact>
    Public Sub NewTask_SendsTheNetworkPasswordChangeRequest()
        Dim lstShown As New List(Of String)
        Dim oLog As New StringWriter
        Dim oServer As CalritroServices.Server = StartServer(Nothing, oLog)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            ' As the main window's network password request button opens it.
            Using oForm As New frmNewTask With {.StartPosition = FormStartPosition.CenterScreen}
                oForm.Show()
                Find(Of TextBox)(oForm, "txtUserName").Text = "shop1"
                Find(Of TextBox)(oForm, "txtNotes").Text = "Locked out"
                Find(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"The request has been sent."}, lstShown.ToArray)
                ' EmployeeID=1 and strDealerCode=D1 come from the session values set in
                ' StartServer, not from the form.
                Assert.Contains("NetworkChangePasswordRequestSave EmployeeID=1 UserName=shop1 Notes=Locked out strDealerCode=D1", oLog.ToString())
            End Using
        Finally
            oCloser.Stop()
            StopServer(oServer)
        End Try
    End Sub

    ''' <summary>The export commands of the user, keyed as the server keys them.</summary>
    Private Shared Function ExportServer() As DataSet
        ' CommandID is made the primary key of the command table. tblExportedSales names
        ' GetExportedData in its Methods property and holds the two S1 rows that the export grid
        ' and file show later.
        Dim dsServer As New DataSet("Server")
        With Table(dsServer, "tblExportDataCommand", "CommandID", "Name")
            .PrimaryKey = {.Columns("CommandID")}
            .Rows.Add(3, "Sales by site")
        End With
        ' The parameter row of command 3 gets only three values, so its Value column stays null
        ' until the export stores one.
        Table(dsServer, "tblExportDataParam", "ParamID,CommandID", "ParamName,Value").Rows.Add(1, 3, "SiteCode")
        With Table(dsServer, "tblExportedSales", "Qty", "SiteCode")
            .ExtendedProperties("Methods") = "GetExportedData"
            .Rows.Add(4, "S1")
            .Rows.Add(6, "S1")
        End With
        Return dsServer
    End Function

    <Fact>
    Public Sub DataExport_SendsTheCommandWithItsParameterValueAndSavesTheData()
        ' A GUID in the name keeps each run's output file apart from any other file in the temp
        ' folder.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "export-" & Guid.NewGuid().ToString("N") & ".csv")
        Dim lstShown As New List(Of String)
        Dim oLog As New StringWriter
        Dim oServer As CalritroServices.Server = StartServer(ExportServer(), oLog)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Dim oFiles As New Queue(Of String)
        ' Each file dialog that opens is answered with the next queued path; none is queued until
        ' the save step.
        Dim oDialogs As Timer = AnswerFileDialogs(oFiles)
        Try
            Using oForm As New frmDataExport With {.StartPosition = FormStartPosition.CenterScreen}
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                ' The only command is selected when the form loads, and its parameter fills the
                ' grid.
                Assert.Equal("Sales by site", Find(Of ComboBox)(oForm, "cmbCommand").Text)
                Dim dgvParams As DataGridView = Find(Of DataGridView)(oForm, "dgvParams")
                Assert.Equal("SiteCode", dgvParams.Rows(0).Cells("ParamName").Value)
                dgvParams.Rows(0).Cells("Value").Value = "S1"
                Find(Of Button)(oForm, "btnExport").PerformClick()
                System.Windows.Forms.Application.DoEvents()

                Assert.Empty(lstShown)
                ' The export sends one dataset holding the command row and its single parameter
                ' row, logged as table names with row counts.
                Assert.Contains("GetExportedData dsData=DataSet[tblExportDataCommand(1),tblExportDataParam(1)]", oLog.ToString())
                ' Reading the parameters back shows the typed S1 was stored: it is the only row
                ' whose Value is not null.
                Assert.Equal("S1", Common.oWS.ExportDataParamSelect(3, "D1").Tables("tblExportDataParam").Select("Value IS NOT NULL")(0)("Value"))
                ' Two rows, quantities 4 and 6, so the data grid shows no blank row for new
                ' entries.
                Assert.Equal(2, Find(Of DataGridView)(oForm, "dgvData").Rows.Count)

                ' Saved to the file the user names, and the export recorded.
                oFiles.Enqueue(sFile)
                ' No DoEvents is needed here: the save dialog runs its own message loop, during
                ' which the timer fills in the path and confirms; the click returns after the file
                ' is written.
                Find(Of Button)(oForm, "btnSave").PerformClick()
                Assert.Empty(lstShown)
                ' The file holds a header of the column names, then one comma-separated line per
                ' row.
                Assert.Equal({"Qty,SiteCode", "4,S1", "6,S1"}, File.ReadAllLines(sFile))
                Assert.Contains("ExportDataAuditDetailSave dsExportDetails=DataSet[tblExportDataAuditDetail(1)]", oLog.ToString())
            End Using
        Finally
            oDialogs.Stop()
            oCloser.Stop()
            StopServer(oServer)
            ' File.Delete does nothing when the file was never written, so this cleanup cannot
            ' throw for a missing file.
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub DataExportRequestSearch_ListsTheCommandsAndSavesAnEdit()
        Dim lstShown As New List(Of String)
        Dim oLog As New StringWriter
        Dim oServer As CalritroServices.Server = StartServer(ExportServer(), oLog)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmDataExportRequestSearch With {.StartPosition = FormStartPosition.CenterScreen}
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Dim dgvCommands As DataGridView = Find(Of DataGridView)(oForm, "dgvCommands")
                Assert.Equal("Sales by site", dgvCommands.Rows(0).Cells("Name").Value)
                dgvCommands.Rows(0).Cells("Name").Value = "Sales by shop"
                ' Saving sends the edited command table, one row, to the server.
                Find(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()

                Assert.Empty(lstShown)
                Assert.Contains("ExportDataCommandSave dsExportData=DataSet[tblExportDataCommand(1)]", oLog.ToString())
                ' Listed again from the server.
                Assert.Equal({"Sales by shop"}, dgvCommands.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Name").Value)).ToArray)
            End Using
        Finally
            oCloser.Stop()
            StopServer(oServer)
        End Try
    End Sub

    <Fact>
    Public Sub CustomizableReportTemplateSearch_NarrowsTheTemplatesByTypeAndName()
        Dim dsServer As New DataSet("Server")
        ' Three templates: two of type 1, and two whose names contain thermal.
        With Table(dsServer, "tblCustomizableReportTemplate", "CustomizableReportTemplateID,CustomizableReportTypeID", "Name")
            .Rows.Add(1, 1, "Invoice A4")
            .Rows.Add(2, 1, "Invoice thermal")
            .Rows.Add(3, 2, "Statement thermal")
        End With
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(dsServer)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmCustomizableReportTemplateSearch With {.StartPosition = FormStartPosition.CenterScreen}
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Dim dgvTemplates As DataGridView = Find(Of DataGridView)(oForm, "dgvTemplates")
                Assert.Equal(3, dgvTemplates.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))

                ' Type 1 with the name part thermal leaves only Invoice thermal: Invoice A4 fails
                ' on the name, and Statement thermal fails on the type.
                Find(Of ComboBox)(oForm, "cmbReportType").SelectedValue = 1
                Find(Of TextBox)(oForm, "txtName").Text = "thermal"
                Find(Of Button)(oForm, "btnSearch").PerformClick()
                ' The grid is checked straight after the click, so the search fills it
                ' synchronously.
                Assert.Equal({"Invoice thermal"}, dgvTemplates.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Name").Value)).ToArray)
                ' The count label begins with the number of templates found.
                Assert.StartsWith("1 ", Find(Of Label)(oForm, "lblCount").Text)
                Assert.Empty(lstShown)
            End Using
        Finally
            oCloser.Stop()
            StopServer(oServer)
        End Try
    End Sub

    ''' <summary>The quick link types and the connection quick link held.</summary>
    Private Shared Function QuickLinkServer() As DataSet
        Dim dsServer As New DataSet("Server")
        With Table(dsServer, "tblReferenceData", "ID,DataType", "Name")
            ' Both rows are of the quick link type reference kind, so both appear in the form's
            ' type box.
            .Rows.Add(1, CInt(ReferenceType.QUICKLINK_TYPE), "Connection")
            .Rows.Add(2, CInt(ReferenceType.QUICKLINK_TYPE), "Product")
        End With
        ' One held link, SIM only with key S, belongs to type 1, Connection.
        Table(dsServer, "tblQuickLink", "ObjectID,QuicklinkID,QuicklinkTypeID", "QuicklinkName,QuicklinkShortcutKey").Rows.Add(1, 1, 1, "SIM only", "S")
        Return dsServer
    End Function

    <Fact>
    Public Sub QuickLinkSetup_SavesANewQuickLinkAndListsItForItsType()
        Dim lstShown As New List(Of String)
        Dim oLog As New StringWriter
        Dim oServer As CalritroServices.Server = StartServer(QuickLinkServer(), oLog)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmQuickLinkSetup
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Find(Of ComboBox)(oForm, "cmbQuickLinkType").SelectedValue = 1
                Dim dgvQuickLinks As DataGridView = Find(Of DataGridView)(oForm, "dgvQuickLinks")
                Assert.Equal("SIM only", dgvQuickLinks.Rows(0).Cells("colName").Value)
                ' Add appends a blank row after the held link, at index 1, which is then filled
                ' in.
                Find(Of Button)(oForm, "btnAdd").PerformClick()
                dgvQuickLinks.Rows(1).Cells("colName").Value = "Upgrade"
                dgvQuickLinks.Rows(1).Cells("colShortcutKey").Value = "U"
                Find(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                ' Only the save's confirmation is shown.
                Assert.Equal({"Successfully Saved"}, lstShown.ToArray)
                Assert.Contains("QuickLinkSave", oLog.ToString())
            End Using

            ' Opened again, the type lists both.
            Using oForm As New frmQuickLinkSetup
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Find(Of ComboBox)(oForm, "cmbQuickLinkType").SelectedValue = 1
                ' No new-row filter is applied here, so the grid shows exactly the two stored
                ' links and no blank row.
                Assert.Equal({"SIM only", "Upgrade"}, Find(Of DataGridView)(oForm, "dgvQuickLinks").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colName").Value)).ToArray)
                ' The list still holds only the first save's message, so reopening and choosing
                ' the type shows nothing.
                Assert.Equal({"Successfully Saved"}, lstShown.ToArray)
            End Using
        Finally
            oCloser.Stop()
            StopServer(oServer)
        End Try
    End Sub

    <Fact>
    Public Sub QuickLinkSetup_AfterASaveTheTypeStaysShownAndNoneClearsTheGrid()
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(QuickLinkServer())
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmQuickLinkSetup
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Dim cmbQuickLinkType As ComboBox = Find(Of ComboBox)(oForm, "cmbQuickLinkType")
                cmbQuickLinkType.SelectedValue = 1
                Find(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Successfully Saved"}, lstShown.ToArray)
                ' After a save, the chosen type stays selected instead of being reset.
                Assert.Equal("Connection", cmbQuickLinkType.Text)
                ' The first entry, none, empties the grid completely.
                cmbQuickLinkType.SelectedIndex = 0
                Assert.Equal(0, Find(Of DataGridView)(oForm, "dgvQuickLinks").Rows.Count)
            End Using
        Finally
            oCloser.Stop()
            StopServer(oServer)
        End Try
    End Sub

    ''' <summary>Answers each file dialog (Mono's dialog form) with the next file of the queue: its file name box, then Open or Save.</summary>
    Private Shared Function AnswerFileDialogs(ByVal oFiles As Queue(Of String)) As Timer
        ' Ticks every 100 ms on the UI thread, so it can answer a dialog while that dialog's own
        ' message loop runs.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oOpen As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                        ' Only a visible dialog is answered, and only while a path
                                        ' is queued; with an empty queue the dialog is left open.
                                        If oOpen.GetType.Name = "DialogForm" AndAlso oOpen.Visible AndAlso oFiles.Count > 0 Then
                                            ' The topmost ComboBox is taken as the file name box;
                                            ' comparing exact types skips any control derived from
                                            ' ComboBox.
                                            Dim cmbFileName As ComboBox = oOpen.Controls.Cast(Of Control).Where(Function(c) c.GetType() Is GetType(ComboBox)).Cast(Of ComboBox).OrderBy(Function(c) c.Top).First()
                                            cmbFileName.Text = oFiles.Dequeue()
                                            ' The button level with the file name box is the one
                                            ' pressed, which is the Open or Save button.
                                            oOpen.Controls.OfType(Of Button).First(Function(b) b.Top = cmbFileName.Top).PerformClick()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    <Fact>
    Public Sub ImportExportTemplates_SavesAnUploadedTemplateAndDownloadsIt()
        Dim sUpload As String = Path.Combine(Path.GetTempPath(), "customers-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim sDownload As String = Path.Combine(Path.GetTempPath(), "download-" & Guid.NewGuid().ToString("N") & ".xlsx")
        ' The workbook has a Customers sheet with only a header and an unprotected Temp sheet, so
        ' it holds no data to clear.
        Using oBook As New XLWorkbook()
            oBook.Worksheets.Add("Customers").Cell(1, 1).Value = "Customer Name"
            oBook.Worksheets.Add("Temp").Cell(1, 1).Value = "Titles"
            oBook.SaveAs(sUpload)
        End Using
        Dim dsServer As New DataSet("Server")
        With Table(dsServer, "tblImportExportTemplates", "ObjectID", "TemplateName")
            .Rows.Add(1, "Customer Template")
            .Rows.Add(2, "Lead Template")
        End With
        Dim lstShown As New List(Of String)
        Dim oLog As New StringWriter
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Dim oFiles As New Queue(Of String)
        Dim oDialogs As Timer = AnswerFileDialogs(oFiles)
        Try
            ' As the main window opens it.
            Using oForm As New frmImportExportTemplates
                ' LoadForm is called instead of Show, with the arguments the main window passes.
                oForm.LoadForm(False, 1)
                System.Windows.Forms.Application.DoEvents()
                Dim dgvTemplates As DataGridView = Find(Of DataGridView)(oForm, "dgvTemplates")
                Assert.Equal({"Customer Template", "Lead Template"}, dgvTemplates.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colTemplateName").Value)).ToArray)
                ' The current cell picks the Customer Template row for the upload.
                dgvTemplates.CurrentCell = dgvTemplates.Rows(0).Cells(0)
                oFiles.Enqueue(sUpload)
                Find(Of Button)(oForm, "btnUpload").PerformClick()
                ' The status shows Uploaded as soon as the click returns, before anything is
                ' saved.
                Assert.Equal("Uploaded", dgvTemplates.Rows(0).Cells("colStatus").Value)
                Find(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Successfully Saved"}, lstShown.ToArray)
                Assert.Contains("ImportExportTemplatesSave", oLog.ToString())
            End Using

            ' Opened again, the stored template is downloaded.
            lstShown.Clear()
            Using oForm As New frmImportExportTemplates
                oForm.LoadForm(False, 1)
                System.Windows.Forms.Application.DoEvents()
                Dim dgvTemplates As DataGridView = Find(Of DataGridView)(oForm, "dgvTemplates")
                ' Reopened, the status read back from the server still says Uploaded.
                Assert.Equal("Uploaded", dgvTemplates.Rows(0).Cells("colStatus").Value)
                dgvTemplates.CurrentCell = dgvTemplates.Rows(0).Cells(0)
                oFiles.Enqueue(sDownload)
                Find(Of Button)(oForm, "btnDownload").PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Successfully Downloaded"}, lstShown.ToArray)
            End Using
            Using oBook As New XLWorkbook(sDownload)
                Assert.Equal("Customer Name", oBook.Worksheet("Customers").Cell(1, 1).GetString())
                ' The Temp sheet comes back protected, although it was not protected in the
                ' uploaded workbook.
                Assert.True(oBook.Worksheet("Temp").IsProtected)
            End Using
        Finally
            oDialogs.Stop()
            oCloser.Stop()
            StopServer(oServer)
            File.Delete(sUpload)
            File.Delete(sDownload)
        End Try
    End Sub

    <Fact>
    Public Sub ImportExportTemplates_AFileWithDataIsNotTakenWhenClearingIsRefused()
        Dim sUpload As String = Path.Combine(Path.GetTempPath(), "customers-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using oBook As New XLWorkbook()
            With oBook.Worksheets.Add("Customers")
                .Cell(1, 1).Value = "Customer Name"
                ' A data row under the header makes the form ask to clear the data before
                ' uploading.
                .Cell(2, 1).Value = "Jane Smith"
            End With
            oBook.SaveAs(sUpload)
        End Using
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblImportExportTemplates", "ObjectID", "TemplateName").Rows.Add(1, "Customer Template")
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(dsServer)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Dim oFiles As New Queue(Of String)
        Dim oDialogs As Timer = AnswerFileDialogs(oFiles)
        Try
            Using oForm As New frmImportExportTemplates
                oForm.LoadForm(False, 1)
                System.Windows.Forms.Application.DoEvents()
                Dim dgvTemplates As DataGridView = Find(Of DataGridView)(oForm, "dgvTemplates")
                dgvTemplates.CurrentCell = dgvTemplates.Rows(0).Cells(0)
                oFiles.Enqueue(sUpload)
                ' The question to clear the data is closed unanswered: the user does not agree.
                Find(Of Button)(oForm, "btnUpload").PerformClick()
                Assert.Equal({"Templates cannot be uploaded with data (Except Temp sheet). Do you want to continue by clearing"}, lstShown.ToArray)
                ' Refusing leaves the status empty, so the file is not taken.
                Assert.Equal("", dgvTemplates.Rows(0).Cells("colStatus").Value)
            End Using
        Finally
            oDialogs.Stop()
            oCloser.Stop()
            StopServer(oServer)
            File.Delete(sUpload)
        End Try
    End Sub

    <Fact>
    Public Sub UserProfile_SavesANewProfileAndListsIt()
        Dim dsServer As New DataSet("Server")
        ' One reference row, ID 5, gives the object type the new profile picks later.
        Table(dsServer, "tblReferenceData", "ID,DataType", "Name").Rows.Add(5, 76, "Site")
        Table(dsServer, "tblProfile", "ProfileID,ObjectTypeID", "Name").Rows.Add(1, 5, "Shop staff")
        Dim lstShown As New List(Of String)
        Dim oLog As New StringWriter
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            ' As the main window opens it.
            Using oForm As New frmUserProfile
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Dim cmbProfile As ComboBox = Find(Of ComboBox)(oForm, "cmbProfile")
                ' Only the stored profile is listed at first.
                Assert.Equal({"Shop staff"}, cmbProfile.Items.Cast(Of String).ToArray)
                Find(Of TextBox)(oForm, "txtProfileName").Text = "Managers"
                Find(Of ComboBox)(oForm, "cmbObjectType").SelectedValue = 5
                Find(Of Button)(oForm, "btnSave").PerformClick()
                System.Windows.Forms.Application.DoEvents()

                Assert.Equal({"Successfully Saved"}, lstShown.ToArray)
                ' The log is split into lines, and one line must hold both the ProfileSave call
                ' and the new profile's fields: the name, the Added state and type 5.
                Assert.Contains(oLog.ToString().Split({vbLf}, StringSplitOptions.None), Function(sLine) sLine.Contains("ProfileSave pProfile={") AndAlso sLine.Contains("Name=Managers ObjectState=Added ObjectTypeID=5"))
                ' Listed again from the server, the new profile shown.
                Assert.Equal({"Shop staff", "Managers"}, cmbProfile.Items.Cast(Of String).ToArray)
                ' The newly saved profile is the one shown as selected.
                Assert.Equal("Managers", cmbProfile.Text)
            End Using
        Finally
            oCloser.Stop()
            StopServer(oServer)
        End Try
    End Sub

End Class
