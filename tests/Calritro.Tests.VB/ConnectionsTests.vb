' Drives callarel's connection screens through xUnit tests, each against an in-process
' CalritroServices.Server that loads a DataSet written to a temporary XML file. A test builds its
' server tables with Table. StartServer then picks a free port and captures the server's console
' log, AnswerMessages starts closing message boxes and keeping their text, and SignedIn points
' cSession and Common.oWS at that port, so it must follow StartServer. Assertions read the kept
' messages, the call log and the controls' state. Finally blocks undo the session and console
' changes, with StopServer last. Option Compare Text makes this file's = and <> string comparisons
' ignore case.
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

    ''' <summary>
    ''' Builds a table whose columns come in a fixed order: the integer names, then the booleans,
    ''' texts and dates, each list comma-separated. Rows.Add fills columns by position, so values
    ''' must follow that order. For example, Table(ds, "tblAnswer", "AnswerID",
    ''' "ConnectionDisconnect") gives AnswerID As Integer then ConnectionDisconnect As Boolean, and
    ''' Rows.Add(1, True) fills both. Decimal or Object columns have to be added by the caller
    ''' afterwards.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sBooleans As String = "", Optional ByVal sTexts As String = "", Optional ByVal sDates As String = "") As DataTable
        ' Tables.Add throws DuplicateNameException when the data set already holds a table of that
        ' name, so each name is built once per data set.
        Dim tbl As DataTable = ds.Tables.Add(sName)
        ' An array of anonymous pairs keeps the four kinds in argument order while one loop adds
        ' them all.
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}, New With {.Names = sTexts, .Type = GetType(String)}, New With {.Names = sDates, .Type = GetType(Date)}}
            ' Splitting an empty list yields one empty entry, which the filter drops, so an
            ' omitted optional list adds no columns; a doubled comma is skipped the same way. A
            ' name repeated across lists makes Columns.Add throw.
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        ' The first column created becomes the primary key, which is the first integer name
        ' whenever sIntegers is given, so adding two rows with the same key throws. Tables that
        ' must hold keyless or null IDs, such as tblNetwork below, drop the key after this call.
        ' If every list is empty, Columns(0) throws.
        tbl.PrimaryKey = {tbl.Columns(0)}
        ' The table returned is already attached to ds, so callers may add rows either through
        ' this value or through ds.Tables(name).
        Return tbl
    End Function

    ''' <summary>
    ''' Finds a control by Name anywhere under the form, nested containers included, and casts it to
    ''' T. With no match the array is empty and the index throws; a match of another type makes
    ''' CType throw; with several matches the first one found is used.
    ''' </summary>
    Private Shared Function Control(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.</summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        ' Fills the session as sign-in leaves it, so screens act for employee 1 at site 1; the
        ' tests' own server reads pass the same dealer code "D1".
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        ' The employee ID goes on both cSession and callarel.mCommon; SignedOut puts only the
        ' mCommon copy back to 0.
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        ' Empty settings and function tables with the expected names and columns, so a screen that
        ' looks up a setting or an employee function finds the table with no rows rather than
        ' Nothing. Tests that need a function add its row themselves, as the Modify tests add
        ' 1192.
        cSession.SystemSettings = New DataSet
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        cSession.EmployeeFunction = New DataSet
        Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", "bIsOverride")
        ' Built from the port StartServer chose, which is why SignedIn can only run after it.
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' Common.oWS is replaced by a new wsMain pointed at ServerPath, so the tests' own reads
        ' such as SaleOrderDataList and ConnectionImportSettingList reach this test's server.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    ''' <summary>
    ''' Undoes the parts of SignedIn that point at the server or hold tables, so a later test cannot
    ''' reach a stopped server or read another test's settings. Dealer code, user name, password,
    ''' site and currency are left as they are; the next SignedIn overwrites them.
    ''' </summary>
    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        cSession.SystemSettings = Nothing
        cSession.EmployeeFunction = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.</summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        ' The data set goes to a fresh temporary file together with its schema, so the server
        ' reads back column types, keys and extended properties such as the Methods tags some
        ' tests set. StopServer deletes the file.
        sDataFile = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' The folder of the server's assembly, turned from its CodeBase URI into a local path, is
        ' handed to the server with the data file; the shipped-data tests read data.xml from the
        ' same folder.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Binding a listener to port 0 on loopback makes the system pick an unused port. The
        ' listener is stopped at once so the server can bind that port itself, and the number goes
        ' back through iPort for SignedIn.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' The server's call log is read from Console output, so the console is redirected to oLog
        ' before the server starts and its first call is captured too. The synchronized wrapper
        ' serialises writes coming from other threads with the test's ToString reads. Tests then
        ' search oLog for call names and arguments such as "ConnectionID=55".
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    Private Shared Sub StopServer(ByVal oServer As CalritroServices.Server, ByVal sDataFile As String)
        ' The server stops before the console goes back to standard output, so a log line still
        ' being written lands in oLog and not on the real console. AutoFlush makes the restored
        ' writer pass each write straight through.
        oServer.Stop()
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        File.Delete(sDataFile)
        ' SignedOut runs last and only clears fields, so it also runs without harm for a test that
        ' failed before SignedIn.
        SignedOut()
    End Sub

    ''' <summary>Answers each message box the screen shows (OK, or the answer given) and keeps its text.</summary>
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String), Optional ByVal eAnswer As DialogResult = DialogResult.OK) As Timer
        ' A Windows Forms timer raises Tick on the UI thread through the message loop, and a modal
        ' message box runs its own loop, so this handler runs while the screen under test is
        ' blocked inside a box. The caller must dispose the timer, or it goes on answering boxes
        ' in later tests. The 100 ms interval bounds how long each box stays open.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' Only forms listed in Application.OpenForms whose type name
                                    ' contains "MessageBox" are handled. ToList takes a snapshot
                                    ' first, since closing a box changes OpenForms while it is
                                    ' being enumerated, which would throw.
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        ' The message text comes from the box's non-public
                                        ' msgbox_text field when its type has one; otherwise the
                                        ' box's caption is kept instead. Tests assert on these
                                        ' strings, so text read the wrong way shows up as a failed
                                        ' Contains or Equal.
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        ' The first button whose DialogResult equals the answer is
                                        ' clicked, as a user would; a box without such a button is
                                        ' given the answer directly and closed. Every box in one
                                        ' test gets the same answer. A box still open on the next
                                        ' tick is recorded again.
                                        Dim btnAnswer As Button = oBox.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.DialogResult = eAnswer)
                                        If btnAnswer IsNot Nothing Then
                                            btnAnswer.PerformClick()
                                        Else
                                            oBox.DialogResult = eAnswer
                                            oBox.Close()
                                        End If
                                    Next
                                End Sub
        ' Started before the test drives the screen, so a box shown while the form loads is
        ' answered too.
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>
    ''' Disconnection is tried twice on one open dialog: first with a date before the activation,
    ''' which must be refused with no server call, then with a later date, which must send the
    ''' claw-back and end the dialog with Yes.
    ''' </summary>
    <Fact>
    Public Sub ConnectionDisconnection_RefusesADateBeforeTheActivationAndSendsTheClawBack()
        Dim dsServer As New DataSet("Server")
        ' Two claw-back reasons on the server, 3 and 4, so the combo must list exactly two, and
        ' selecting by value 4 picks "Fraud".
        Table(dsServer, "tblClawbackReason", "ClawbackReasonID", , "ClawbackReason").Rows.Add(3, "Customer cancelled")
        dsServer.Tables("tblClawbackReason").Rows.Add(4, "Fraud")
        ' The server records the claw-back.
        Table(dsServer, "tblAnswer", "AnswerID", "ConnectionDisconnect").Rows.Add(1, True)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        ' The server and the timer are created before Try and SignedIn runs inside it, so Finally
        ' can always dispose the timer and stop the server, even when sign-in or the screen
        ' throws.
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
                ' DoEvents processes the messages queued by Show, so the loaded form is settled
                ' before its controls are read.
                Application.DoEvents()
                Dim cmbReason As ComboBox = Control(Of ComboBox)(frm, "cmbClawbackReason")
                Assert.Equal(2, cmbReason.Items.Count)
                cmbReason.SelectedValue = 4
                Control(Of TextBox)(frm, "txtClawbackComment").Text = "Stolen identity"

                ' 27 February is two days before the 1 March activation, so the check must refuse
                ' it: the message is recorded, no ConnectionDisconnect line reaches the log, and
                ' the dialog stays visible.
                Control(Of DateTimePicker)(frm, "dtpDisconnectdate").Value = New Date(2026, 2, 27)
                Control(Of Button)(frm, "btnDisconnect").PerformClick()
                Application.DoEvents()
                Assert.Contains("Disconnection date should not be prior to connected date", lstMessages)
                Assert.DoesNotContain("ConnectionDisconnect", oLog.ToString())
                Assert.True(frm.Visible)

                ' 2 April falls after the activation, so this second click passes the date check
                ' and the dialog ends with DialogResult.Yes.
                Control(Of DateTimePicker)(frm, "dtpDisconnectdate").Value = New Date(2026, 4, 2)
                Control(Of Button)(frm, "btnDisconnect").PerformClick()
                Application.DoEvents()
                Assert.Equal(DialogResult.Yes, frm.DialogResult)
                ' The log is split on line feeds and the first line naming the call is taken; the
                ' spaces around the name keep it from matching a longer call name that contains
                ' it. First throws when no such line exists, failing the test there. The line must
                ' then carry connection 55, reason 4 and the typed comment.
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

    ''' <summary>
    ''' The server answers that it did not record the claw-back: the dialog says so and stays open,
    ''' and does not tell the connection view that it was done.
    ''' </summary>
    <Fact>
    Public Sub ConnectionDisconnection_AClawBackTheServerDoesNotRecordIsNotReportedDone()
        ' Unlike the first test, the server here has one reason and no tblAnswer table; with
        ' reason 3 and a date after the activation the call is still made.
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblClawbackReason", "ClawbackReasonID", , "ClawbackReason").Rows.Add(3, "Customer cancelled")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oView As New Form With {.Name = "frmConnectionView"}, frm As New callarel.frmConnectionDisconnection()
                frm.SalestarOwner = oView
                frm.ConnectionID = 55
                frm.ActivatedDate = New Date(2026, 3, 1)
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbClawbackReason").SelectedValue = 3
                Control(Of DateTimePicker)(frm, "dtpDisconnectdate").Value = New Date(2026, 4, 2)
                Control(Of Button)(frm, "btnDisconnect").PerformClick()
                Application.DoEvents()
                Assert.Contains(" ConnectionDisconnect ", oLog.ToString())
                ' Comparing the whole array proves exactly one box was shown, so no success
                ' message came before or after the refusal.
                Assert.Equal({"Claw back could not be recorded"}, lstMessages.ToArray())
                Assert.NotEqual(DialogResult.Yes, frm.DialogResult)
                Assert.True(frm.Visible)
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the despatch opens it to connect after despatch: Select All ticks both listed connections
    ''' and the count shows them; Select None clears them again.
    ''' </summary>
    <Fact>
    Public Sub ConnectionDetails_SelectAllAndSelectNoneTickAndClearTheListedConnections()
        Dim dsServer As New DataSet("Server")
        ' Each search row takes 11 values in Table's order: ConnectionID and SaleOrderID,
        ' IsSelected, six texts, then ConnectionDate and PACExpiryDate. Both rows start unticked,
        ' so every tick seen later comes from the links.
        Dim tblSearch As DataTable = Table(dsServer, "tblConnectionSearch", "ConnectionID,SaleOrderID", "IsSelected", "PhoneNumber,Reference,ConnectionDetails,UserName,PACNumber,AlternativeReference", "ConnectionDate,PACExpiryDate")
        ' The table is tagged with a call name under the Methods extended property, which WriteXml
        ' with its schema keeps in the server's file.
        tblSearch.ExtendedProperties("Methods") = "ConnectionSearchForConnectAfterDispatchComplete"
        tblSearch.Rows.Add(61, 9, False, "07700900300", "R61", "Tariff 24m", "Ann", "", "", New Date(2026, 12, 1), DBNull.Value)
        tblSearch.Rows.Add(62, 9, False, "07700900301", "R62", "Tariff 24m", "Bob", "", "", New Date(2026, 12, 1), DBNull.Value)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmConnectionDetails(7)
                frm.Show()
                Application.DoEvents()
                ' The grid is bound to a DataView, whose Table is the data table beneath it; the
                ' links change its IsSelected column, and Select("IsSelected") counts the rows
                ' where that column is True.
                Dim tblShown As DataTable = CType(Control(Of DataGridView)(frm, "dgResult").DataSource, DataView).Table
                Assert.Equal(2, tblShown.Rows.Count)
                ' LinkLabel has no PerformClick, so the protected Control.OnClick is called
                ' through reflection to raise Click as a mouse click would.
                GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Control(Of LinkLabel)(frm, "lnkSelectAll"), {EventArgs.Empty})
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Assert.Equal(2, tblShown.Select("IsSelected").Length)
                ' The count label must begin with the number of ticked rows and a space: "2 "
                ' after Select All, "0 " after Select None.
                Assert.StartsWith("2 ", Control(Of Label)(frm, "lblCount").Text)
                GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Control(Of LinkLabel)(frm, "lnkSelectNone"), {EventArgs.Empty})
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Assert.Empty(tblShown.Select("IsSelected"))
                Assert.StartsWith("0 ", Control(Of Label)(frm, "lblCount").Text)
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub ConnectionImportSettings_ListsTheNetworksAndSendsTheRemovalOnceConfirmed()
        Dim dsServer As New DataSet("Server")
        ' Settings for two networks, EE (21) and O2 (3); each row gives its six integer IDs before
        ' its five names.
        Dim tblSetting As DataTable = Table(dsServer, "tblConnectionImportSetting", "ConnectionImportSettingID,NetworkID,UnknownContracMainTariffID,UnknownContractSharerTariffID,UnknownUpgradeTariffID,UnknownMigrationTariffID", , "NetworkName,UnknownContracMainTariff,UnknownContractSharerTariff,UnknownUpgradeTariff,UnknownMigrationTariff")
        tblSetting.Rows.Add(1, 21, 100, 101, 102, 103, "EE", "EE unknown", "EE sharer", "EE upgrade", "EE migration")
        tblSetting.Rows.Add(2, 3, 200, 201, 202, 203, "O2", "O2 unknown", "O2 sharer", "O2 upgrade", "O2 migration")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Answered Yes, so the removal's confirmation goes ahead.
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

                ' After the sort by network name, row 1 is O2, so Delete removes O2 and the save
                ' sends the one row left.
                dgv.CurrentCell = dgv.Rows(1).Cells("NetworkName")
                Control(Of Button)(frm, "btnDelete").PerformClick()
                Application.DoEvents()
                Assert.Contains("Remove this network?", lstMessages)
                Assert.Contains("ConnectionImportSettingsSave ds=DataSet[tblConnectionImportSetting(1)]", oLog.ToString())
                ' The settings are read back from the server through Common.oWS with dealer code
                ' "D1", so the assertion checks what the server now holds and not only what the
                ' screen sent: EE alone remains.
                Assert.Equal({"EE"}, Common.oWS.ConnectionImportSettingList(0, "D1").Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("NetworkName"))).ToArray())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub PrepayImportHistory_ListsTheFilesAndQueuesAPartlyImportedOneForImmediateImport()
        Dim dsServer As New DataSet("Server")
        ' As the server's network list: no key, since the screen adds its "All" row before giving it an ID.
        Dim tblNetwork As DataTable = Table(dsServer, "tblNetwork", "NetworkID", "Active", "Name")
        tblNetwork.PrimaryKey = Nothing
        tblNetwork.Columns("NetworkID").AllowDBNull = True
        tblNetwork.Rows.Add(21, True, "EE")
        ' Two history files: 5 with 7 of its 10 rows imported and status Pending, 6 with all 4 of
        ' 4 imported. Grid row 0 is file 5 and row 1 is file 6, which the steps below rely on.
        Dim tblHistory As DataTable = Table(dsServer, "tblPrepayConnectionHistory", "PrepayConnectionFile,Total,Imported", , "ImportRef,Filename,Status,Employee,Comment", "FileImporttedDateTime")
        tblHistory.Rows.Add(5, 10, 7, "IMP5", "ee-june.csv", "Pending", "Administrator", "", New Date(2026, 6, 1))
        tblHistory.Rows.Add(6, 4, 4, "IMP6", "ee-july.csv", "Imported", "Administrator", "", New Date(2026, 7, 1))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As the connection import map's prepay history button opens it, for network 21.
            Using frm As New callarel.frmPrepayConnectionImportHistory()
                frm.Network = 21
                frm.Show()
                Application.DoEvents()
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                ' The search must carry network 21 as given to the form; the trailing space keeps
                ' "Status=2" from also matching a longer value such as 20.
                Assert.Contains("PrepayConnectionHistory NetworkID=21 Status=2 ", oLog.ToString())
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvResults")
                Assert.Equal(2, dgv.Rows.Count)

                ' A file imported in full can be neither imported again nor deleted.
                dgv.CurrentCell = dgv.Rows(1).Cells(0)
                Application.DoEvents()
                Assert.False(Control(Of Button)(frm, "btnConnect").Enabled)
                Assert.False(Control(Of Button)(frm, "btnDelete").Enabled)

                ' File 5 is only partly imported, so Connect is enabled and sends IMP5 to be run
                ' at once rather than by the service.
                dgv.CurrentCell = dgv.Rows(0).Cells(0)
                Application.DoEvents()
                Assert.True(Control(Of Button)(frm, "btnConnect").Enabled)
                Control(Of Button)(frm, "btnConnect").PerformClick()
                Application.DoEvents()
                Assert.Contains("PrepayConnectionFileUpdate ImportRef=IMP5 bRunbyService=False bRunImmediately=True", oLog.ToString())
                Assert.Contains("File is added to import immediately.", lstMessages)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub AcceleratorEditor_RefusesAnAcceleratorWithoutNetworksAndSendsANewOne()
        Dim dsServer As New DataSet("Server")
        ' Two active networks, so the network list offers two entries, none of them ticked at
        ' first.
        Dim tblNetwork As DataTable = Table(dsServer, "tblNetwork", "NetworkID", "Active", "Name")
        tblNetwork.Rows.Add(21, True, "EE")
        tblNetwork.Rows.Add(3, True, "O2")
        Table(dsServer, "tblAcceleratorType", "AcceleratorTypeID", , "Name").Rows.Add(2, "Volume")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As the accelerator search's New button opens it (AcceleratorID -1).
            Using oSearch As New Form With {.Name = "frmAcceleratorSearch"}, frm As New callarel.frmAccelerator()
                frm.AcceleratorID = -1
                frm.SalestarOwner = oSearch
                frm.Show()
                Application.DoEvents()
                Control(Of TextBox)(frm, "txtName").Text = "Gold"
                Control(Of NumericUpDown)(frm, "nudMinConnection").Value = 25
                Dim clbNetworks As CheckedListBox = Control(Of CheckedListBox)(frm, "clbNetworks")
                Assert.Equal(2, clbNetworks.Items.Count)

                ' Save with a name and a minimum but no network ticked must stop before the
                ' server: the message is shown and no AcceleratorSave line is logged.
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Please select at least one network.", lstMessages)
                Assert.DoesNotContain("AcceleratorSave", oLog.ToString())

                ' With the first network ticked, Save has the name validated for ID -1, then sends
                ' one accelerator row and one network row, and the dialog ends with OK.
                clbNetworks.SetItemChecked(0, True)
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                Assert.Contains("AcceleratorNameValidation strName=Gold iAcceleratorID=-1", oLog.ToString())
                Assert.Contains("AcceleratorSave dsAccelerator=DataSet[tblAccelerator(1),tblAcceleratorNetwork(1)]", oLog.ToString())
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub FulfilmentSale_TakesANewOrderAndTheDealProductsAtTheDealPrice()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblDeliveryMethod", "DeliveryMethodID", , "Name").Rows.Add(1, "Courier")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' The site's default stock location, which a sale screen needs to open.
            cSession.LocationList = New DataSet
            ' One active default location at site 1, the signed-in site.
            Table(cSession.LocationList, "tblLocation", "LocationID,SiteID", "IsActive,isDefault").Rows.Add(1, 1, True, True)
            ' The blank sale the session caches (frmLogin), as NewSaleOrder clones it.
            cSession.dsSaleEmptyCache = New DataSet
            ' The cached blank sale holds only the columns read here; SaleDate is its one date
            ' column.
            Table(cSession.dsSaleEmptyCache, "tblSaleOrder", "SaleOrderID,ChannelID,SiteID,EmployeeID,SaleOrderStatusID,CustomerID", , , "SaleDate")
            Dim tblDetail As DataTable = Table(cSession.dsSaleEmptyCache, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity,DealID,DealItemID", , "ProductCode,ProductName")
            ' Table has no decimal kind, so the price and total columns are added here as Decimal.
            tblDetail.Columns.Add("SellingPrice", GetType(Decimal))
            tblDetail.Columns.Add("Total", GetType(Decimal))
            Table(cSession.dsSaleEmptyCache, "tblConnection", "ConnectionID")
            ' As frmSaleFulFillmentDealsandMatrix's OK does for a deal without a connection: a
            ' sale screen, loaded and hidden, a new sale of the deal screen's channel and site,
            ' then each deal item at its deal price.
            Using frm As New callarel.frmSaleFulfillment(Nothing)
                ' Show then Hide makes the form run its load once while keeping it off the screen.
                frm.Show()
                frm.Hide()
                ' The tables are passed uninitialised; NewSale fills them, and the test reads
                ' dtSaleOrder, dtSaleOrderDetail and dtConnection afterwards.
                Dim dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtComponent, dtCommission, dtCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dtCreditCheck, dtTemp As DataTable
                Dim dsCustomerReturn As DataSet = Nothing
                frm.NewSale(callarel.mCommon.SaleOrderChannel.CallCentre, 4, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtComponent, dtCommission, dtCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dsCustomerReturn, dtCreditCheck, dtTemp)
                Assert.Equal(1, dtSaleOrder.Rows.Count)
                ' The assertions fix what NewSale writes: channel 2 for CallCentre and site 4, the
                ' value passed in, not the signed-in site 1.
                Assert.Equal(2, CInt(dtSaleOrder.Rows(0)("ChannelID")))
                Assert.Equal(4, CInt(dtSaleOrder.Rows(0)("SiteID")))
                Assert.NotNull(dtConnection)
                Assert.Empty(lstMessages)

                Dim tblProduct As New DataTable("tblProduct")
                tblProduct.Columns.Add("ProductID", GetType(Integer))
                tblProduct.Columns.Add("ProductCode", GetType(String))
                tblProduct.Columns.Add("SellingPrice", GetType(Decimal))
                ' Listed at 12.50, then lowered to the deal price 9.99 on the same row, so the
                ' line must take the row's current price.
                tblProduct.Rows.Add(70, "CASE-1", 12.5D)
                ' The deal screen sets the deal price on its copy of the product row.
                tblProduct.Rows(0)("SellingPrice") = 9.99D
                ' The three arguments land in the new line as Quantity 2, DealID 8 and DealItemID
                ' 81, and the row array is the single product row for 70.
                frm.SelectedProducts(2, 8, 81) = tblProduct.Select("ProductID=70")
                ' The line lands in the table handed back, which the connection wizard would add to.
                Dim drLine As DataRow = dtSaleOrderDetail.Rows.Cast(Of DataRow).Single()
                Assert.Equal({70, 2, 8, 81}, {CInt(drLine("ProductID")), CInt(drLine("Quantity")), CInt(drLine("DealID")), CInt(drLine("DealItemID"))})
                Assert.Equal(9.99D, CDec(drLine("SellingPrice")))
                ' The total is the quantity times the deal price, 2 × 9.99 = 19.98; the list price
                ' would have given 25.00.
                Assert.Equal(19.98D, CDec(drLine("Total")))
            End Using
        Finally
            ' The caches set inside Try are cleared here so later tests start without them.
            cSession.dsSaleEmptyCache = Nothing
            cSession.LocationList = Nothing
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>The cached lookups a sale screen reads (frmLogin loads them): products and the connection types.</summary>
    Private Shared Sub CacheForConnections()
        ' Products 10, 20 and 30 with product types 1, 2 and 5, one connection definition 7 on
        ' network 21 with provider 4, and no definition components.
        cSession.dsCache = New DataSet
        Dim tblProduct As DataTable = Table(cSession.dsCache, "tblProduct", "ProductID,ProductTypeID", , "ProductCode,Name")
        tblProduct.Rows.Add(10, 1, "HS-1", "Handset One")
        tblProduct.Rows.Add(20, 2, "TR-1", "Tariff 24m")
        tblProduct.Rows.Add(30, 5, "SIM-1", "EE SIM")
        Table(cSession.dsCache, "tblConnectionDefinition", "ConnectionDefinitionID,NetworkID,ServiceProviderID", , "Name").Rows.Add(7, 21, 4, "EE 24 months")
        Table(cSession.dsCache, "tblConnectionDefinitionComponent", "ConnectionDefinitionComponentID,ConnectionDefinitionID,ProductTypeID")
    End Sub

    <Fact>
    Public Sub DealerConnectionRegistration_RefusesItemsThatDoNotFitAndSendsTheConnection()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblProduct", "ProductID", , "Name").Rows.Add(90, "Bonus")
        ' One trackable number for item 300; the SIM row added below with that item ID must show
        ' this number.
        Dim tblNumber As DataTable = Table(dsServer, "tblTrackableNumber", "TrackableNumberID,TrackableItemID,TrackableFormatTypeID", , "TrackableNo")
        tblNumber.Rows.Add(1, 300, 2, "8944100000000000301")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            CacheForConnections()
            ' As the main window's Dealer Connection Manually button opens it.
            Using oMain As New Form With {.Name = "frmMain"}, frm As New callarel.frmDealerConnectionRegistrationManually()
                frm.CalritroOwner = oMain
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbConnectionDefinition").SelectedValue = 7
                Application.DoEvents()
                Assert.Equal(2, Control(Of ComboBox)(frm, "cmbAdditionalCommission").Items.Count)
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvComponents")

                ' The dealer search hands back the dealer; the product search a handset, then a
                ' tariff that the handset's matrix (none on this server) does not hold.
                Dim tblDealer As DataTable = Table(New DataSet, "tblCustomer", "CustomerID", , "OrganisationName")
                ' Rows.Add returns the new row, so the dealer is handed over as a DataRow with
                ' CustomerID 55 and name Phones Ltd.
                frm.SaleDealer = tblDealer.Rows.Add(55, "Phones Ltd")
                ' The form's default property takes the search's arguments and the product IDs
                ' handed back; setting it with product 10 adds the handset, and SeachCompleted
                ' reports True.
                frm(-1, -1, -1, 4, 1, -1, Nothing) = {10}
                Assert.True(frm.SeachCompleted)
                frm(-1, -1, -1, 4, 2, -1, Nothing) = {20}
                Assert.False(frm.SeachCompleted)
                Assert.Equal({"Handset One"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ComponentName").Value)).ToArray())

                ' Without the handset the tariff goes on; a SIM dispatched to another dealer is
                ' refused, the dealer's own is added with its serial number.
                dgv.CurrentCell = dgv.Rows(0).Cells("ComponentName")
                ' With the handset row current, Remove takes it off, after which product 20 is
                ' accepted.
                Control(Of Button)(frm, "btnRemove").PerformClick()
                frm(-1, -1, -1, 4, 2, -1, Nothing) = {20}
                Assert.True(frm.SeachCompleted)
                Dim tblItem As DataTable = Table(New DataSet, "tblTrackableItem", "TrackableItemID,ProductID,CustomerID", , "Customer")
                ' Item 299 belongs to customer 56, not to dealer 55, so SetDealer refuses it; item
                ' 300 of customer 55 passes, and its number is read from the server's trackable
                ' numbers.
                Assert.False(frm.SetDealer(tblItem.Rows.Add(299, 30, 56, "Other Phones")))
                Dim drSim As DataRow = tblItem.Rows.Add(300, 30, 55, "Phones Ltd")
                Assert.True(frm.SetDealer(drSim))
                frm.AddTrackableDetail(drSim, 5)
                Assert.True(frm.SeachCompleted)
                ' Each grid row is read as its name and trackable info joined by "|";
                ' Convert.ToString turns an empty cell into "", so the tariff reads "Tariff 24m|".
                Assert.Equal({"Tariff 24m|", "EE SIM|8944100000000000301"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ComponentName").Value) & "|" & Convert.ToString(r.Cells("TrackableInfo").Value)).ToArray())

                ' The number has a capital letter O in place of a zero, so it must be refused
                ' before any save; the next try, with only a space in it, is accepted.
                Control(Of TextBox)(frm, "txtPhoneNumber").Text = "0770O 900123"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Please enter a valid phone number.", lstMessages)
                Assert.DoesNotContain("SaveConnectionOnly", oLog.ToString())

                Control(Of TextBox)(frm, "txtPhoneNumber").Text = "07700 900123"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Dim sCall As String = oLog.ToString().Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains(" SaveConnectionOnly "))
                ' One connection row and two component rows, the tariff and the SIM, are sent.
                Assert.Contains("ds=DataSet[tblConnection(1),tblConnectionComponent(2)]", sCall)
            End Using
        Finally
            cSession.dsCache = Nothing
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub ConnectionSearch_HandsThePickedConnectionToTheDealerRegistration()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
        Table(dsServer, "tblServiceProvider", "SupplierID", , "Name").Rows.Add(4, "EE")
        ' The one search row: ConnectionID 55, nine texts, then its connection date.
        Dim tblSearch As DataTable = Table(dsServer, "tblConnectionSearch", "ConnectionID", , "Reference,PhoneNumber,CustomerName,ServiceProvider,Tariff,HandSet,ConnectionStatus,Note,SalePersonDealerManager", "ConnectionDate")
        tblSearch.Rows.Add(55, "CON-55", "07700900123", "Phones Ltd", "EE", "Tariff 24m", "", "Connected", "", "", New Date(2026, 5, 1))
        ' The detail loaded for connection 55 names dealer 55 and definition 7, which is among the
        ' cached definitions, so the registration's combo can select it.
        Table(dsServer, "tblConnection", "ConnectionID,DealerID,ConnectionDefinitionID", , "DealerName,PhoneNumber", "ConnectionDate").Rows.Add(55, 55, 7, "Phones Ltd", "07700900123", New Date(2026, 5, 1))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            CacheForConnections()
            Using oMain As New Form With {.Name = "frmMain"}, frm As New callarel.frmDealerConnectionRegistrationManually()
                frm.CalritroOwner = oMain
                frm.Show()
                Application.DoEvents()
                ' As the registration's Open button opens the search.
                Using frmSearch As New callarel.frmConnectionSearch()
                    ' The registration is the search's owner, so Select hands the picked
                    ' connection back to it.
                    frmSearch.SalestarOwner = frm
                    frmSearch.Show()
                    Application.DoEvents()
                    Control(Of TextBox)(frmSearch, "txtPhoneNO").Text = "07700900123"
                    Control(Of Button)(frmSearch, "btnSearch").PerformClick()
                    Application.DoEvents()
                    Assert.Contains("DealerConnectionSearchWithEmployee ", oLog.ToString())
                    ' The first log line naming the search call must hold the phone number typed.
                    Assert.Contains("PhoneNumber=07700900123", oLog.ToString().Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains("DealerConnectionSearchWithEmployee")))
                    Dim dgResult As DataGridView = Control(Of DataGridView)(frmSearch, "dgResult")
                    Assert.Equal(1, dgResult.Rows.Count)
                    Control(Of Button)(frmSearch, "btnSelect").PerformClick()
                    Application.DoEvents()
                End Using
                ' Leaving the inner Using disposed the search; by then the pick must have made the
                ' registration ask for connection 55's detail and fill number, dealer and
                ' definition.
                Assert.Contains("ListConnectionDetail ConnectionID=55", oLog.ToString())
                Assert.Equal("07700900123", Control(Of TextBox)(frm, "txtPhoneNumber").Text)
                Assert.Equal("Phones Ltd", Control(Of TextBox)(frm, "txtDealer").Text)
                Assert.Equal(7, CInt(Control(Of ComboBox)(frm, "cmbConnectionDefinition").SelectedValue))
            End Using
        Finally
            cSession.dsCache = Nothing
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub CreditResults_ListsTheChecksAndOffersTheSaleOnlyForThoseNotDeclined()
        Dim dsServer As New DataSet("Server")
        ' One check per status, each row of fifteen values in Table's order: five integers,
        ' bConnectedAndRefered, eight texts and the date.
        Dim tblResults As DataTable = Table(dsServer, "tblCreditResults", "NetworkIntegCreditCheckID,CreditCheckStatusID,CustomerID,SaleOrderID,NoOfDaysFromCredit", "bConnectedAndRefered", "Site,CustomerName,CustomerMobile,ConnectionType,ApplicationNumber,CreditCheckStatus,ConnectionStatus,SaleOrderRef", "Date")
        ' The status IDs come from the enum rather than as written numbers, so the rows follow
        ' whatever values it holds.
        tblResults.Rows.Add(1, CInt(wsNetworkIntegration.NetworkConnectionStatus.Referred), 40, 0, 2, False, "Head Office", "Ann Smith", "07700900001", "New", "APP-1", "Referred", "No", "", Date.Today)
        tblResults.Rows.Add(2, CInt(wsNetworkIntegration.NetworkConnectionStatus.Declined), 41, 0, 1, False, "Head Office", "Bob Jones", "07700900002", "New", "APP-2", "Declined", "No", "", Date.Today)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.SiteList = New DataSet
            Table(cSession.SiteList, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
            ' As the main window's Credit Results button opens it: today's checks of the
            ' signed-in site.
            Using frm As New callarel.frmCreditResults()
                frm.Show()
                Application.DoEvents()
                Dim sCall As String = oLog.ToString().Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains(" ListCreditResults "))
                ' The list call must send the signed-in site, 1.
                Assert.Contains(" Site=1 ", sCall)
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvDetails")
                Assert.Equal(2, dgv.Rows.Count)
                ' A referred check is tinted; only a check not declined leads on to a sale.
                Assert.Equal(System.Drawing.Color.FromArgb(255, 255, 195).ToArgb(), dgv.Rows(0).DefaultCellStyle.BackColor.ToArgb())
                Assert.Equal("Go to Sale Order", dgv.Rows(0).Cells("btnEE").ToolTipText)
                ' The declined check's button cell has no tooltip: no sale is offered for it.
                Assert.Equal("", dgv.Rows(1).Cells("btnEE").ToolTipText)
                Assert.Empty(lstMessages)
            End Using
        Finally
            cSession.SiteList = Nothing
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A check without a status yet is listed with the others, and sorting the list keeps the
    ''' referred check tinted and the sale offered for every check not declined.
    ''' </summary>
    <Fact>
    Public Sub CreditResults_ACheckWithoutAStatusIsListedAndTheListSorts()
        Dim dsServer As New DataSet("Server")
        Dim tblResults As DataTable = Table(dsServer, "tblCreditResults", "NetworkIntegCreditCheckID,CreditCheckStatusID,CustomerID,SaleOrderID,NoOfDaysFromCredit", "bConnectedAndRefered", "Site,CustomerName,CustomerMobile,ConnectionType,ApplicationNumber,CreditCheckStatus,ConnectionStatus,SaleOrderRef", "Date")
        tblResults.Rows.Add(1, CInt(wsNetworkIntegration.NetworkConnectionStatus.Referred), 40, 0, 2, False, "Head Office", "Ann Smith", "07700900001", "New", "APP-1", "Referred", "No", "", Date.Today)
        ' The second check has a null status ID and empty status text.
        tblResults.Rows.Add(2, DBNull.Value, 41, 0, 1, False, "Head Office", "Bob Jones", "07700900002", "New", "APP-2", "", "No", "", Date.Today)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.SiteList = New DataSet
            Table(cSession.SiteList, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
            Using frm As New callarel.frmCreditResults()
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvDetails")
                Assert.Equal(2, dgv.Rows.Count)
                ' Sorting by check ID descending puts check 2 on top, so the referred check 1 is
                ' now row 1; the tint and tooltips must follow the rows, not their former
                ' positions.
                dgv.Sort(dgv.Columns("NetworkIntegCreditCheckID"), System.ComponentModel.ListSortDirection.Descending)
                Application.DoEvents()
                Assert.Equal({2, 1}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells("NetworkIntegCreditCheckID").Value)).ToArray())
                Assert.Equal(System.Drawing.Color.FromArgb(255, 255, 195).ToArgb(), dgv.Rows(1).DefaultCellStyle.BackColor.ToArgb())
                ' The check without a status counts as not declined, so both rows offer the sale.
                Assert.Equal({"Go to Sale Order", "Go to Sale Order"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("btnEE").ToolTipText).ToArray())
                Assert.Empty(lstMessages)
            End Using
        Finally
            cSession.SiteList = Nothing
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' Tariff change, as the connection's component screen opens it for the connection's tariff
    ''' (frmAddRemoveConnectionComponent.SendForExchange): the current tariff is shown; the tariff
    ''' the product search hands back is refused when it is the same one or of another product
    ''' class, and shown as the new tariff when it fits; Exchange without a new tariff is refused.
    ''' </summary>
    <Fact>
    Public Sub TariffChange_RefusesTheSameTariffOrAnotherClassAndShowsAFittingOne()
        ' No server here: the screen is given its products and current tariff directly. Products
        ' 700 and 701 share class 20; 800 is of class 30.
        cSession.dsCache = New DataSet
        Dim tblProduct As DataTable = Table(cSession.dsCache, "tblProduct", "ProductID,ProductTypeID,ProductClassID", , "Name")
        tblProduct.Rows.Add(700, 2, 20, "Red 24m")
        tblProduct.Rows.Add(701, 2, 20, "Red 12m")
        tblProduct.Rows.Add(800, 2, 30, "Home broadband")
        Dim tblComponent As New DataTable("tblConnectionComponent")
        tblComponent.Columns.Add("ConnectionComponentID", GetType(Integer))
        tblComponent.Columns.Add("ProductID", GetType(Integer))
        tblComponent.Columns.Add("ComponentName", GetType(String))
        ' The current tariff is component 5 on product 700, named Red 24m.
        Dim drTariff As DataRow = tblComponent.Rows.Add(5, 700, "Red 24m")
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using frm As New callarel.frmTariffChange
                frm.drReturnItems = New DataRow() {drTariff}
                frm.dtProduct = tblProduct
                frm.ConnectionDefinition = 0
                frm.NetworkID = 21
                frm.Show()
                Application.DoEvents()
                Assert.Equal("Red 24m", Control(Of TextBox)(frm, "txtCurrentTariff").Text)

                ' Handing back 700, the current tariff, is refused with a message and leaves
                ' iSelectedProductIDs Nothing; 800 of class 30 is refused the same way.
                frm.SelectedProductIDsForExchange = New Integer() {700}
                Assert.Null(frm.iSelectedProductIDs)
                frm.SelectedProductIDsForExchange = New Integer() {800}
                Assert.Null(frm.iSelectedProductIDs)
                Assert.Equal("", Control(Of TextBox)(frm, "txtNewTariff").Text)
                ' No new tariff has been accepted yet, so Exchange is refused too; the three
                ' messages come in the order of the three refusals.
                Control(Of Button)(frm, "btnExchange").PerformClick()
                Assert.Equal({"Selected tariff and existing tariff should be different.",
                              "Selected item does not match with the product class of the original item." & vbCrLf & "Please select another item for exchange.",
                              "Please select a product to exchange."}, lstMessages.ToArray())

                ' 701 differs from 700 and shares its class 20, so it is taken, shown as the new
                ' tariff, and raises no fourth message.
                frm.SelectedProductIDsForExchange = New Integer() {701}
                Assert.Equal({701}, frm.iSelectedProductIDs)
                Assert.Equal("Red 12m", Control(Of TextBox)(frm, "txtNewTariff").Text)
                Assert.Equal(3, lstMessages.Count)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            cSession.dsCache = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The B2B connecting screen as the manager view's pending connections open it
    ''' (frmManager.22/23: New frmB2BConnecting(sale order, reference, customer), shown modal): the
    ''' order's pending connections in a tree; a porting line without its PAC is kept back when the
    ''' user answers No, a line chosen to connect is sent connected today and the screen answers OK.
    ''' </summary>
    <Fact>
    Public Sub B2BConnecting_KeepsBackAPortWithoutPacAndSendsTheChosenConnectionConnected()
        ' Both call names the connecting screen loads the order with go on every sale table.
        Const SALE_TABLES As String = "SaleOrderDataListForB2BConnecting,SaleOrderDataList"
        Dim dsServer As New DataSet("Server")
        Dim tblConnection As DataTable = Table(dsServer, "tblConnection", "ConnectionID,SaleOrderID,NetworkID,ConnectionStatusID,ConnectionDefinitionID,CustomerID,ConnectionTypeID,UpdatedEmployeeID", "bActive",
                                               "ConnectionStatus,TariffName,PhoneNumber,UserName,PACNumber,Reference,AlternativeReference,HandsetName,SimCardName,ExistingPhoneNumberForPort", "ActivatedDate,DisconnectedDate,RegisteredDate,RenewalDate,PACExpiryDate")
        ' Two pending lines (status 2) of order 900 on definition 40: 501 for Ann, and 502 for
        ' Bob, whose existing number to port is set while its PAC is empty.
        tblConnection.Rows.Add(501, 900, 21, 2, 40, 77, 1, 1, False, "", "EE 24m", "07700900001", "Ann", "", "", "", "Phone X", "", "")
        tblConnection.Rows.Add(502, 900, 21, 2, 40, 77, 1, 1, False, "", "EE 24m", "07700900002", "Bob", "", "", "", "Phone X", "", "07700900555")
        Dim tblComponent As DataTable = Table(dsServer, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ProductID,ProductTypeID,SaleOrderDetailID,TrackableItemID,UpdatedEmployeeID", , "TrackableInfo", "ActivatedDate")
        ' Each line has a tariff component on product 700 and a handset component on 600 with a
        ' trackable item; the components point at sale order details 11 to 14.
        tblComponent.Rows.Add(1, 501, 700, 2, 11, 0, 1, "")
        tblComponent.Rows.Add(2, 501, 600, 1, 12, 3001, 1, "350000000000001")
        tblComponent.Rows.Add(3, 502, 700, 2, 13, 0, 1, "")
        tblComponent.Rows.Add(4, 502, 600, 1, 14, 3002, 1, "350000000000002")
        Table(dsServer, "tblConnectionComponentCommission", "ConnectionComponentCommissionID,ConnectionComponentID,ProductCategoryCommissionElementID", , , "CommissionDueDate")
        Table(dsServer, "tblSaleOrder", "SaleOrderID,SiteID,PacNumberReceivedID,ConnectionCompletedID,UpdatedEmployeeID").Rows.Add(900, 1, 0, 0, 1)
        Dim tblDetail As DataTable = Table(dsServer, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID")
        ' Details 11 to 14: odd IDs take product 700 and even ones 600, matching the components,
        ' so 11 and 13 are tariffs and 12 and 14 handsets.
        For Each iDetail As Integer In {11, 12, 13, 14}
            tblDetail.Rows.Add(iDetail, 900, If(iDetail Mod 2 = 1, 700, 600))
        Next
        Table(dsServer, "tblSaleOrderItem", "SaleOrderItemID,SaleOrderDetailID")
        Table(dsServer, "tblDespatch", "DespatchID")
        Table(dsServer, "tblDespatchDetail", "DespatchDetailID")
        ' The loop runs before tblNetwork is built, so the network table is the only one left
        ' untagged.
        For Each tbl As DataTable In dsServer.Tables
            tbl.ExtendedProperties("Methods") = SALE_TABLES
        Next
        ' As the server's network list: no key, since the screen adds its "All" row before giving it an ID.
        Dim tblNetwork As DataTable = Table(dsServer, "tblNetwork", "NetworkID", , "Name")
        tblNetwork.PrimaryKey = Nothing
        tblNetwork.Columns("NetworkID").AllowDBNull = True
        tblNetwork.Rows.Add(21, "EE")
        tblNetwork.Rows.Add(3, "O2")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Every question is answered No, which is what keeps the porting line back.
        Dim oAnswer As Timer = AnswerMessages(lstMessages, DialogResult.No)
        ' The previous cache is kept and put back in Finally, since this test replaces
        ' cSession.dsCache.
        Dim dsCacheBefore As DataSet = cSession.dsCache
        ' The cached products and connection definitions sign-in loads: a 24-month EE contract.
        cSession.dsCache = New DataSet
        ' Product 700 is of class 20, whose connection duration of 24 sets the renewal 24 months
        ' after activation, as asserted below.
        Table(cSession.dsCache, "tblProduct", "ProductID,ProductClassID").Rows.Add(700, 20)
        cSession.dsCache.Tables("tblProduct").Rows.Add(600, 10)
        Table(cSession.dsCache, "tblProductClass", "ProductClassID,ConnectionDuration").Rows.Add(20, 24)
        Table(cSession.dsCache, "tblConnectionDefinition", "ConnectionDefinitionID,NetworkID", "bPrePay,bNonMobileConnection,bConnectionRefFormatMandatory,bAlternateRefFormatMandatory").Rows.Add(40, 21, False, False, False, False)
        Table(cSession.dsCache, "tblConnectionDefinitionComponent", "ConnectionDefinitionComponentID,ConnectionDefinitionID,ProductTypeID,MultiplicityID")
        Table(cSession.dsCache, "tblConnectionDefinitionComponentProductClass", "ConnectionDefinitionComponentProductClassID,ConnectionDefinitionID,ProductClassID")
        Dim lstHeaders As New List(Of String)
        ' Starts True, so the False asserted later can only come from reading tsConnect after the
        ' porting line was tried.
        Dim bConnectEnabled As Boolean = True
        ' ShowDialog blocks the test until the dialog closes, so this timer's handler, run inside
        ' the dialog's message loop, drives the screen; it stops itself on the first tick that
        ' finds the dialog visible, so the steps run once.
        Dim oDrive As New Timer With {.Interval = 150}
        AddHandler oDrive.Tick, Sub()
                                    Dim frmOpen As callarel.frmB2BConnecting = Application.OpenForms.OfType(Of callarel.frmB2BConnecting).FirstOrDefault(Function(f) f.Visible)
                                    If frmOpen Is Nothing Then Exit Sub
                                    oDrive.Stop()
                                    Dim tv As TreeView = Control(Of TreeView)(frmOpen, "tvMap")
                                    Dim tsConnect As ToolStripSplitButton = CType(Control(Of ToolStrip)(frmOpen, "ToolStrip1").Items("tsConnect"), ToolStripSplitButton)
                                    Dim cms As ContextMenuStrip = tv.ContextMenuStrip
                                    ' A right click on a connection's heading, then its menu's "To connect".
                                    Dim ToConnect = Sub(oNode As TreeNode)
                                                        ' The protected OnNodeMouseClick is invoked through
                                                        ' reflection with a right click on the node, giving
                                                        ' the screen the node its context menu then acts on.
                                                        GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tv, {New TreeNodeMouseClickEventArgs(oNode, MouseButtons.Right, 1, 0, 0)})
                                                        cms.Items("tsmiHeaderToConnect").PerformClick()
                                                    End Sub
                                    ToConnect(tv.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.Contains("07700900002")))
                                    bConnectEnabled = tsConnect.Enabled
                                    ToConnect(tv.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.Contains("07700900001")))
                                    ' The headers are recorded before Connect, while the tree
                                    ' still shows which line was marked.
                                    lstHeaders.AddRange(tv.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                                    ' PerformButtonClick presses the split button's own part
                                    ' rather than an item of its drop-down; the dialog must then
                                    ' close with OK.
                                    tsConnect.PerformButtonClick()
                                End Sub
        Try
            SignedIn(iPort)
            Using oManager As New callarel.frmManager(), frm As New callarel.frmB2BConnecting(900, "SO900", "Acme Ltd")
                frm.CalritroOwner = oManager
                frm.StartPosition = FormStartPosition.CenterScreen
                oDrive.Start()
                Assert.Equal(DialogResult.OK, frm.ShowDialog())
            End Using
            ' The porting line without its PAC was asked about and kept back.
            Assert.Contains(lstMessages, Function(m) m.Contains("Do you want to select the record to connect?"))
            Assert.False(bConnectEnabled)
            ' Sorted so the test does not rely on the tree's order; only 501 carries the "Selected
            ' to connect." suffix.
            Assert.Equal({"EE 24m/07700900001/Ann/Selected to connect.", "EE 24m/07700900002/Bob"}, lstHeaders.OrderBy(Function(h) h).ToArray())
            Assert.Contains(" SaleOrderSaveByte ", oLog.ToString())
            ' What the server holds now: the chosen line connected today on a 24-month term, the other still pending.
            Dim dsHeld As DataSet = Common.oWS.SaleOrderDataList(900, "D1")
            Dim drConnected As DataRow = dsHeld.Tables("tblConnection").Select("ConnectionID=501")(0)
            Assert.Equal(3, CInt(drConnected("ConnectionStatusID")))
            Assert.Equal(Date.Today, CDate(drConnected("ActivatedDate")).Date)
            Assert.Equal(Date.Today.AddMonths(24), CDate(drConnected("RenewalDate")))
            Assert.Equal(2, CInt(dsHeld.Tables("tblConnection").Select("ConnectionID=502")(0)("ConnectionStatusID")))
            ' One of two lines connected: the order's connection is partly completed (SaleOrderCommonStatus 3).
            Assert.Equal(3, CInt(dsHeld.Tables("tblSaleOrder").Rows(0)("ConnectionCompletedID")))
        Finally
            ' Stopped here too, for the case where ShowDialog threw before the handler stopped the
            ' timer.
            oDrive.Stop()
            oAnswer.Dispose()
            cSession.dsCache = dsCacheBefore
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The same screen on one EE 24-month line per number given (each with its agreement reference,
    ''' which the definition asks for when bRefMandatory): the first line is chosen to connect, then
    ''' Connect All runs with every question answered No. Gives the note the screen shows (Nothing
    ''' when none) and the server's connections afterwards.
    ''' </summary>
    Private Shared Function ConnectAllOnB2BConnecting(ByVal asPhones() As String, ByVal asReferences() As String, ByVal bRefMandatory As Boolean, ByRef sNote As String) As DataTable
        Const SALE_TABLES As String = "SaleOrderDataListForB2BConnecting,SaleOrderDataList"
        Dim dsServer As New DataSet("Server")
        Dim tblConnection As DataTable = Table(dsServer, "tblConnection", "ConnectionID,SaleOrderID,NetworkID,ConnectionStatusID,ConnectionDefinitionID,CustomerID,ConnectionTypeID,UpdatedEmployeeID", "bActive",
                                               "ConnectionStatus,TariffName,PhoneNumber,UserName,PACNumber,Reference,AlternativeReference,HandsetName,SimCardName,ExistingPhoneNumberForPort", "ActivatedDate,DisconnectedDate,RegisteredDate,RenewalDate,PACExpiryDate")
        Dim tblComponent As DataTable = Table(dsServer, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ProductID,ProductTypeID,SaleOrderDetailID,TrackableItemID,UpdatedEmployeeID", , "TrackableInfo", "ActivatedDate")
        Dim tblDetail As DataTable = Table(dsServer, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID")
        For i As Integer = 0 To asPhones.Length - 1
            tblConnection.Rows.Add(501 + i, 900, 21, 2, 40, 77, 1, 1, False, "", "EE 24m", asPhones(i), "Ann", "", asReferences(i), "", "Phone X", "", "")
            tblComponent.Rows.Add(1 + i, 501 + i, 700, 2, 11 + i, 0, 1, "")
            tblDetail.Rows.Add(11 + i, 900, 700)
        Next
        Table(dsServer, "tblConnectionComponentCommission", "ConnectionComponentCommissionID,ConnectionComponentID,ProductCategoryCommissionElementID", , , "CommissionDueDate")
        Table(dsServer, "tblSaleOrder", "SaleOrderID,SiteID,PacNumberReceivedID,ConnectionCompletedID,UpdatedEmployeeID").Rows.Add(900, 1, 0, 0, 1)
        Table(dsServer, "tblSaleOrderItem", "SaleOrderItemID,SaleOrderDetailID")
        Table(dsServer, "tblDespatch", "DespatchID")
        Table(dsServer, "tblDespatchDetail", "DespatchDetailID")
        For Each tbl As DataTable In dsServer.Tables
            tbl.ExtendedProperties("Methods") = SALE_TABLES
        Next
        Dim tblNetwork As DataTable = Table(dsServer, "tblNetwork", "NetworkID", , "Name")
        tblNetwork.PrimaryKey = Nothing
        tblNetwork.Columns("NetworkID").AllowDBNull = True
        tblNetwork.Rows.Add(21, "EE")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        ' Answers No to every question; the messages are not kept.
        Dim oAnswer As Timer = AnswerMessages(New List(Of String), DialogResult.No)
        Dim sNoteShown As String = Nothing
        ' The note viewer's text is copied out and the viewer closed, so its Note reaches the
        ' caller through sNote; sNote stays Nothing when the viewer never opens.
        Dim oNote As Timer = WhenOpen("frmNoteViewer", Sub(f)
                                                           sNoteShown = CType(f, frmNoteViewer).Note
                                                           f.Close()
                                                       End Sub)
        Dim dsCacheBefore As DataSet = cSession.dsCache
        cSession.dsCache = New DataSet
        Table(cSession.dsCache, "tblProduct", "ProductID,ProductClassID").Rows.Add(700, 20)
        Table(cSession.dsCache, "tblProductClass", "ProductClassID,ConnectionDuration").Rows.Add(20, 24)
        ' bRefMandatory goes into bConnectionRefFormatMandatory, the third of the four flags.
        Table(cSession.dsCache, "tblConnectionDefinition", "ConnectionDefinitionID,NetworkID", "bPrePay,bNonMobileConnection,bConnectionRefFormatMandatory,bAlternateRefFormatMandatory").Rows.Add(40, 21, False, False, bRefMandatory, False)
        Table(cSession.dsCache, "tblConnectionDefinitionComponent", "ConnectionDefinitionComponentID,ConnectionDefinitionID,ProductTypeID,MultiplicityID")
        Table(cSession.dsCache, "tblConnectionDefinitionComponentProductClass", "ConnectionDefinitionComponentProductClassID,ConnectionDefinitionID,ProductClassID")
        Dim oDrive As New Timer With {.Interval = 150}
        AddHandler oDrive.Tick, Sub()
                                    Dim frmOpen As callarel.frmB2BConnecting = Application.OpenForms.OfType(Of callarel.frmB2BConnecting).FirstOrDefault(Function(f) f.Visible)
                                    If frmOpen Is Nothing Then Exit Sub
                                    oDrive.Stop()
                                    Dim tv As TreeView = Control(Of TreeView)(frmOpen, "tvMap")
                                    Dim tsConnect As ToolStripSplitButton = CType(Control(Of ToolStrip)(frmOpen, "ToolStrip1").Items("tsConnect"), ToolStripSplitButton)
                                    ' The first number is trimmed before matching node text, so a
                                    ' number given with trailing spaces still finds its node.
                                    GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tv, {New TreeNodeMouseClickEventArgs(tv.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.Contains(asPhones(0).Trim())), MouseButtons.Right, 1, 0, 0)})
                                    tv.ContextMenuStrip.Items("tsmiHeaderToConnect").PerformClick()
                                    tsConnect.DropDownItems("tsConnectAll").PerformClick()
                                    If frmOpen.Visible Then frmOpen.Close()
                                End Sub
        Try
            SignedIn(iPort)
            Using oManager As New callarel.frmManager(), frm As New callarel.frmB2BConnecting(900, "SO900", "Acme Ltd")
                frm.CalritroOwner = oManager
                frm.StartPosition = FormStartPosition.CenterScreen
                oDrive.Start()
                frm.ShowDialog()
            End Using
            ' The note and the server's connections are handed back after the dialog, whatever its
            ' result.
            sNote = sNoteShown
            Return Common.oWS.SaleOrderDataList(900, "D1").Tables("tblConnection")
        Finally
            oDrive.Stop()
            oNote.Dispose()
            oAnswer.Dispose()
            cSession.dsCache = dsCacheBefore
            StopServer(oServer, sDataFile)
        End Try
    End Function

    ''' <summary>
    ''' Connect All on a line whose mandatory agreement reference is missing: answering No to the
    ''' override keeps it back (listed as failing), while the chosen line is connected.
    ''' </summary>
    <Fact>
    Public Sub B2BConnecting_ConnectAllKeepsBackALineWithoutItsMandatoryReferenceWhenTheOverrideIsRefused()
        Dim sNote As String = Nothing
        Dim tblHeld As DataTable = ConnectAllOnB2BConnecting({"07700900001", "07700900002"}, {"AG-1", ""}, True, sNote)
        Assert.Equal(3, CInt(tblHeld.Select("ConnectionID=501")(0)("ConnectionStatusID")))
        Assert.Equal(2, CInt(tblHeld.Select("ConnectionID=502")(0)("ConnectionStatusID")))
        Assert.Contains("07700900002 - Agreement reference is mandatory for this connection", sNote)
    End Sub

    ''' <summary>
    ''' Connect All on two lines whose numbers differ only by a trailing space: the number is
    ''' reported as a duplicate and neither line is connected.
    ''' </summary>
    <Fact>
    Public Sub B2BConnecting_ConnectAllRefusesANumberRepeatedWithATrailingSpace()
        Dim sNote As String = Nothing
        ' The second number differs only by a trailing space; both lines stay at 2, read sorted by
        ' ConnectionID so the array order is fixed.
        Dim tblHeld As DataTable = ConnectAllOnB2BConnecting({"07700900001", "07700900001 "}, {"", ""}, False, sNote)
        Assert.Contains("Duplicate phone number found. 07700900001 failed to connect.", sNote)
        Assert.Equal({2, 2}, tblHeld.Select("", "ConnectionID").Select(Function(r) CInt(r("ConnectionStatusID"))).ToArray())
    End Sub

    ''' <summary>Fulfilment sales (the main window's Ful Fil Sales) opens on a new import for the signed-in user, its file picker behind Show Advanced.</summary>
    <Fact>
    Public Sub FulfilmentSales_OpensOnANewImportForTheSignedInUser()
        ' ReadData loads data.xml from the server assembly's folder, and StartServer writes that
        ' same data set back out for the server.
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' Minimal caches: one table each, holding only a key column.
            cSession.dsSaleEmptyCache = New DataSet
            Table(cSession.dsSaleEmptyCache, "tblSaleOrderDetail", "SaleOrderDetailID")
            Table(cSession.dsSaleEmptyCache, "tblInventoryAudit", "InventoryAuditID")
            cSession.dsCache = New DataSet
            Table(cSession.dsCache, "tblInventory", "InventoryID")
            Using frm As New callarel.frmFulfilmentSales
                frm.Show()
                Application.DoEvents()
                ' tstSalePerson is read through a non-public property by reflection; it must show
                ' the signed-in user name.
                Dim tstSalePerson As ToolStripTextBox = CType(GetType(callarel.frmFulfilmentSales).GetProperty("tstSalePerson", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm, Nothing), ToolStripTextBox)
                Assert.Equal("Administrator", tstSalePerson.Text)
                Assert.Contains("FulFilmentList ", oLog.ToString())
                Assert.False(Control(Of Button)(frm, "btnPayment").Enabled)
                Dim lnkShowHide As LinkLabel = Control(Of LinkLabel)(frm, "lnkShowHide")
                Assert.False(Control(Of TextBox)(frm, "txtFilePath").Visible)
                ' The link's handler is called directly with a click on its first link, which must
                ' reveal the file path box.
                GetType(callarel.frmFulfilmentSales).GetMethod("lnkShowHide_LinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {lnkShowHide, New LinkLabelLinkClickedEventArgs(lnkShowHide.Links(0))})
                Assert.True(Control(Of TextBox)(frm, "txtFilePath").Visible)
                frm.Close()
            End Using
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
            cSession.dsSaleEmptyCache = Nothing
            cSession.dsCache = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>Handset/tariff restriction on the shipped data: Network Two's tariff class, clicked, lists its handset category, which ticked is saved.</summary>
    <Fact>
    Public Sub HandsetTariffRestriction_ListsTheNetworksTariffClassesAndSavesTheTickedHandsetCategory()
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New Calritro.View.Stock.frmHansetTariffRestriction
                frm.Show()
                Application.DoEvents()
                ' Network 2 of the shipped data; its first tariff class must be named Tariffs.
                Control(Of ComboBox)(frm, "cmbNetwork").SelectedValue = 2
                Dim dgvTariffClass As DataGridView = Control(Of DataGridView)(frm, "dgvTariffClass")
                Assert.Equal("Tariffs", CStr(dgvTariffClass.Rows(0).Cells("ProductClassName").Value))
                ' The grid's CellClick handler is invoked for cell (0, 0) to load that class's
                ' handset categories.
                GetType(Calritro.View.Stock.frmHansetTariffRestriction).GetMethod("dgvTariffClass_CellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {dgvTariffClass, New DataGridViewCellEventArgs(0, 0)})
                Dim dgvHandsetCategory As DataGridView = Control(Of DataGridView)(frm, "dgvHandsetCategory")
                Assert.Equal("Mobile Phones", CStr(dgvHandsetCategory.Rows(0).Cells("ProductCategoryName").Value))
                dgvHandsetCategory.Rows(0).Cells("bActive").Value = True
                Control(Of Button)(frm, "btnSave").PerformClick()
                frm.Close()
            End Using
            Assert.Contains("ProductClassProductCategorySave AllProductCategory=DataSet[tblProductClassProductCategory(1)]", oLog.ToString())
            Assert.Equal({"Saved Successfully"}, lstMessages.ToArray())
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>Handset/tariff restriction: a second save sends the clicked class's categories once, not again beside those of the first save.</summary>
    <Fact>
    Public Sub HandsetTariffRestriction_ASecondSaveSendsTheCategoriesOnce()
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New Calritro.View.Stock.frmHansetTariffRestriction
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbNetwork").SelectedValue = 2
                Dim dgvTariffClass As DataGridView = Control(Of DataGridView)(frm, "dgvTariffClass")
                GetType(Calritro.View.Stock.frmHansetTariffRestriction).GetMethod("dgvTariffClass_CellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {dgvTariffClass, New DataGridViewCellEventArgs(0, 0)})
                ' Two saves in a row with nothing changed between them: each must send the one
                ' category row and show its own success message.
                Control(Of Button)(frm, "btnSave").PerformClick()
                Control(Of Button)(frm, "btnSave").PerformClick()
                frm.Close()
            End Using
            ' The log lines naming the save call, one per save.
            Dim sSaves() As String = oLog.ToString().Split({vbLf}, StringSplitOptions.None).Where(Function(l) l.Contains("ProductClassProductCategorySave ")).ToArray()
            Assert.Equal(2, sSaves.Length)
            Assert.All(sSaves, Sub(l) Assert.Contains("AllProductCategory=DataSet[tblProductClassProductCategory(1)]", l))
            Assert.Equal({"Saved Successfully", "Saved Successfully"}, lstMessages.ToArray())
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>Connection view on the shipped data: the search lists the connection, and the ticked one opens in the view with its sale order.</summary>
    <Fact>
    Public Sub ConnectionView_OpensTheTickedConnectionOfTheSearch()
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmConnectionViewSearch
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Dim dgResult As DataGridView = Control(Of DataGridView)(frm, "dgResult")
                ' The first result is ticked through its DataView row rather than the grid cell,
                ' and made current before Select.
                CType(dgResult.DataSource, DataView)(0).Row("bSelect") = True
                dgResult.CurrentCell = dgResult.Rows(0).Cells(0)
                Control(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                ' Single both finds the opened view and requires exactly one to be open.
                Dim oView As Form = Application.OpenForms.OfType(Of callarel.frmConnectionView).Single()
                Assert.Contains("ConnectionViewList iConnectionID=45 ", oLog.ToString())
                Assert.Contains(Descendants(oView).OfType(Of LinkLabel), Function(l) l.Text = "SO45")
                oView.Close()
                frm.Close()
            End Using
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>The connection view of a connection without a channel: its details and components are shown.</summary>
    <Fact>
    Public Sub ConnectionView_ShowsTheComponentsOfAConnectionWithoutAChannel()
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        ' Connection 45 gets a null channel ID and name before the data goes to the server.
        For Each dr As DataRow In dsServer.Tables("tblConnection").Select("ConnectionID = 45")
            dr("ChannelID") = DBNull.Value
            dr("ChannelName") = DBNull.Value
        Next
        ' AcceptChanges commits the edits as the rows' current, unchanged values.
        dsServer.AcceptChanges()
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oView As New callarel.frmConnectionView With {.ConnectionIDs = {45}}
                oView.Show()
                Application.DoEvents()
                ' The channel must show empty while the tariff name is still shown.
                Assert.Equal({"", "Standard 24m tariff"}, {Member(Of TextBox)(oView, "txtChannel").Text, Member(Of TextBox)(oView, "txtTariff").Text})
                oView.Close()
            End Using
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>Add/remove components from the connection view on the shipped data: Modify opens the screen on the view's connection, and a service of its definition ticked is saved with it.</summary>
    <Fact>
    Public Sub ConnectionView_ModifyOpensTheConnectionsComponentsAndSavesAnAddedService()
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages), oComponents As Timer = Nothing
        ' The sale cache as SaleInitialDataByteList gives it.
        cSession.dsCache = New DataSet
        ' Merge copies each server table, schema and rows, into the cache, so the screens read the
        ' same products and definitions as the server holds.
        For Each sTable As String In {"tblProduct", "tblProductClass", "tblConnectionDefinition", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
            cSession.dsCache.Merge(dsServer.Tables(sTable))
        Next
        Try
            SignedIn(iPort)
            ' The Administrator's connection extension right, which Modify takes.
            cSession.EmployeeFunction.Tables("tblEmployeeFunction").Rows.Add(1192, False)
            Dim sTariff As String = Nothing
            ' When the components screen opens, its tariff text is kept, the first service ticked
            ' and Save pressed.
            oComponents = WhenOpen("frmAddRemoveConnectionComponent", Sub(frm)
                                                                           sTariff = Control(Of TextBox)(frm, "txtTariff").Text
                                                                           Control(Of CheckedListBox)(frm, "chkServices").SetItemChecked(0, True)
                                                                           Control(Of Button)(frm, "btnSave").PerformClick()
                                                                       End Sub)
            Using oView As New callarel.frmConnectionView With {.ConnectionIDs = {45}}
                oView.Show()
                Application.DoEvents()
                Descendants(oView).OfType(Of Button).Single(Function(b) b.Text = "Modify").PerformClick()
                ' Modify's work ends in the components screen, so the test pumps messages for up
                ' to 10 seconds until the save call shows in the log.
                Dim dtUntil As Date = Now.AddSeconds(10)
                Do While Not oLog.ToString().Contains(" SaveConnectionOnly ") AndAlso Now < dtUntil
                    Application.DoEvents()
                Loop
                oView.Close()
            End Using
            Assert.Equal("Standard 24m tariff", sTariff)
            ' One connection row and one component row, the added service.
            Assert.Contains("SaveConnectionOnly ds=DataSet[tblConnection(1),tblConnectionComponent(1)]", oLog.ToString())
            Assert.Equal({"Saved successfully."}, lstMessages.ToArray())
        Finally
            cSession.dsCache = Nothing
            ' The ?. skips Dispose when the timer was never created, as when SignedIn throws.
            oComponents?.Dispose()
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' Modify on a connection whose definition names no add-on product classes: the components
    ''' screen opens with no error and offers no tariff options or services.
    ''' </summary>
    <Fact>
    Public Sub ConnectionView_ModifyOfAConnectionWhoseDefinitionHasNoAddOnClassesOffersNone()
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        ' Every add-on class link of definition 1 is deleted; AcceptChanges then removes the
        ' deleted rows from the table before it is written out and merged into the cache.
        For Each dr As DataRow In dsServer.Tables("tblConnectionDefinitionComponentProductClass").Select("ConnectionDefinitionID = 1")
            dr.Delete()
        Next
        dsServer.AcceptChanges()
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages), oComponents As Timer = Nothing
        cSession.dsCache = New DataSet
        For Each sTable As String In {"tblProduct", "tblProductClass", "tblConnectionDefinition", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
            cSession.dsCache.Merge(dsServer.Tables(sTable))
        Next
        Try
            SignedIn(iPort)
            cSession.EmployeeFunction.Tables("tblEmployeeFunction").Rows.Add(1192, False)
            ' -1 marks "not counted yet" for the wait loop below, since a real count is never
            ' negative.
            Dim iOffered As Integer = -1
            oComponents = WhenOpen("frmAddRemoveConnectionComponent", Sub(frm)
                                                                           ' The callback throws while txtTariff is still
                                                                           ' empty, so counting only happens once the screen
                                                                           ' has filled its fields.
                                                                           If Control(Of TextBox)(frm, "txtTariff").Text = "" Then Throw New InvalidOperationException("not filled yet")
                                                                           ' Tariff options and services are counted together;
                                                                           ' 0 means neither list offers anything.
                                                                           iOffered = Control(Of CheckedListBox)(frm, "chkTariffOptions").Items.Count + Control(Of CheckedListBox)(frm, "chkServices").Items.Count
                                                                           frm.Close()
                                                                       End Sub)
            Using oView As New callarel.frmConnectionView With {.ConnectionIDs = {45}}
                oView.Show()
                Application.DoEvents()
                Descendants(oView).OfType(Of Button).Single(Function(b) b.Text = "Modify").PerformClick()
                Dim dtUntil As Date = Now.AddSeconds(10)
                Do While iOffered < 0 AndAlso Now < dtUntil
                    Application.DoEvents()
                Loop
                oView.Close()
            End Using
            Assert.Equal(0, iOffered)
            Assert.Empty(lstMessages)
        Finally
            cSession.dsCache = Nothing
            oComponents?.Dispose()
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' An exchange into a connection with a handset and a tariff whose combined price the server
    ''' does not list: the repricing tells the screen, which shows why, rather than ending unseen.
    ''' </summary>
    <Fact>
    Public Sub ConnectionComponents_AnExchangeWithoutAHandsetTariffPriceIsReported()
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        ' Clearing every handset and tariff price row leaves the server with none to list for the
        ' exchange.
        dsServer.Tables("tblHandsetTariffPriceCommissionCashBack").Rows.Clear()
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages), oComponents As Timer = Nothing
        cSession.dsCache = New DataSet
        For Each sTable As String In {"tblProduct", "tblProductClass", "tblConnectionDefinition", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
            cSession.dsCache.Merge(dsServer.Tables(sTable))
        Next
        Try
            SignedIn(iPort)
            cSession.EmployeeFunction.Tables("tblEmployeeFunction").Rows.Add(1192, False)
            ' The exchanged handset (48) and tariff (45), as the return hands them on.
            Dim dsExchange As New DataSet
            ' Exchange rows: components -1 and -2 on connection 45 for products 48 and 45, with
            ' CommissionProviderID 1 and ExistingComponentID 0; the other columns stay null.
            Dim dtExchange As DataTable = Table(dsExchange, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ProductID,CommissionProviderID,ExistingComponentID,Quantity,CreatedEmployeeID", "bActive,bManuallyAdded", , "ActivatedDate")
            dtExchange.Rows.Add(-1, 45, 48, 1, 0)
            dtExchange.Rows.Add(-2, 45, 45, 1, 0)
            Dim bDone As Boolean = False
            oComponents = WhenOpen("frmAddRemoveConnectionComponent", Sub(frm)
                                                                           If Control(Of TextBox)(frm, "txtTariff").Text = "" Then Throw New InvalidOperationException("not filled yet")
                                                                           ' SaleReturnNew is called on the open components
                                                                           ' screen; bDone is set only after it returns.
                                                                           CType(frm, callarel.frmAddRemoveConnectionComponent).SaleReturnNew(dsExchange)
                                                                           bDone = True
                                                                           frm.Close()
                                                                       End Sub)
            Using oView As New callarel.frmConnectionView With {.ConnectionIDs = {45}}
                oView.Show()
                Application.DoEvents()
                Descendants(oView).OfType(Of Button).Single(Function(b) b.Text = "Modify").PerformClick()
                Dim dtUntil As Date = Now.AddSeconds(10)
                Do While Not bDone AndAlso Now < dtUntil
                    Application.DoEvents()
                Loop
                oView.Close()
            End Using
            Assert.True(bDone)
            ' The price list must have been asked for, and exactly one message shown.
            Assert.Contains(" HandsetTariffPriceCommissionCashBackList ", oLog.ToString())
            Assert.Single(lstMessages)
        Finally
            cSession.dsCache = Nothing
            oComponents?.Dispose()
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>Import config's Add on the shipped data: the network's tariffs are offered as its unknown tariffs, and Add sends the network's setting.</summary>
    <Fact>
    Public Sub ConnectionImportConfig_AddOffersTheNetworksTariffsAndSendsTheSetting()
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frmConfig As New callarel.frmConnectionImportConfig, frm As New callarel.frmConnectionImportConfigEdit
                frmConfig.Show()
                frm.CalritroOwner = frmConfig
                ' setMode(Add) runs before Show, so the edit screen opens in Add mode with the
                ' import config as its owner.
                frm.setMode(callarel.frmConnectionImportConfigEdit.Mode.Add)
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cboNetwork").SelectedValue = 1
                Dim cboMain As ComboBox = Control(Of ComboBox)(frm, "cboUnknownContractMainTarif")
                ' Tariff 45 must be offered for network 1 and show its name.
                cboMain.SelectedValue = 45
                Assert.Equal("Standard 24m tariff", cboMain.Text)
                Control(Of Button)(frm, "btnSave").PerformClick()
                frm.Close()
                frmConfig.Close()
            End Using
            Assert.Contains("ConnectionImportSettingsSave ds=DataSet[tblConnectionImportSetting(1)]", oLog.ToString())
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>Connection import of a CSV file on the shipped data: its rows are read under Network Three's saved configuration and sent to the network's insert.</summary>
    <Fact>
    Public Sub ConnectionImport_ACsvFileIsMappedAndSentToTheNetworksInsert()
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' The import list opened after the import is closed as soon as it appears.
        Dim oList As Timer = WhenOpen("frmConnectionImportNew", Sub(frmList) frmList.Close())
        ' The temporary name with ".csv" appended names the import file; it is written before Try
        ' and deleted in Finally.
        Dim sFile As String = Path.GetTempFileName() & ".csv"
        ' The file chosen in the file search's dialog, its name typed and Open pressed.
        Dim oDialog As Timer = WhenOpen("DialogForm", Sub(frmDialog)
                                                          ' In the open-file dialog, the last drop-down combo
                                                          ' is taken as the file name box and given the path.
                                                          Descendants(frmDialog).OfType(Of ComboBox).Last(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
                                                          Dim btnOpen As Button = Descendants(frmDialog).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open")
                                                          ' The Open click is posted through BeginInvoke, so
                                                          ' it runs from the dialog's message loop after this
                                                          ' callback returns.
                                                          frmDialog.BeginInvoke(New MethodInvoker(AddressOf btnOpen.PerformClick))
                                                      End Sub)
        ' A header and two data rows separated by line feeds; both rows must reach the insert.
        File.WriteAllText(sFile, "Phone Number,Tariff,Connection Date" & vbLf & "07700900200,TAR24,01/12/2026" & vbLf & "07700900201,TAR24,02/12/2026" & vbLf)
        Try
            SignedIn(iPort)
            ' The sale cache the import list reads its products and definitions from.
            cSession.dsCache = New DataSet
            For Each sTable As String In {"tblProduct", "tblConnectionDefinition", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
                cSession.dsCache.Merge(dsServer.Tables(sTable))
            Next
            Using frm As New callarel.frmConnectionImportMap
                frm.Show()
                Application.DoEvents()
                Control(Of Button)(frm, "btnFileSearch").PerformClick()
                Application.DoEvents()
                ' As the file search leaves the grid after reading the file.
                Control(Of DataGridView)(frm, "dgvMapData").AllowUserToAddRows = False
                Control(Of ComboBox)(frm, "cmbConfiguration").SelectedValue = 1
                ' With configuration 1 chosen, Import must send the file's two rows to Network
                ' Three's insert.
                Control(Of Button)(frm, "btnImpot").PerformClick()
                frm.Close()
            End Using
            Assert.Contains("ThreeConnectionFileInsert ds=DataSet[tblImportData(2)]", oLog.ToString())
            Assert.Empty(lstMessages)
        Finally
            oDialog.Dispose()
            oList.Dispose()
            oTimer.Dispose()
            cSession.dsCache = Nothing
            File.Delete(sFile)
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>Dealer connection import of a CSV file of five columns, with no dealer picked: the row goes to the dealer insert under the code of its column mapped to Dealer Code.</summary>
    <Fact>
    Public Sub ConnectionImport_ADealerFileRowTakesItsMappedDealerCode()
        Dim dsServer As DataSet = ShippedData()
        ' Map fields 6 "Dealer Code" and 23 "Network" are added to the shipped list, both with
        ' False.
        dsServer.Tables("tblConnectionImportMapField").Rows.Add(6, "Dealer Code", False)
        dsServer.Tables("tblConnectionImportMapField").Rows.Add(23, "Network", False)
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim oList As Timer = WhenOpen("frmConnectionImportNew", Sub(frmList) frmList.Close())
        Dim sFile As String = Path.GetTempFileName() & ".csv"
        Dim oDialog As Timer = WhenOpen("DialogForm", Sub(frmDialog)
                                                          Descendants(frmDialog).OfType(Of ComboBox).Last(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
                                                          Dim btnOpen As Button = Descendants(frmDialog).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open")
                                                          frmDialog.BeginInvoke(New MethodInvoker(AddressOf btnOpen.PerformClick))
                                                      End Sub)
        File.WriteAllText(sFile, "Phone Number,Tariff,Connection Date,Network,Dealer" & vbLf & "07700900200,TAR24,01/12/2026,Network Three,DLR-7" & vbLf)
        Try
            SignedIn(iPort)
            cSession.dsCache = New DataSet
            For Each sTable As String In {"tblProduct", "tblConnectionDefinition", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
                cSession.dsCache.Merge(dsServer.Tables(sTable))
            Next
            Dim dtImport As DataTable
            Using frm As New callarel.frmConnectionImportMap
                frm.Show()
                Application.DoEvents()
                Control(Of RadioButton)(frm, "radDealer").Checked = True
                Control(Of Button)(frm, "btnFileSearch").PerformClick()
                Application.DoEvents()
                Dim dgvMap As DataGridView = Control(Of DataGridView)(frm, "dgvMapData")
                dgvMap.AllowUserToAddRows = False
                ' The file's five columns are mapped in order; the Network column goes to field 23
                ' and the Dealer column to 6, the two added above.
                Dim iFields() As Integer = {5, 2, 8, 23, 6}
                For j As Integer = 0 To 4
                    dgvMap.Rows(dgvMap.RowCount - 2).Cells(j).Value = iFields(j)
                Next
                Control(Of ComboBox)(frm, "cmbConfiguration").Text = "Dealer file"
                Control(Of Button)(frm, "btnImpot").PerformClick()
                ' The import table is read from the form's non-public DtImportdata field before
                ' the form closes.
                dtImport = CType(GetType(callarel.frmConnectionImportMap).GetField("DtImportdata", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), DataTable)
                frm.Close()
            End Using
            Assert.Empty(lstMessages)
            Assert.Contains("DealerConnectionFileInsert ds=DataSet[tblImportData(1)]", oLog.ToString())
            ' The Dealer column's value, DLR-7, must become the row's DealerReference.
            Assert.Equal("DLR-7", CStr(dtImport.Rows(0)("DealerReference")))
        Finally
            oDialog.Dispose()
            oList.Dispose()
            oTimer.Dispose()
            cSession.dsCache = Nothing
            File.Delete(sFile)
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>The import list of a file row without errors and without a distributor flag, with an unknown handset code and a tariff code that cannot be downloaded: the row is listed ready to import, each code under its own reason.</summary>
    <Fact>
    Public Sub ConnectionImport_ListsARowWithoutDistributorFlagAsReadyAndEachCodeUnderItsReason()
        Dim dsImport As New DataSet
        ' One import row with no error, marked to connect, and a null distributor flag.
        Dim tblRows As DataTable = Table(dsImport, "tblImportData", "importConnectionID,DealerId,HandSetDealerid,SimDealerID,PortedConnectionID", "bError,bConnect,bDistributorConnection", "Note,DealerCode")
        tblRows.Columns.Add("ItemImage", GetType(Object))
        tblRows.Rows.Add(1, 0, 0, 0, 0, False, True, DBNull.Value, "", "")
        Dim tblLines As DataTable = Table(dsImport, "tblImportComponent", "ImportComponentID,importConnectionID,ProductID,ProductTypeID", "bError", "ProductCode,SimSerial,IMEI")
        ' Two component lines, both in error with no product: HS-X of type 1 and TAR-X of type 2.
        tblLines.Rows.Add(1, 1, DBNull.Value, 1, True, "HS-X", "", "")
        tblLines.Rows.Add(2, 1, DBNull.Value, 2, True, "TAR-X", "", "")
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using frm As New callarel.frmConnectionImportNew()
                Control(Of RadioButton)(frm, "radReadyToImport").Checked = True
                ' The import data goes into the private field and Bind_data is called through
                ' reflection, so the list is built without a server.
                GetType(callarel.frmConnectionImportNew).GetField("dsImportData", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, dsImport)
                GetType(callarel.frmConnectionImportNew).GetMethod("Bind_data", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)
                ' DefaultView.Count of 1 shows the row passes the ready-to-import filter; the note
                ' names TAR-X under the download reason first, then HS-X as unidentified.
                Assert.Equal({"1", "Cannot download Product Code(s) - TAR-X / Unidentified Product Code(s) - HS-X"}, {tblRows.DefaultView.Count.ToString(), CStr(tblRows.Rows(0)("Note"))})
            End Using
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
        End Try
    End Sub

    ''' <summary>The import's tracking number of a file row whose phone number of 11 digits ends in a space: the number is kept whole.</summary>
    <Fact>
    Public Sub ConnectionImport_TakesAnElevenDigitPhoneNumberWithATrailingSpaceWhole()
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        ' The server starts with an empty data set and holds no tables.
        Dim oServer As CalritroServices.Server = StartServer(New DataSet("Server"), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' The sale cache: a SIM's class tracked by its phone number (format 3).
            cSession.dsCache = New DataSet
            Table(cSession.dsCache, "tblTrackableItem", "TrackableItemID")
            Table(cSession.dsCache, "tblProductClassTracking", "ProductClassTrackingID,ProductClassID,TrackableFormatTypeID,TrackableFormatID", , "TrackableFormatName").Rows.Add(1, 7, 1, 3, "Phone Number")
            Dim dsImport As New DataSet
            ' The phone number is 11 digits followed by one space.
            Dim drImport As DataRow = Table(dsImport, "tblImportComponent", "ImportComponentID", , "PhoneNumber,SimSerial,IMEI").Rows.Add(1, "07700900123 ", "", "")
            Using frm As New callarel.frmConnectionImportNew()
                frm.dtProduct = Table(New DataSet, "tblProduct", "ProductID,ProductClassID")
                frm.dtProduct.Rows.Add(50, 7)
                ' SetTrackingDetails for product 50, of class 7 in dtProduct, must fill
                ' dtTrackableFormat with the number cut to its 11 digits.
                GetType(callarel.frmConnectionImportNew).GetMethod("SetTrackingDetails", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {50, drImport})
                Dim dtFormats As DataTable = CType(GetType(callarel.frmConnectionImportNew).GetField("dtTrackableFormat", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), DataTable)
                Assert.Equal("07700900123", CStr(dtFormats.Rows(0)("TrackableFormatNumber")))
            End Using
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
            cSession.dsCache = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>The import of a return of a connection's former tariff, with no new tariff: the connection keeps its main tariff.</summary>
    <Fact>
    Public Sub ConnectionImport_AReturnedFormerTariffLeavesTheMainTariff()
        Dim dsImport As New DataSet
        Dim drImport As DataRow = Table(dsImport, "tblImportData", "ImportConnectionID,ConnectionID", "bConnect").Rows.Add(1, 45, DBNull.Value)
        ' One returned component: product 60, product type 2, flagged bReturn with no exchange.
        Table(dsImport, "tblImportComponent", "ImportComponentID,ImportConnectionID,ProductID,ProductTypeID,CurrentConnectionID,TrackableItemID", "bError,bExchange,bReturn", , "ActivatedDate,DisconnectedDate").Rows.Add(1, 1, 60, 2, DBNull.Value, DBNull.Value, False, False, True, New Date(2026, 1, 1), New Date(2026, 12, 1))
        Dim dtComponent As DataTable = Table(New DataSet, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ProductID,ProductTypeID,TrackableItemID", "bActive,bReturned,isClawBack", , "DisconnectedDate")
        ' Connection 45 holds 60 and 61 active, and its main tariff is 61.
        dtComponent.Rows.Add(451, 45, 60, 2, DBNull.Value, True, False, False, DBNull.Value)
        dtComponent.Rows.Add(452, 45, 61, 2, DBNull.Value, True, False, False, DBNull.Value)
        Dim dtConnection As DataTable = Table(New DataSet, "tblConnection", "ConnectionID,MainTariffID")
        dtConnection.Rows.Add(45, 61)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using frm As New callarel.frmConnectionImportNew()
                GetType(callarel.frmConnectionImportNew).GetField("dsImportData", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, dsImport)
                ' SetConnectionComponentData must succeed and leave MainTariffID at 61, as the
                ' returned product 60 was not the main tariff.
                Dim bDone As Boolean = CBool(GetType(callarel.frmConnectionImportNew).GetMethod("SetConnectionComponentData", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {dtComponent, drImport, dtConnection}))
                Assert.Equal({"True", "61"}, {bDone.ToString(), dtConnection.Rows(0)("MainTariffID").ToString()})
            End Using
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
        End Try
    End Sub

    ''' <summary>The import of a row whose connection definition is not among the definitions: the row is marked failed, with the error.</summary>
    <Fact>
    Public Sub ConnectionImport_ARowWhoseDefinitionIsMissingIsMarkedFailed()
        Dim dsImport As New DataSet
        ' The row names definition 99, while the only definition given is 1.
        Dim drImport As DataRow = Table(dsImport, "tblImportData", "ImportConnectionID,ConnectionDefinitionID", "bError,bUpgrade", "UserName,Note,ReferenceNo,Error").Rows.Add(1, 99, False, False, "", "", "", "")
        Dim dtConnection As DataTable = Table(New DataSet, "tblConnection", "ConnectionID", , "Note,Reference,AlternativeReference")
        dtConnection.Rows.Add(45, "", "C45", "")
        Dim dtDefinitions As DataTable = Table(New DataSet, "tblConnectionDefinition", "ConnectionDefinitionID,ServiceProviderID")
        dtDefinitions.Rows.Add(1, 1)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using frm As New callarel.frmConnectionImportNew()
                GetType(callarel.frmConnectionImportNew).GetField("dtConnectionDefinition", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, dtDefinitions)
                Dim bDone As Boolean = CBool(GetType(callarel.frmConnectionImportNew).GetMethod("SetConnectionData", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {dtConnection, drImport}))
                ' The method must return False and set bError on the row.
                Assert.Equal({"False", "True"}, {bDone.ToString(), CBool(drImport("bError")).ToString()})
            End Using
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
        End Try
    End Sub

    Private Shared Function Descendants(ByVal oParent As Control) As IEnumerable(Of Control)
        ' Walks the control tree depth first, each control before its own children, lazily;
        ' ToolStrip items are not controls and are not reached. Used where a control is picked by
        ' type or text rather than by name.
        Return oParent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function

End Class
