' Runs callarel's CRM screens end to end against a CalritroServices.Server started in-process.
' Most tests follow the same steps: write the server's tables to a temp file and start the server
' on a free port with StartServer, set the session with SignedIn, show a form, and press its
' buttons through Control. They then assert on the form's controls, the message texts
' AnswerMessages collected, the server's Console log in oLog, and what the web service returns
' afterwards. Modal dialogs the form opens are worked by Windows Forms timers, whose Tick runs
' inside the dialog's own message loop. Finally disposes the timers, stops the server, restores
' standard output, deletes the file and calls SignedOut, because the session, the proxy and
' Console.Out are shared. Option Compare Text makes string = and <> case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's CRM screens (leads, campaigns, prospects, calls, messages, schedule) signed in as
''' frmLogin leaves the session, against the server stand-in where the screen calls it.
''' </summary>
Public Class CrmTests

    ''' <summary>
    ''' Makes a table from three comma-separated name lists, adding Integer columns, then Boolean,
    ''' then String. Rows.Add is positional, so values follow that order. For example, Table(ds,
    ''' "tblSchedule", "ScheduleID,Duration,CreatedEmployeeID,UpdatedEmployeeID", "bActive",
    ''' "ScheduleName") gives columns 0 to 3 as Integer, 4 as Boolean and 5 as String, matching
    ''' Rows.Add(3, 30, 1, 1, True, "D1_DailySchedule", ...). The table is returned for chaining.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sBooleans As String = "", Optional ByVal sTexts As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        ' Each anonymous pair ties one name list to its column type, so a single loop adds all
        ' three kinds in a fixed order.
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}, New With {.Names = sTexts, .Type = GetType(String)}}
            ' Splitting an empty list yields one empty name, which the Where drops. So "" or an
            ' omitted list adds no columns, and Table(ds, "tblRights", "", "AccessPermited") makes
            ' one Boolean column.
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        Return tbl
    End Function

    ''' <summary>
    ''' Searches nested containers by name and takes the first match; it throws when nothing matches
    ''' or the control is of another type.
    ''' </summary>
    Private Shared Function Control(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>
    ''' The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.
    ''' </summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        ' Must run after StartServer, since the URL needs its port. SystemSettings and
        ' EmployeeFunction become empty, so the user starts with no settings and no rights. Tests
        ' add rights as rows of EmployeeFunction.Tables(0) only after this call, because the call
        ' replaces that DataSet.
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.LogedInEmployeeID = 1
        ' The employee ID is set in both cSession and callarel.mCommon; SignedOut zeroes only the
        ' mCommon copy.
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        cSession.SystemSettings = New DataSet
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        cSession.EmployeeFunction = New DataSet
        ' Rights rows are (FunctionID, bIsOverride), as in Rows.Add(248, False).
        Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", "bIsOverride")
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' A fresh proxy on this test's server URL, so every web call made by the forms and by the
        ' asserts goes to the server started for this test.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    ''' <summary>
    ''' Clears the server path, the proxy and the session DataSets, and zeroes the mCommon employee
    ''' ID. DealerCode, UserName, LogedInSiteID, CurrencySymbol and cSession.LogedInEmployeeID keep
    ''' their values.
    ''' </summary>
    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        cSession.SystemSettings = Nothing
        cSession.EmployeeFunction = Nothing
        cSession.ReferenceData = Nothing
        cSession.CompanyData = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>
    ''' Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.
    ''' </summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        ' sDataFile and iPort are ByRef, so the caller can delete the file in Finally and pass the
        ' port to SignedIn.
        sDataFile = Path.GetTempFileName()
        ' WriteSchema keeps the column types, and each table's ExtendedProperties such as Methods,
        ' in the file alongside the rows.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Port 0 lets the operating system choose a free loopback port; the listener is stopped
        ' before the server binds that number.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' Output is redirected before Start, so the server's log lands in oLog from its first call
        ' on. The tests search that log for method names and arguments.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    ''' <summary>
    ''' Answers each message box the screen shows with OK (or eAnswer) and keeps its text.
    ''' </summary>
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String), Optional ByVal eAnswer As DialogResult = DialogResult.OK) As Timer
        ' Polls every 100 ms. A Windows Forms timer ticks on the UI thread even while a modal
        ' message box runs its own loop, so the box is answered from inside that loop and the code
        ' that showed it carries on. The caller must dispose the timer, or it keeps answering
        ' boxes in later tests.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' Only message boxes that are forms in Application.OpenForms
                                    ' are seen. ToList copies them first because Close removes
                                    ' each one from that collection.
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        ' The body is read from the private msgbox_text field when
                                        ' the form type has one; otherwise the caption is
                                        ' recorded. Texts are kept in the order answered, which
                                        ' several tests compare exactly.
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        ' eAnswer lets a test answer questions with Yes or No
                                        ' instead of the default OK.
                                        oBox.DialogResult = eAnswer
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>
    ''' As the main window's Daily Schedule button opens it: the held schedule is shown, a zero
    ''' duration is refused with nothing sent, and the edited schedule goes to the server.
    ''' </summary>
    <Fact>
    Public Sub DailySchedule_RefusesAZeroDurationAndSavesTheEditedSchedule()
        Dim dsServer As New DataSet("Server")
        Dim tblSchedule As DataTable = Table(dsServer, "tblSchedule", "ScheduleID,Duration,CreatedEmployeeID,UpdatedEmployeeID", "bActive", "ScheduleName")
        ' ScheduleTime is added after the Table call, so it comes after the String column and
        ' takes the row's last value.
        tblSchedule.Columns.Add("ScheduleTime", GetType(Date))
        tblSchedule.PrimaryKey = {tblSchedule.Columns("ScheduleID")}
        ' One schedule: ID 3, duration 30, created and updated by employee 1, active, with the
        ' name and time the form should show.
        tblSchedule.Rows.Add(3, 30, 1, 1, True, "D1_DailySchedule", New Date(2024, 1, 1, 2, 30, 0))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmDailySchedule()
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                Application.DoEvents()
                ' The form shows the held schedule's name and duration as loaded from the server.
                Assert.Equal("D1_DailySchedule", Control(Of TextBox)(frm, "txtName").Text)
                Assert.Equal("30", Control(Of TextBox)(frm, "txtDuration").Text)

                ' A duration of 0 must be refused before any save: the message appears and no
                ' ScheduleSave call is logged.
                Control(Of TextBox)(frm, "txtDuration").Text = "0"
                Control(Of Button)(frm, "btnOK").PerformClick()
                Application.DoEvents()
                Assert.Contains("Duration cannot be zero.", lstMessages)
                Assert.DoesNotContain("ScheduleSave", oLog.ToString())

                ' Cleared so the next assertion sees only messages from the second save.
                lstMessages.Clear()
                Control(Of TextBox)(frm, "txtDuration").Text = "14"
                Control(Of Button)(frm, "btnOK").PerformClick()
                Application.DoEvents()
                Assert.Contains("Successfully Updated.", lstMessages)
                Assert.Contains("ScheduleSave", oLog.ToString())
                ' Reading the schedules back through the web service shows row 0 now has duration
                ' 14, so the save reached the server's data and not only the form.
                Assert.Equal(14, CInt(Common.oWS.ScheduleList("D1").Tables("tblSchedule").Rows(0)("Duration")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Lead Source button opens it, against the stand-in's own data (data.xml): a
    ''' source added in the grid is saved with the employee who saved it and listed again.
    ''' </summary>
    <Fact>
    Public Sub LeadSource_SavesANewSourceAndListsItAgain()
        ' The data is data.xml from the server assembly's folder, read with the server's own
        ' ReadData.
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmLeadSource()
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvResults")
                ' The grid's DataSource is a DataView. Adding a row to its Table makes a new grid
                ' row, just as typing into the grid's new row would.
                Dim tblShown As DataTable = CType(dgv.DataSource, DataView).Table
                tblShown.Rows.Add(tblShown.NewRow())
                ' Rows(0) is the added row only because the shown table starts empty, which the
                ' single-name check below also requires.
                tblShown.Rows(0)("Name") = "Walk-in"
                tblShown.Rows(0)("Description") = "Came into the shop"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' Exactly one message, the success text; any extra warning fails the test.
                Assert.Equal({"Successfully saved."}, lstMessages)
                ' DataSource is read again after Save, so the check sees whatever the form lists
                ' once saving is done.
                Dim dvShown As DataView = CType(dgv.DataSource, DataView)
                Assert.Equal({"Walk-in"}, dvShown.Cast(Of DataRowView).Select(Function(r) CStr(r("Name"))).ToArray())
                ' The saved row carries employee 1, set by SignedIn, as its UpdatedEmployeeID.
                Assert.Equal(1, CInt(dvShown(0)("UpdatedEmployeeID")))
                ' No pending changes remain in the shown DataSet, so the saved changes were
                ' accepted.
                Assert.False(dvShown.Table.DataSet.HasChanges())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the campaign screen's New Query button opens it: a customer filter "First Name starts with
    ''' Smi" added in the query builder goes into the query text after the base query, and the
    ''' record count sends that query to the server and shows what it answers.
    ''' </summary>
    <Fact>
    Public Sub ProspectFilter_BuildsTheFilterIntoTheQueryTextAndCountsItsRecords()
        Dim dsServer As New DataSet("Server")
        ' Two server tables with columns only, for built queries and their filter configuration.
        Table(dsServer, "tblBuiltQuery", "BuiltQueryId,BaseQueryId,QueryTypeID,InsertedEmployeeID,UpdatedEmployeeID", "bIncludeLeads,bIncludeCustomers,bIncludeActiveCampaigns,bIncludeInactiveCustomers,bPost,bFax,bPhone,bEmail,bText", "QueryName,QueryText,DisplayQueryText")
        Table(dsServer, "tblBuiltQueryConfiguration", "QueryFilterFieldID,QueryOperatorId,BuiltQueryId,InsertedEmployeeID,FilterSectionId,BaseQueryId,DataTypeID", "bDateRange,bOpportunity", "Operator,TableAliasCustomer,FilterValue,DisplayName,FilterValueForDisplay,FieldName")
        ' Base query 1 and its SQL, which must open the query sent for the count.
        Table(dsServer, "tblBaseQuery", "BaseQueryId", , "QueryText").Rows.Add(1, "SELECT CU.CustomerID FROM tblCustomer CU")
        ' Filter field 5 of base query 1: data type 1, shown as First Name, on alias CU and column
        ' FirstName.
        Table(dsServer, "tblQueryFilterFieldList", "QueryFilterFieldId,DataTypeId,BaseQueryId", "bDateRange,bOpportunity", "DisplayName,LookUpQuery,ValueMember,DisplayMember,TableAlias,FieldName").Rows.Add(5, 1, 1, False, False, "First Name", "", "", "", "CU", "FirstName")
        ' Operator 3, displayed as Starts with, with the operator text START WITH.
        Table(dsServer, "tblDataTypeOperatorList", "QueryOperatorID", , "Name,Operator").Rows.Add(3, "Starts with", "START WITH")
        Table(dsServer, "tblRights", "", "AccessPermited").Rows.Add(True)
        ' The count the server answers, which the form must show as 42 matching records.
        Table(dsServer, "tblProspectCount", "ProspectQueryCount").Rows.Add(42)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' The query builder is a modal dialog: it takes one customer filter with the value Smi.
        Dim oBuilder As New Timer With {.Interval = 200}
        ' Polls every 200 ms until the builder is open. It then adds a customer filter, lets the
        ' new filter controls be created, types Smi into the first control of pnlCtrl and presses
        ' OK.
        AddHandler oBuilder.Tick, Sub()
                                      Dim frmBuilder As Form = Application.OpenForms.OfType(Of callarel.frmProspectFilterQueryBuilder)().FirstOrDefault()
                                      ' Until the builder exists, the tick does nothing and the
                                      ' timer keeps polling.
                                      If frmBuilder Is Nothing Then Exit Sub
                                      ' Stopped before acting, so a later tick cannot repeat the
                                      ' steps while the builder is still closing.
                                      oBuilder.Stop()
                                      Control(Of Button)(frmBuilder, "btnAddCustomerFilter").PerformClick()
                                      ' DoEvents lets the filter added by the first click build
                                      ' its controls before pnlCtrl.Controls(0) is read.
                                      Application.DoEvents()
                                      Control(Of Panel)(frmBuilder, "pnlCtrl").Controls(0).Text = "Smi"
                                      Control(Of Button)(frmBuilder, "btnOk").PerformClick()
                                  End Sub
        Try
            SignedIn(iPort)
            ' Added after SignedIn, because SignedIn replaces EmployeeFunction with an empty
            ' table.
            cSession.EmployeeFunction.Tables(0).Rows.Add(230, False)
            Using frm As New callarel.frmProspectFilter
                frm.StartPosition = FormStartPosition.CenterParent
                frm.WindowState = FormWindowState.Normal
                frm.Show()
                Application.DoEvents()
                Assert.True(Control(Of RadioButton)(frm, "chkIncludeCustomers").Checked)

                Control(Of TextBox)(frm, "txtQueryName").Text = "Smiths"
                ' Started just before the click that opens the builder, so its ticks run inside
                ' the builder's modal loop and the click returns only after OK.
                oBuilder.Start()
                Control(Of Button)(frm, "btnAddFilter").PerformClick()
                Application.DoEvents()
                ' The readable query text joins the field's display name, the operator text and
                ' the typed value.
                Assert.Contains("First Name START WITH Smi", Control(Of RichTextBox)(frm, "txtQuery").Text)

                Control(Of Button)(frm, "btnRefresh").PerformClick()
                Application.DoEvents()
                ' The log is split into lines, and the first line naming GetProspectQueryCount
                ' holds the arguments of the count call.
                Dim sCount As String = oLog.ToString().Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains("GetProspectQueryCount"))
                Assert.Contains("SELECT CU.CustomerID FROM tblCustomer CU", sCount)
                ' The filter reaches the SQL as alias and column, then LIKE and the value with a
                ' trailing %. So Starts with Smi on field 5 becomes CU.FirstName LIKE'Smi%' after
                ' the base query.
                Assert.Contains("CU.FirstName LIKE'Smi%'", sCount)
                Assert.Equal("42 matching record(s) found.", Control(Of Label)(frm, "lblRecordCount").Text)
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            oBuilder.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the call view opens a lead: made a corporate lead, its phone and fax boxes take the digits
    ''' typed and refuse the letters among them.
    ''' </summary>
    <Fact>
    Public Sub Leads_PhoneAndFaxBoxesRefuseLetters()
        Dim dsServer As New DataSet("Server")
        ' Customer type 2, Corporate, which the test switches the lead to.
        Table(dsServer, "tblCustomerType", "CustomerTypeID", , "Name").Rows.Add(2, "Corporate")
        ' Lead 7 with reference L7, of customer type 1 at first.
        Table(dsServer, "tblLead", "LeadID,CustomerTypeID", , "LeadReference").Rows.Add(7, 1, "L7")
        For Each sTable As String In {"tblLeadContact", "tblLeadContactCommunication", "tblLeadContactAddress", "tblLeadOpportunity", "tblLeadContactOther", "tblLeadContactCommunicationOther"}
            ' Six empty lead tables keyed by LeadContactID and LeadID. Each carries the extended
            ' property Methods set to LeadDataList, which WriteSchema keeps in the data file.
            Table(dsServer, sTable, "LeadContactID,LeadID").ExtendedProperties("Methods") = "LeadDataList"
        Next
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' An empty CompanyData with no tables takes the place of the company settings.
            cSession.CompanyData = New DataSet
            Using frm As New callarel.frmLeads
                ' The form is opened on one lead, given as one-item arrays of IDs and references.
                frm.LeadID = {7}
                frm.LeadReferences = {"L7"}
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                Application.DoEvents()
                ' Choosing type 2 switches the form to its corporate boxes, which are typed into
                ' next.
                Control(Of ComboBox)(frm, "cboCustomerType").SelectedValue = 2
                Application.DoEvents()
                For Each sBox As String In {"txtComunicationType1Cor", "txtFaxCor"}
                    Dim txt As TextBox = Control(Of TextBox)(frm, sBox)
                    txt.Focus()
                    ' Each key reaches the box as the message a typed character is (WM_CHAR).
                    Dim mWndProc As MethodInfo = GetType(TextBox).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
                    For Each cKey As Char In "0123a45678x90"
                        ' TextBox.WndProc is protected, so it is called by reflection with the
                        ' character code in wParam. This runs the box's own key handling
                        ' synchronously, one character at a time.
                        mWndProc.Invoke(txt, {Message.Create(txt.Handle, &H102, New IntPtr(AscW(cKey)), IntPtr.Zero)})
                    Next
                    Application.DoEvents()
                    ' From 0123a45678x90, the a and the x are refused and the eleven digits
                    ' remain.
                    Assert.Equal("01234567890", txt.Text)
                Next
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the task list opens a task's campaign prospect: the call result "Call back" opens the
    ''' call-back window; a call back tomorrow at 10.30 is saved with the call, and the prospect
    ''' stays unprocessed with that time.
    ''' </summary>
    <Fact>
    Public Sub ProcessCampaign_CallBackResultSchedulesTheCallBack()
        Dim dsServer As New DataSet("Server")
        ' Result 2 is Call back with prospect status 2; result 4 is Not interested with status 4.
        Dim tblResult As DataTable = Table(dsServer, "tblCallResult", "CallResultID,CampaignProspectStatusID", , "Name")
        tblResult.Rows.Add(2, 2, "Call back")
        tblResult.Rows.Add(4, 4, "Not interested")
        Table(dsServer, "tblEmployee", "EmployeeID", , "UserName").Rows.Add(1, "Administrator")
        ' Nine Integer columns, then bProcessed; the date columns are added afterwards, so
        ' Rows.Add leaves them null. The row (11, 4, 9, 2, 0, 1, 0, 1, 1, False) is prospect 11 of
        ' campaign 4, with owner 9, prospect type 2, status 1, call result 0, and not processed.
        Dim tblProspect As DataTable = Table(dsServer, "tblCampaignProspectList", "CampaignProspectListID,CampaignID,OwnerID,ProspectTypeID,bProcessedUserID,CampaignProspectStatusID,CallResultID,ProcessingUserID,UpdatedEmployeeID", "bProcessed")
        For Each sColumn As String In {"CallBackAfter", "CallBackBefore", "ProcessingStartedTime"}
            tblProspect.Columns.Add(sColumn, GetType(Date))
        Next
        tblProspect.PrimaryKey = {tblProspect.Columns("CampaignProspectListID")}
        tblProspect.Rows.Add(11, 4, 9, 2, 0, 1, 0, 1, 1, False)
        tblProspect.ExtendedProperties("Methods") = "GetNextProspectToCall"
        ' One contact, both decision maker and primary, whose CommunicationData is the number the
        ' call is saved with.
        Table(dsServer, "tblContact", "ContactID,ContactCommunicationID", "bDicisionMaker,bPrimaryContact,bPreferenceService", "CustomerDisplayName,CommunicationData").Rows.Add(3, 8, True, True, False, "Ann Lee", "07700900123")
        dsServer.Tables("tblContact").ExtendedProperties("Methods") = "GetNextProspectToCall"
        Dim tblCall As DataTable = Table(dsServer, "tblCall", "CallID,CustomerID,LeadID,CallTypeID,CallResultID,CampaignProspectListID,SiteID,EmployeeID,CreatedEmployeeID,TaskAssignedTo", "bCreateTask", "Note,PhoneNo")
        For Each sColumn As String In {"CallBackAfter", "CallBackBefore", "CallDate"}
            tblCall.Columns.Add(sColumn, GetType(Date))
        Next
        Table(dsServer, "tblCustomerCommunicationHistory", "CustomerCommunicationHistoryID,CustomerID,LeadID,CampaignProspectListID,CreatedEmployeeID,CallResultID,ContactID,CommunicationMediaTypeID", , "PhoneNo,Note,Name,FileType").ExtendedProperties("Methods") = "CustomerCommunocationHistoryList"
        ' A table whose one Boolean column, CallSave, holds True.
        Table(dsServer, "tblSaved", "", "CallSave").Rows.Add(True)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmProcessCampaign
                frm.StartPosition = FormStartPosition.CenterScreen
                ' Set before Show; prospect 11 and campaign 4 match the prospect row above.
                frm.SetCampaignProspectID = 11
                frm.CampaignID = 4
                frm.CampaignName = "Spring upgrades"
                frm.CampaignCode = "SU"
                frm.Show()
                Application.DoEvents()
                Dim pnlCallBack As Control = Control(Of Control)(frm, "pnlCallBack")
                ' The call-back panel stays disabled until a call-back result is chosen.
                Assert.False(pnlCallBack.Enabled)

                Control(Of ComboBox)(frm, "cmbCallResult").SelectedValue = 2
                Application.DoEvents()
                Assert.True(pnlCallBack.Enabled)
                Dim dtTomorrow As Date = Date.Today.AddDays(1)
                Control(Of DateTimePicker)(frm, "dtpCallBackAfterDate").Value = dtTomorrow
                Control(Of DateTimePicker)(frm, "dtpCallBackAfterDate").Checked = True
                Control(Of CheckBox)(frm, "chkCallBackAfterTime").Checked = True
                ' The value 10.3 is taken as 10:30, as the checks below show: the saved
                ' CallBackAfter is tomorrow plus 10 hours 30 minutes.
                Control(Of NumericUpDown)(frm, "NumCallBAckAfter").Value = 10.3D
                Control(Of RichTextBox)(frm, "txtNotes").Text = "Ring after the school run"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' Exactly one message, the saved confirmation.
                Assert.Equal({"Call details saved."}, lstMessages)
                ' One CallSave carries one row each for the call, the communication history and
                ' the prospect, so all three changes reach the server together.
                Assert.Contains("CallSave dsChanges=DataSet[tblCall(1),tblCustomerCommunicationHistory(1),tblCampaignProspectList(1)]", oLog.ToString())

                ' The call read back through CallList; row 0 is the only call the server holds.
                Dim drCall As DataRow = Common.oWS.CallList(-1, "D1").Tables("tblCall").Rows(0)
                Assert.Equal(dtTomorrow.AddHours(10).AddMinutes(30), CDate(drCall("CallBackAfter")))
                Assert.Equal(2, CInt(drCall("CallResultID")))
                ' The call's LeadID is 9, the prospect's OwnerID.
                Assert.Equal(9, CInt(drCall("LeadID")))
                ' The saved phone number is the contact's CommunicationData.
                Assert.Equal("07700900123", drCall("PhoneNo"))
                Assert.Equal("Ring after the school run", drCall("Note"))
                ' The prospect read back is still unprocessed and holds the same call-back time as
                ' the call.
                Dim drProspect As DataRow = Common.oWS.GetNextProspectToCall(4, 1, 1, 11, False, "D1").Tables("tblCampaignProspectList").Rows(0)
                Assert.False(CBool(drProspect("bProcessed")))
                Assert.Equal(dtTomorrow.AddHours(10).AddMinutes(30), CDate(drProspect("CallBackAfter")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the lead import opens it when suspects are found: the suspects of import 6 go to the
    ''' review, which shows each suspect lead beside the customer it may duplicate; the second lead
    ''' rejected (Discard) sends that lead and customer with action Reject (2).
    ''' </summary>
    <Fact>
    Public Sub SuspectedDuplicateReview_RejectsTheLeadOnScreen()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblLeadImportDetail", "LeadImportDetailID,LeadImportID,LeadID,CustomerID,Selected,ObjectType", , "FirstName").ExtendedProperties("Methods") = "ImportedLeadDetailSearch"
        ' Leads 21 and 22 of import 6. CustomerID, Selected and ObjectType stay null until an
        ' action fills them.
        dsServer.Tables("tblLeadImportDetail").Rows.Add(1, 6, 21, DBNull.Value, DBNull.Value, DBNull.Value, "Ann")
        dsServer.Tables("tblLeadImportDetail").Rows.Add(2, 6, 22, DBNull.Value, DBNull.Value, DBNull.Value, "Bob")
        ' Text columns shared by both suspect tables, filled by Rows.Add after each table's
        ' integer columns.
        Dim sFields As String = "FirstName,MiddleName,LastName,Address1,Address2,Address3,Address4,Address5,City,Country,PostCode,Mobile,Telephone,Fax,Reference"
        Dim tblLeads As DataTable = Table(dsServer, "tblSuspectedDuplicateLeadList", "LeadID,DuplicateWithCustomerID,CustomerTypeID", , sFields)
        Dim tblCustomers As DataTable = Table(dsServer, "tblSuspectedDuplicateCustomerList", "CustomerID,ObjectType,CustomerTypeID,LeadID", , sFields)
        For Each tbl As DataTable In {tblLeads, tblCustomers}
            tbl.Columns.Add("ConnectionDate", GetType(Date))
            tbl.Columns.Add("UpdatedDate", GetType(Date))
            tbl.ExtendedProperties("Methods") = "ProspectDuplicatePreviewList"
        Next
        ' Values that run out leave the later columns null. Lead 22 gets first name, an empty
        ' middle name, last name and then "1 High St" as Address1, while lead 21 has no address.
        ' Lead 21 pairs with customer 8 and lead 22 with customer 9.
        tblLeads.Rows.Add(21, 8, 1, "Ann", "", "Lee")
        tblLeads.Rows.Add(22, 9, 1, "Bob", "", "Ray", "1 High St")
        ' Customer columns run CustomerID, ObjectType, CustomerTypeID, LeadID. Customer 8's last
        ' name differs from lead 21's, and customer 9's matches lead 22's.
        tblCustomers.Rows.Add(8, 1, 1, 0, "Ann", "", "Leigh")
        tblCustomers.Rows.Add(9, 1, 1, 0, "Bob", "", "Ray")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Yes answers the confirmation that Discard asks for.
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            Dim iRows As Integer
            ' The detail rows of import 6 are fetched and passed through DecompressDataSet before
            ' the review is given the table.
            Dim dsImported2 As DataSet = callarel.mCommon.DecompressDataSet(Common.oWS.ImportedLeadDetailSearch("", 6, "", cSession.DealerCode), iRows)
            Using frm As New callarel.frmSuspectedDuplicateReview(dsImported2.Tables("tblLeadImportDetail"))
                frm.CustomerTypeID = 1
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                Application.DoEvents()
                ' The first pair shows the customer's last name on one side and the suspect lead's
                ' on the other.
                Assert.Equal("Leigh", Control(Of TextBox)(frm, "txtLastName").Text)
                Assert.Equal("Lee", Control(Of TextBox)(frm, "txtLastNameSelected").Text)
                ' The preview call sent both suspects in tblDuplicateSuspects.
                Assert.Contains("ProspectDuplicatePreviewList Leads=DataSet[tblDuplicateSuspects(2)]", oLog.ToString())

                ' Next moves to lead 22, whose address line is now shown.
                Control(Of Button)(frm, "btnNext").PerformClick()
                Assert.Equal("1 High St", Control(Of TextBox)(frm, "txtAddressLine1Selected").Text)
                Control(Of Button)(frm, "btnDiscardChanges").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Are you sure you want to discard the changes?"}, lstMessages)
                ' Action 2 is sent with one detail row, after the confirmation was answered Yes.
                Assert.Contains("ProcessSuspectedDuplicateAction data=DataSet[tblLeadImportDetail(1)] iProcessSuspectedDuplicateActionID=2 UpdateLeadSource=False", oLog.ToString())
                ' Single finds the one detail row with a CustomerID and fails if there are none or
                ' several, so only the discarded pair changed.
                Dim drSent As DataRow = callarel.mCommon.DecompressDataSet(Common.oWS.ImportedLeadDetailSearch("", 6, "", "D1"), iRows).Tables("tblLeadImportDetail").Select("CustomerID IS NOT NULL").Single()
                ' Lead 22, its customer 9, Selected 1 and ObjectType 1 were recorded on the
                ' server.
                Assert.Equal({22, 9, 1, 1}, {drSent("LeadID"), drSent("CustomerID"), drSent("Selected"), drSent("ObjectType")}.Select(Function(o) CInt(o)))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Suspected Duplicate View opens it, on the shipped data: the suspected leads are shown beside
    ''' the customers they may duplicate; Ignore (action 0) and, on the next pair, Accept (action 3) send the lead and its
    ''' customer to the server.
    ''' </summary>
    <Fact>
    Public Sub SuspectedDuplicateReview_IgnoresAndAcceptsTheShippedSuspects()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            ' The review is given the first table of the lead search's result.
            Using frm As New callarel.frmSuspectedDuplicateReview(Common.oWS.SearchLeadForDisplaying("", "", "", "", "", "", "", "", "", "", 1, 0, "", "", "", 0, "", cSession.DealerCode, 0, 0, 1).Tables(0))
                frm.Show()
                Application.DoEvents()
                ' Both last names are joined with a slash, so one assertion checks the first pair
                ' shown.
                Assert.Equal("Green/Lee", Control(Of TextBox)(frm, "txtLastNameSelected").Text & "/" & Control(Of TextBox)(frm, "txtLastName").Text)
                Control(Of Button)(frm, "btnIgnore").PerformClick()
                Application.DoEvents()
                ' The trailing space keeps a longer action ID beginning with 0 from matching.
                Assert.Contains("ProcessSuspectedDuplicateAction data=DataSet[tblLeadImportDetail(1)] iProcessSuspectedDuplicateActionID=0 ", oLog.ToString())
                ' Next shows the second pair, a corporate one with its company name.
                Control(Of Button)(frm, "btnNext").PerformClick()
                Assert.Equal("Acme Trading Ltd", Control(Of TextBox)(frm, "txtCompanyNameCor").Text)
                Control(Of Button)(frm, "btnAccesptChanges").PerformClick()
                Application.DoEvents()
                ' Exactly two confirmations, in the order asked: Ignore's first, then Accept's.
                Assert.Equal({"Are you sure you want to ignore the changes?", "Are you sure you want to update existing customer information?"}, lstMessages)
                Assert.Contains("ProcessSuspectedDuplicateAction data=DataSet[tblLeadImportDetail(1)] iProcessSuspectedDuplicateActionID=3 ", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Mail Merge button opens it, on the shipped data: the server's mail merge documents are listed.
    ''' </summary>
    <Fact>
    Public Sub MailMerge_ListsTheServersDocuments()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmMailMergeSearch
                frm.Show()
                Application.DoEvents()
                ' Rows are filtered on IsNewRow, so the grid's empty new row is not counted.
                Assert.Equal({"Upgrade letter"}, Control(Of DataGridView)(frm, "dgvList").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("TemplateName").Value)))
                ' A search by another template name lists none.
                CType(frm.GetType().GetProperty("txtTemplateName", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), TextBox).Text = "Welcome"
                ' List reruns the search with the name just typed, and the grid then holds no real
                ' rows.
                Control(Of Button)(frm, "btnList").PerformClick()
                Assert.Empty(Control(Of DataGridView)(frm, "dgvList").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow))
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the task list opens a customer's call for a campaign, on the shipped data: the call result
    ''' "Call back" (prospect status 2) opens the call-back window and ticks the task, and the call is
    ''' saved with its call-back date.
    ''' </summary>
    <Fact>
    Public Sub CustomerCall_ACallBackIsSavedWithItsDate()
        Dim dsServer As DataSet = ShippedData()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' The rights to make an outbound call and to assign its task.
            cSession.EmployeeFunction.Tables(0).Rows.Add(248, False)
            ' Both rights rows are added after SignedIn, which resets EmployeeFunction.
            cSession.EmployeeFunction.Tables(0).Rows.Add(1116, False)
            Using frm As New callarel.frmCustomerCall(True, callarel.frmCustomerCall.ProspectType.Customer, 9, 4)
                frm.Show()
                Application.DoEvents()
                ' FindStringExact returns the item's index, or -1 if absent, which would leave
                ' nothing selected and fail the panel check.
                Control(Of ComboBox)(frm, "cmbCallResult").SelectedIndex = Control(Of ComboBox)(frm, "cmbCallResult").FindStringExact("Call back")
                Application.DoEvents()
                Assert.True(Control(Of Control)(frm, "pnlCallBack").Enabled, "call-back window")
                ' Choosing Call back also ticks the create-task box.
                Assert.True(Control(Of CheckBox)(frm, "chkCreateTask").Checked)
                Dim dtpAfter As DateTimePicker = Control(Of DateTimePicker)(frm, "dtpCallBackAfterDate")
                dtpAfter.Value = Date.Today.AddDays(1)
                dtpAfter.Checked = True
                Control(Of Button)(frm, "btnSaveNClose").PerformClick()
                Application.DoEvents()
                Assert.Contains("Successfully saved", lstMessages)
                Assert.Contains("CallSave dsChanges=DataSet[tblCall(1),", oLog.ToString())
                ' The last call listed is taken as the one this save added.
                Dim drCall As DataRow = Common.oWS.CallList(-1, "D1").Tables("tblCall").Rows.Cast(Of DataRow).Last()
                Assert.Equal(9, CInt(drCall("CustomerID")))
                ' Only the date part is compared, since no time was chosen.
                Assert.Equal(Date.Today.AddDays(1), CDate(drCall("CallBackAfter")).Date)
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A user without the right to make outbound calls opening a customer's call: told so, and the
    ''' screen loads no call types and no customer.
    ''' </summary>
    <Fact>
    Public Sub CustomerCall_WithoutTheRightToCallNothingOfTheCustomerIsLoaded()
        Dim dsServer As DataSet = ShippedData()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmCustomerCall(True, callarel.frmCustomerCall.ProspectType.Customer, 9, 4)
                frm.Show()
                Application.DoEvents()
                ' Exactly one message, the refusal; ToArray makes the whole list be compared.
                Assert.Equal({"No proper rights to continue with make call."}, lstMessages.ToArray())
                ' No CallTypeList call was made, so the refusal came before the screen loaded its
                ' call types.
                Assert.DoesNotContain("CallTypeList", oLog.ToString())
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Make Call opens it, on the shipped data: the customer found by name
    ''' shows with its number, and the call is saved with its result and note; the till's customer
    ''' Jane Smith (C2), found so, shows under her name too.
    ''' </summary>
    <Fact>
    Public Sub CustomerCall_ACallOnACustomerFoundByNameIsSavedWithItsResultAndNote()
        Dim dsServer As DataSet = ShippedData()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Picked arms a WhenOpen timer for frmCustomerSearchSimple. Once the dialog opens, the
        ' timer searches by sName, makes current the row whose CustomerReference equals
        ' sReference, and presses Select. First throws if no row matches, and each call makes a
        ' new timer the caller must dispose.
        Dim Picked = Function(sName As String, sReference As String) WhenOpen("frmCustomerSearchSimple", Sub(f)
                                                                                                            Control(Of TextBox)(f, "txtName").Text = sName
                                                                                                            Control(Of Button)(f, "btnSearch").PerformClick()
                                                                                                            Dim dgvResults As DataGridView = Control(Of DataGridView)(f, "dgvResults")
                                                                                                            dgvResults.CurrentCell = dgvResults.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("CustomerReference").Value) = sReference).Cells("FirstName")
                                                                                                            Control(Of Button)(f, "btnSelect").PerformClick()
                                                                                                        End Sub)
        ' Armed before the call screen opens, so it is already waiting when the search dialog
        ' appears.
        Dim oSearch As Timer = Picked("Ann", "C000009")
        Try
            SignedIn(iPort)
            ' The right to make an outbound call.
            cSession.EmployeeFunction.Tables(0).Rows.Add(248, False)
            ' A plain form stands as the call screen's owner and is disposed with it.
            Using oMain As New Form, frm As New callarel.frmCustomerCall(True, 0)
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                ' The search dialog this click opens is worked by oSearch from inside its own
                ' loop.
                Control(Of Button)(frm, "btnCustomerSearch").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The prospect box shows the customer's name followed by the reference in
                ' brackets.
                Assert.Equal("Ann Lee (C000009)", Control(Of Control)(frm, "txtProspect").Text)
                Assert.Equal("07700900123", Control(Of Label)(frm, "lblMobile").Text)
                Control(Of ComboBox)(frm, "cmbCallResult").SelectedIndex = Control(Of ComboBox)(frm, "cmbCallResult").FindStringExact("Not interested")
                Control(Of RichTextBox)(frm, "txtNotes").Text = "Happy with current contract."
                Control(Of Button)(frm, "btnSaveNClose").PerformClick()
                Application.DoEvents()
                Assert.Contains("Successfully saved", lstMessages)
                Dim drCall As DataRow = Common.oWS.CallList(-1, "D1").Tables("tblCall").Rows.Cast(Of DataRow).Last()
                Assert.Equal(9, CInt(drCall("CustomerID")))
                Assert.Equal("Happy with current contract.", CStr(drCall("Note")))
            End Using
            ' The first search timer is disposed before the second is armed, so only the new one
            ' answers the next search. Reusing oSearch lets Finally dispose whichever timer is
            ' current.
            oSearch.Dispose()
            oSearch = Picked("Smith", "C2")
            Using oMain As New Form, frm As New callarel.frmCustomerCall(True, 0)
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                Control(Of Button)(frm, "btnCustomerSearch").PerformClick()
                Assert.Equal("Jane Smith (C2)", Control(Of Control)(frm, "txtProspect").Text)
            End Using
        Finally
            oTimer.Dispose()
            oSearch.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Make Call opens it, on the shipped data: the lead picked in the lead search and then
    ''' the customer picked in the customer search each show their own details and call history, not another's.
    ''' </summary>
    <Fact>
    Public Sub CustomerCall_TheLeadAndTheCustomerChosenShowTheirOwnDetailsAndHistory()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Works the lead search: searches by name, selects the first result and presses OK.
        Dim oLeads As Timer = WhenOpen("frmLeadSearch", Sub(f)
                                                             Control(Of TextBox)(f, "txtName").Text = "Green"
                                                             Control(Of Button)(f, "btnSearch").PerformClick()
                                                             Control(Of DataGridView)(f, "dgvResults").Rows(0).Selected = True
                                                             Control(Of Button)(f, "btnOK").PerformClick()
                                                         End Sub)
        ' Works the customer search: searches by name, makes the first row current and presses
        ' Select.
        Dim oCustomers As Timer = WhenOpen("frmCustomerSearchSimple", Sub(f)
                                                                          Control(Of TextBox)(f, "txtName").Text = "Stone"
                                                                          Control(Of Button)(f, "btnSearch").PerformClick()
                                                                          Dim dgvResults As DataGridView = Control(Of DataGridView)(f, "dgvResults")
                                                                          dgvResults.CurrentCell = dgvResults.Rows(0).Cells("CustomerReference")
                                                                          Control(Of Button)(f, "btnSelect").PerformClick()
                                                                      End Sub)
        Try
            SignedIn(iPort)
            ' The right to make an outbound call.
            cSession.EmployeeFunction.Tables(0).Rows.Add(248, False)
            Using oMain As New Form, frm As New callarel.frmCustomerCall(True, 0)
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                ' Shown joins three parts with "/": the prospect box, the network label, and the
                ' Contact cells of the call history joined by commas. For the lead this gives its
                ' name and reference, an empty network, and one history entry.
                Dim Shown = Function() Control(Of Control)(frm, "txtProspect").Text & "/" & Control(Of Label)(frm, "lblNetwork").Text & "/" &
                                       String.Join(",", Control(Of DataGridView)(frm, "dgvCallHistory").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Contact").Value)))
                Control(Of Button)(frm, "btnLeadSearch").PerformClick()
                Application.DoEvents()
                Assert.Equal("Anna Green (L0001)//Anna Green", Shown())
                Control(Of Button)(frm, "btnCustomerSearch").PerformClick()
                Application.DoEvents()
                ' After the customer is picked, the network label is filled and the history is
                ' empty, so nothing of the lead is left over.
                Assert.Equal("Acme Trading Ltd (C000010)/O2/", Shown())
                Assert.Empty(lstMessages)
            End Using
        Finally
            oLeads.Dispose()
            oCustomers.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data, as the customer search's New and then Make Call open them: a customer saved
    ''' through the customer screen and called opens New Sale in the call centre on him and the address just saved.
    ''' </summary>
    <Fact>
    Public Sub CustomerCall_NewSaleOnACustomerJustSavedOpensOnHimAndHisAddress()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim sShown As String = Nothing
        ' Fills the new customer's name, phone and address, saves, and closes the form if saving
        ' left it open.
        Dim oCustomer As Timer = WhenOpen("frmCustomer", Sub(f)
                                                             Control(Of TextBox)(f, "txtFirstName").Text = "Nina"
                                                             Control(Of TextBox)(f, "txtLastName").Text = "Okafor"
                                                             Control(Of TextBox)(f, "txtPhone").Text = "01132000888"
                                                             Control(Of TextBox)(f, "txtPostCode").Text = "LS1 6EN"
                                                             Control(Of TextBox)(f, "txtAddressLine1").Text = "14 Boar Lane"
                                                             Control(Of TextBox)(f, "txtCity").Text = "Leeds"
                                                             Control(Of Button)(f, "btnSave").PerformClick()
                                                             If f.Visible Then f.Close()
                                                         End Sub)
        ' Records the sale screen's customer link and invoice address, joined by "/", then closes
        ' that screen.
        Dim oSale As Timer = WhenOpen("frmSaleCallCentre", Sub(f)
                                                               sShown = Control(Of Control)(f, "lnkCustomer").Text & "/" & Control(Of ComboBox)(f, "cmbInvoiceAddress").Text
                                                               f.Close()
                                                           End Sub)
        Try
            ' The session of the channel sale screens and the customer screen; the rights to make an outbound call and to sell in the call centre.
            ChannelSaleTests.SignedIn(ChannelSaleTests.StartServer(Nothing, oLog, sDataFile), 2, 0D)
            ' The customer screen's session settings are added on top of the channel-sale session.
            CustomerFormsTests.SignedIn()
            cSession.EmployeeFunction.Tables(0).Rows.Add(248)
            cSession.EmployeeFunction.Tables(0).Rows.Add(119)
            cSession.ChannelList = New DataSet
            ' The channel list holds only channel 2.
            Table(cSession.ChannelList, "tblChannel", "ChannelID").Rows.Add(2)
            Dim iCustomerID As Integer
            Using frm As New Calritro.View.Customer.frmCustomer()
                ' ShowDialog blocks until the customer form closes; oCustomer fills and saves it
                ' from inside that modal loop. The new customer's ID is read afterwards.
                frm.ShowDialog()
                iCustomerID = frm.CustomerID
            End Using
            Using oMain As New Form, frm As New callarel.frmCustomerCall(True, callarel.frmCustomerCall.ProspectType.Customer, iCustomerID, 0)
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                ' Member reaches the menu item; its click opens the call-centre sale screen, which
                ' oSale reads and closes.
                Member(Of ToolStripMenuItem)(frm, "tsmiCallCentre").PerformClick()
            End Using
            Assert.Empty(lstMessages)
            ' The server was asked for the saved customer by ID; the trailing space stops a longer
            ' ID from matching.
            Assert.Contains("CustomerSearchSaleForID CustomerID=" & iCustomerID & " ", oLog.ToString())
            ' The invoice address joins the address line, city and postcode with ", ".
            Assert.Equal("Nina Okafor/14 Boar Lane, Leeds, LS1 6EN", sShown)
        Finally
            oCustomer.Dispose()
            oSale.Dispose()
            oTimer.Dispose()
            cSession.ChannelList = Nothing
            CustomerFormsTests.SignedOut()
            ChannelSaleTests.SignedOut(sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A new lead from the lead search, on the shipped data: saved with no name, it is refused for
    ''' the first and last name the company makes mandatory; the title Mr sets the sex Male, and the
    ''' lead is saved with its name and sex.
    ''' </summary>
    <Fact>
    Public Sub Leads_ANewLeadIsSavedWithTheSexItsTitleTells()
        Dim dsServer As DataSet = ShippedData()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' No answers the missing-name question, so the save stops there.
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.No)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmLeads
                frm.CustomerType = 1
                frm.Show()
                Application.DoEvents()
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Lead first name, Lead last name have not been defined, do you want to continue?", lstMessages)
                ' With the question answered No, no LeadSave call reaches the server.
                Assert.DoesNotContain("LeadSave", oLog.ToString())
                ' The No timer is replaced by one answering Yes for the rest of the test. It is
                ' stored in oTimer so Finally disposes the current one.
                oTimer.Dispose()
                oTimer = AnswerMessages(lstMessages, DialogResult.Yes)
                Dim cboTitle As ComboBox = Control(Of ComboBox)(frm, "cboTitle")
                ' Mr sets Male and Mrs sets Female; Mr is picked again so the lead is saved as
                ' Male.
                cboTitle.SelectedIndex = cboTitle.FindStringExact("Mr")
                Assert.Equal("Male", Control(Of ComboBox)(frm, "cboSex").Text)
                cboTitle.SelectedIndex = cboTitle.FindStringExact("Mrs")
                Assert.Equal("Female", Control(Of ComboBox)(frm, "cboSex").Text)
                cboTitle.SelectedIndex = cboTitle.FindStringExact("Mr")
                Control(Of TextBox)(frm, "txtFirstName").Text = "Peter"
                Control(Of TextBox)(frm, "txtLastName").Text = "Jones"
                Control(Of TextBox)(frm, "txtPostCode").Text = "DT1 2BB"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Lead successfully saved", lstMessages)
                ' The new lead is read back as lead 2.
                Dim drContact As DataRow = Common.oWS.LeadDataList(2, "D1").Tables("tblLeadContact").Rows(0)
                Assert.Equal({"Peter", "Jones"}, {CStr(drContact("FirstName")), CStr(drContact("LastName"))})
                ' The saved Sex is 2, the value stored for the Male the title chose.
                Assert.Equal(2, CInt(drContact("Sex")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The shipped lead L0001 with no budget, no monthly expenditure and no address: it opens with
    ''' its name and a budget of 0, and an edited name is saved.
    ''' </summary>
    <Fact>
    Public Sub Leads_ALeadWithNoBudgetNorAddressOpensAndItsEditIsSaved()
        Dim dsServer As DataSet = ShippedData()
        ' Shipped lead 1 loses its budget, its monthly expenditure and its address row before the
        ' data is written for the server.
        dsServer.Tables("tblLead").Select("LeadID=1")(0)("Budget") = DBNull.Value
        dsServer.Tables("tblLeadOpportunity").Select("LeadID=1")(0)("Monthlyexpenditure") = DBNull.Value
        dsServer.Tables("tblLeadContactAddress").Select("LeadID=1")(0).Delete()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            cSession.CompanyData = New DataSet
            Using frm As New callarel.frmLeads
                frm.LeadID = {1}
                frm.LeadReferences = {"L0001"}
                frm.Show()
                Application.DoEvents()
                ' Both null amounts are shown as "0".
                Assert.Equal({"Green", "0", "0"}, {Control(Of TextBox)(frm, "txtLastName").Text, Control(Of TextBox)(frm, "txtBudgest").Text, Control(Of TextBox)(frm, "txtMonthlyExpenditure").Text})
                Control(Of TextBox)(frm, "txtFirstName").Text = "Annie"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Lead successfully saved", lstMessages)
                ' The server now holds the edited first name for lead 1.
                Assert.Equal("Annie", CStr(Common.oWS.LeadDataList(1, "D1").Tables("tblLeadContact").Rows(0)("FirstName")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The shipped lead L0001 with a plain fax (type 4), made a corporate lead: the corporate fax
    ''' typed is saved as its own row (type 8) beside the plain one.
    ''' </summary>
    <Fact>
    Public Sub Leads_TheCorporateFaxOfALeadWithAPlainFaxIsSaved()
        Dim dsServer As DataSet = ShippedData()
        Dim tblCommunication As DataTable = dsServer.Tables("tblLeadContactCommunication")
        Dim drFax As DataRow = tblCommunication.NewRow()
        ' The new row copies lead 1's first communication row, so it keeps the same lead and
        ' contact. It then gets ID 2, type 4 and its own number.
        drFax.ItemArray = tblCommunication.Select("LeadID=1")(0).ItemArray
        drFax("LeadContactCommunicationID") = 2
        drFax("CommunicationTypeID") = 4
        drFax("CommunicationData") = "01234555777"
        tblCommunication.Rows.Add(drFax)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            cSession.CompanyData = New DataSet
            Using frm As New callarel.frmLeads
                frm.LeadID = {1}
                frm.LeadReferences = {"L0001"}
                frm.Show()
                Application.DoEvents()
                ' Switched to corporate, where txtFaxCor is in use.
                Control(Of ComboBox)(frm, "cboCustomerType").SelectedValue = 2
                Application.DoEvents()
                Control(Of TextBox)(frm, "txtFaxCor").Text = "01234555888"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Lead successfully saved", lstMessages)
                Dim tblSaved As DataTable = Common.oWS.LeadDataList(1, "D1").Tables("tblLeadContactCommunication")
                ' Exactly one row of type 8 holds the typed fax.
                Assert.Equal(1, tblSaved.Select("CommunicationTypeID=8 AND CommunicationData='01234555888'").Length)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The lead the server holds (the shipped L0001), found by the lead search: Select opens it with its name,
    ''' phone and address, and an edited name and mobile number are saved under its own ID.
    ''' </summary>
    <Fact>
    Public Sub LeadSearch_AFoundLeadOpensWithItsValuesAndItsEditIsSaved()
        Dim dsServer As DataSet = ShippedData()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Dim lstShown As New List(Of String)
        Dim oLeadTimer As New Timer With {.Interval = 200}
        Dim iTicks As Integer
        ' Polls every 200 ms for frmLeads and waits until its last-name box is filled or 50 ticks,
        ' about 10 seconds, have passed. It then records four boxes, edits the first name and the
        ' second phone, saves, and closes the lead form.
        AddHandler oLeadTimer.Tick, Sub()
                                        Dim fLead As Form = Application.OpenForms.OfType(Of callarel.frmLeads).FirstOrDefault()
                                        iTicks += 1
                                        ' The iTicks bound keeps an empty last name from holding
                                        ' the timer forever.
                                        If fLead Is Nothing OrElse (Control(Of TextBox)(fLead, "txtLastName").Text = "" AndAlso iTicks < 50) Then Exit Sub
                                        oLeadTimer.Stop()
                                        For Each sName As String In {"txtFirstName", "txtLastName", "txtComunicationType1", "txtPostCode"}
                                            lstShown.Add(Control(Of TextBox)(fLead, sName).Text)
                                        Next
                                        Control(Of TextBox)(fLead, "txtFirstName").Text = "Annie"
                                        Control(Of TextBox)(fLead, "txtComunicationType2").Text = "07700900111"
                                        Control(Of Button)(fLead, "btnSave").PerformClick()
                                        fLead.Close()
                                    End Sub
        Try
            SignedIn(iPort)
            cSession.CompanyData = New DataSet
            Using frm As New callarel.frmLeadSearch
                frm.Show()
                Application.DoEvents()
                ' A name no lead holds lists none.
                Control(Of TextBox)(frm, "txtName").Text = "Zebedee"
                Control(Of Button)(frm, "btnSearch").PerformClick()
                ' A count of 0 also shows the grid has no new-row line.
                Assert.Equal(0, Control(Of DataGridView)(frm, "dgvResults").Rows.Count)
                Control(Of TextBox)(frm, "txtName").Text = "Green"
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Assert.Equal(1, Control(Of DataGridView)(frm, "dgvResults").Rows.Count)
                oLeadTimer.Start()
                ' lstShown is checked as soon as the click returns, so the lead form opened, was
                ' worked by the timer and closed within this click.
                Control(Of Button)(frm, "btnOK").PerformClick()
                Assert.Equal({"Anna", "Green", "01234555666", "DT1 4DD"}, lstShown)
                Assert.Contains("Lead successfully saved", lstMessages)
                Dim dsLead As DataSet = Common.oWS.LeadDataList(1, "D1")
                Assert.Equal("Annie", CStr(dsLead.Tables("tblLeadContact").Rows(0)("FirstName")))
                ' The second phone typed is now among the lead's communication rows on the server.
                Assert.Contains("07700900111", dsLead.Tables("tblLeadContactCommunication").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("CommunicationData"))))
                frm.Close()
            End Using
        Finally
            oLeadTimer.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's View Tasks opens it, on the shipped data: the task due (T0001) is listed, and Select on it
    ''' opens campaign processing on its campaign and prospect.
    ''' </summary>
    <Fact>
    Public Sub Tasks_TheTaskDueOpensItsProspectInCampaignProcessing()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim sShown As String = Nothing
        Dim oCampaignTimer As New Timer With {.Interval = 200}
        ' Waits for frmProcessCampaign to be open and visible, records its campaign code and
        ' contact joined by "/", then closes it.
        AddHandler oCampaignTimer.Tick, Sub()
                                            Dim fCampaign As Form = Application.OpenForms.OfType(Of callarel.frmProcessCampaign).FirstOrDefault()
                                            If fCampaign Is Nothing OrElse Not fCampaign.Visible Then Exit Sub
                                            oCampaignTimer.Stop()
                                            sShown = Control(Of TextBox)(fCampaign, "txtCampaignCode").Text & "/" & Control(Of ComboBox)(fCampaign, "cmbContact").Text
                                            fCampaign.Close()
                                        End Sub
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmTasks
                frm.Show()
                Application.DoEvents()
                Dim dgvResult As DataGridView = Control(Of DataGridView)(frm, "dgvResult")
                ' Cell 1 of the first row shows the task reference.
                Assert.Equal("T0001", CStr(dgvResult.Rows(0).Cells(1).Value))
                ' Cell 0 is the tick box that marks the task for Select.
                dgvResult.Rows(0).Cells(0).Value = True
                oCampaignTimer.Start()
                Control(Of Button)(frm, "btnSelect").PerformClick()
                Assert.Equal("SU/Ann Lee", sShown)
                frm.Close()
            End Using
        Finally
            oCampaignTimer.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' View Tasks on the shipped data: the task due, ticked and ignored, is no longer listed as due, and the
    ''' server holds it with its new status.
    ''' </summary>
    <Fact>
    Public Sub Tasks_AnIgnoredTaskIsNoLongerListedAsDue()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmTasks
                frm.Show()
                Application.DoEvents()
                Dim dgvResult As DataGridView = Control(Of DataGridView)(frm, "dgvResult")
                dgvResult.Rows(0).Cells(0).Value = True
                Control(Of Button)(frm, "btnIgnore").PerformClick()
                ' Ignore removed the only due task, leaving the grid empty.
                Assert.Equal(0, dgvResult.Rows.Count)
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
            ' The task is read back through TaskList, and Select finds TaskID 1.
            Dim drTask As DataRow = Common.oWS.TaskList(1, 1, "D1").Tables(0).Select("TaskID = 1")(0)
            ' Both are compared as strings: status ID 3 and status name Ignored.
            Assert.Equal({"3", "Ignored"}, {CStr(drTask("TaskStatusID")), CStr(drTask("Status"))})
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A set-up list screen opened on the shipped data: a row of the given columns and values is added to its grid's table,
    ''' as the grid's new row adds it, and Save pressed (its questions answered Yes). Gives the messages shown, the stand-in's
    ''' log and, after the save, the grid's rows as the screen lists them again (cells joined by "/").
    ''' </summary>
    Friend Shared Function AddedAndSaved(ByVal frm As Form, ByVal sGrid As String, ByVal sColumns As String, ParamArray aValues() As Object) As String
        ' Starts its own server on the shipped data and signs in, so each caller passes a freshly
        ' made form, which Finally closes and disposes. The returned text is the messages, the
        ' server log and the grid rows, separated by line feeds, so callers assert on substrings.
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            frm.Show()
            Application.DoEvents()
            Dim dgv As DataGridView = Control(Of DataGridView)(frm, sGrid)
            ' The form's BindingContext resolves DataSource plus DataMember to the DataView the
            ' grid actually shows.
            Dim dv As DataView = CType(CType(frm.BindingContext(dgv.DataSource, dgv.DataMember), CurrencyManager).List, DataView)
            Dim drNew As DataRow = dv.Table.NewRow()
            ' Values are matched to column names by position, and names without a value stay null.
            ' For example, with "CustomerTypeID,Description", 1, "Found us online", Name stays
            ' null and the row lists as 1//Found us online.
            For i As Integer = 0 To aValues.Length - 1
                drNew(sColumns.Split(","c)(i)) = aValues(i)
            Next
            dv.Table.Rows.Add(drNew)
            Control(Of Button)(frm, "btnSave").PerformClick()
            Application.DoEvents()
            ' Each grid row becomes its cells joined by "/", with Convert.ToString giving "" for
            ' null; rows are joined by line feeds.
            Dim sRows As String = String.Join(vbLf, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("/", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)))))
            Return String.Join(vbLf, lstMessages) & vbLf & oLog.ToString() & vbLf & sRows
        Finally
            frm.Close()
            frm.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Function

    <Fact>
    Public Sub ActivityType_ANewTypeIsSavedAndListed()
        Dim sResult As String = AddedAndSaved(New callarel.frmActivityType, "dgvResults", "Name,Description", "Visit", "Shop visit")
        ' One ActivityTypeSave call carrying one row, after which the type is listed with its name
        ' and description.
        Assert.Contains("ActivityTypeSave dsChanges=DataSet[tblActivityType(1)]", sResult)
        Assert.Contains("Visit/Shop visit", sResult)
    End Sub

    <Fact>
    Public Sub CallResult_ANewResultIsSavedWithItsProspectStatusAndListed()
        Dim sResult As String = AddedAndSaved(New callarel.frmCallResult, "dgvResults", "Name,Description,CampaignProspectStatusID", "No answer", "Nobody answered", 1)
        ' The check stops before the closing bracket, so more tables in the same save would still
        ' match.
        Assert.Contains("CallResultSave dsChanges=DataSet[tblCallResult(1)", sResult)
        Assert.Contains("No answer/Nobody answered/1", sResult)
    End Sub

    <Fact>
    Public Sub CustomerCategory_ANewCategoryIsSavedAndListed()
        Dim sResult As String = AddedAndSaved(New callarel.frmCustomerCategory, "dgvResults", "Name,Description", "Silver", "Silver customers")
        Assert.Contains("CustomerCategorySave dsChanges=DataSet[tblCustomerCategory(1)]", sResult)
        Assert.Contains("Silver/Silver customers", sResult)
    End Sub

    <Fact>
    Public Sub CustomerSource_ANewSourceIsSavedForItsCustomerTypeAndListed()
        Dim sResult As String = AddedAndSaved(New callarel.frmCustomerSource, "dgvResults", "CustomerTypeID,Name,Description", 1, "Web", "Found us online")
        ' A customer source is saved through SourceUpdate with one row, then listed under its
        ' customer type 1.
        Assert.Contains("SourceUpdate oSource=DataSet[tblCustomerSource(1)]", sResult)
        Assert.Contains("1/Web/Found us online", sResult)
    End Sub

    <Fact>
    Public Sub CustomerSource_ASaveRefusedForABlankNameKeepsTheRowInTheGrid()
        Dim sResult As String = AddedAndSaved(New callarel.frmCustomerSource, "dgvResults", "CustomerTypeID,Description", 1, "Found us online")
        ' Without a name the save is refused: the message appears, no SourceUpdate is logged, and
        ' the row stays listed with an empty name between the slashes.
        Assert.Contains("Name cannot be blank.", sResult)
        Assert.DoesNotContain("SourceUpdate", sResult)
        Assert.Contains("1//Found us online", sResult)
    End Sub

    <Fact>
    Public Sub CustomerDeliveryStatus_ANewStatusIsSavedWithItsTypeAndOneWithoutRefused()
        Dim sResult As String = AddedAndSaved(New callarel.frmCustomerDeliveryStatus, "dgvDetails", "Name,Description,CustomerDeliveryStatusTypeID", "Returned", "Sent back by the courier", 2)
        Assert.Contains("CustomerDeliveryStatusUpdate dsChanges=DataSet[tblCustomerDeliveryStatus(1)]", sResult)
        ' A second run without CustomerDeliveryStatusTypeID, on a new form and a new server, must
        ' be refused before any update call.
        sResult = AddedAndSaved(New callarel.frmCustomerDeliveryStatus, "dgvDetails", "Name,Description", "Returned", "Sent back by the courier")
        Assert.Contains("Delivery status type(s) cannot be blank.", sResult)
        Assert.DoesNotContain("CustomerDeliveryStatusUpdate", sResult)
    End Sub

    ''' <summary>
    ''' As the main window's Message Compose opens it, on the shipped data: To lists the users, the one ticked is the
    ''' recipient, Send saves the message with its recipient, and the sender's search finds it.
    ''' </summary>
    <Fact>
    Public Sub MessageComposer_AMessageToAUserIsSentAndFound()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim oRecipientTimer As New Timer With {.Interval = 200}
        AddHandler oRecipientTimer.Tick, Sub()
                                             ' Waits for the recipient dialog to be visible, picks
                                             ' recipient type 1, ticks the first row and presses
                                             ' OK.
                                             Dim fRecipient As Form = Application.OpenForms.OfType(Of callarel.frmMessageRecipient).FirstOrDefault()
                                             If fRecipient Is Nothing OrElse Not fRecipient.Visible Then Exit Sub
                                             oRecipientTimer.Stop()
                                             Control(Of ComboBox)(fRecipient, "cmbRecipientType").SelectedValue = 1
                                             Control(Of DataGridView)(fRecipient, "dgvRecipient").Rows(0).Cells(0).Value = True
                                             Control(Of Button)(fRecipient, "btnOK").PerformClick()
                                         End Sub
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmMessageComposer
                frm.Show()
                Application.DoEvents()
                oRecipientTimer.Start()
                ' The To click returns only after the recipient dialog closed, so the recipient
                ' box is already filled.
                Control(Of Button)(frm, "btnTo").PerformClick()
                Assert.Equal("System Administrator", Control(Of TextBox)(frm, "txtRecipient").Text)
                Control(Of TextBox)(frm, "txtSubject").Text = "Stock take on Friday"
                Control(Of TextBox)(frm, "txtMessage").Text = "Please count the chargers."
                Control(Of Button)(frm, "btnSend").PerformClick()
                ' One recipient row was sent with the message.
                Assert.Contains("tblMessageRecipient(1)", oLog.ToString())
                ' The sender's search runs through the web service, and the subject typed must be
                ' among the headers found.
                Dim dtFound As DataTable = Common.oWS.MessageSearchSelect(1, 0, 1, "", "", #1/1/1800#, #1/1/1800#, False, False, False, True, "D1").Tables("tblMessage")
                Assert.Contains("Stock take on Friday", dtFound.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("MessageHeader"))))
                Assert.Empty(lstMessages)
            End Using
        Finally
            oRecipientTimer.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As Message Compose's To opens it: the two security groups ticked share their one member, who gets the
    ''' message sent once.
    ''' </summary>
    <Fact>
    Public Sub MessageRecipient_AMemberOfTwoTickedGroupsGetsTheMessageOnce()
        Dim dsServer As DataSet = ShippedData()
        Dim tblEmployeeGroup As DataTable = dsServer.Tables("tblEmployeeGroup")
        ' Group rows get an EmployeeID column; the first row is given employee 1, and a second row
        ' is added positionally as 2, 1, 1.
        tblEmployeeGroup.Columns.Add("EmployeeID", GetType(Integer))
        tblEmployeeGroup.Rows(0)("EmployeeID") = 1
        tblEmployeeGroup.Rows.Add(2, 1, 1)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim oRecipientTimer As New Timer With {.Interval = 200}
        AddHandler oRecipientTimer.Tick, Sub()
                                             Dim fRecipient As Form = Application.OpenForms.OfType(Of callarel.frmMessageRecipient).FirstOrDefault()
                                             If fRecipient Is Nothing OrElse Not fRecipient.Visible Then Exit Sub
                                             oRecipientTimer.Stop()
                                             ' Recipient type 3 lists groups, and the first two
                                             ' rows are ticked.
                                             Control(Of ComboBox)(fRecipient, "cmbRecipientType").SelectedValue = 3
                                             Control(Of DataGridView)(fRecipient, "dgvRecipient").Rows(0).Cells(0).Value = True
                                             Control(Of DataGridView)(fRecipient, "dgvRecipient").Rows(1).Cells(0).Value = True
                                             Control(Of Button)(fRecipient, "btnOK").PerformClick()
                                         End Sub
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmMessageComposer
                frm.Show()
                Application.DoEvents()
                oRecipientTimer.Start()
                Control(Of Button)(frm, "btnTo").PerformClick()
                ' The ticked group names are joined with "; ".
                Assert.Equal("Administrators; Sales", Control(Of TextBox)(frm, "txtRecipient").Text)
                Control(Of TextBox)(frm, "txtSubject").Text = "Stock take on Friday"
                Control(Of Button)(frm, "btnSend").PerformClick()
                ' One recipient row is sent although two groups were ticked, since both hold the
                ' same single member.
                Assert.Contains("tblMessageRecipient(1)", oLog.ToString())
                Assert.Empty(lstMessages)
            End Using
        Finally
            oRecipientTimer.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Campaign button opens it, on the shipped data: a new campaign opens blank, and one
    ''' named, coded and put in the shipped campaign category and a group is saved.
    ''' </summary>
    <Fact>
    Public Sub MarketingCampaign_TheEditedCampaignIsSaved()
        Dim dsServer As DataSet = ShippedData()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            ' The right to the marketing campaign screen, and the channels as the sign-in keeps them.
            cSession.EmployeeFunction.Tables(0).Rows.Add(240, False)
            ' The channel list is fetched from the server and kept in the session as the sign-in
            ' keeps it.
            cSession.ChannelList = Common.oWS.ChannelList("D1")
            Using frm As New callarel.frmMarketingCampaign With {.SetMode = callarel.frmMarketingCampaign.Mode.NewBlank}
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Assert.Equal("", Control(Of TextBox)(frm, "txtCampaignName").Text)
                Control(Of TextBox)(frm, "txtCampaignName").Text = "Winter renewals"
                Control(Of TextBox)(frm, "txtCode").Text = "WR1"
                ' The category is chosen by its text, and the group by its second item.
                Control(Of ComboBox)(frm, "cbCompaignCategory").Text = "Retention"
                Control(Of ComboBox)(frm, "cbCampaignGroup").SelectedIndex = 1
                Control(Of TextBox)(frm, "txtObjective").Text = "Renew every contract due"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Successfully saved.", lstMessages)
                ' The server's campaign list now includes the objective typed.
                Assert.Contains("Renew every contract due", Common.oWS.CampaignList(0, "D1").Tables("tblCampaign").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Objective"))))
                frm.Close()
            End Using
        Finally
            cSession.ChannelList = Nothing
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A new campaign whose estimated cost is typed with two decimal points is not saved: the
    ''' error is shown and no "Successfully saved." follows it.
    ''' </summary>
    <Fact>
    Public Sub MarketingCampaign_AMistypedEstimateIsNotSaved()
        Dim dsServer As DataSet = ShippedData()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            cSession.EmployeeFunction.Tables(0).Rows.Add(240, False)
            cSession.ChannelList = Common.oWS.ChannelList("D1")
            Using frm As New callarel.frmMarketingCampaign With {.SetMode = callarel.frmMarketingCampaign.Mode.NewBlank}
                frm.Show()
                Application.DoEvents()
                Control(Of TextBox)(frm, "txtCampaignName").Text = "Winter renewals"
                Control(Of TextBox)(frm, "txtCode").Text = "WR1"
                Control(Of ComboBox)(frm, "cbCompaignCategory").Text = "Retention"
                Control(Of ComboBox)(frm, "cbCampaignGroup").SelectedIndex = 1
                Control(Of TextBox)(frm, "txtObjective").Text = "Renew every contract due"
                ' A cost with two decimal points.
                Control(Of TextBox)(frm, "txtEstimateCost").Text = "12.5.0"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' Some message was shown, none of them the success text.
                Assert.NotEmpty(lstMessages)
                Assert.DoesNotContain("Successfully saved.", lstMessages)
                ' ToString rather than CStr, so a campaign with a null objective does not throw
                ' while the list is searched.
                Assert.DoesNotContain("Renew every contract due", Common.oWS.CampaignList(0, "D1").Tables("tblCampaign").Rows.Cast(Of DataRow).Select(Function(r) r("Objective").ToString()))
                frm.Close()
            End Using
        Finally
            cSession.ChannelList = Nothing
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A finished campaign whose prospects go to their account managers shows its allocation
    ''' read-only: the button that adds allocation options is disabled.
    ''' </summary>
    <Fact>
    Public Sub MarketingCampaign_AFinishedCampaignsAllocationCannotBeEdited()
        Dim dsServer As DataSet = ShippedData()
        Dim drCampaign As DataRow = dsServer.Tables("tblCampaign").Select("CampaignID = 4")(0)
        ' Campaign 4 gets status 4 and allocation 1, and a matching allocation row is added
        ' positionally.
        drCampaign("CampaignStatusID") = 4
        drCampaign("CallListAllocationID") = 1
        dsServer.Tables("tblCallListAllocation").Rows.Add(1, 4, 1, 1, 1)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.EmployeeFunction.Tables(0).Rows.Add(240, False)
            cSession.ChannelList = Common.oWS.ChannelList("D1")
            Using frm As New callarel.frmMarketingCampaign With {.SetMode = callarel.frmMarketingCampaign.Mode.Display, .CampaignID = 4}
                frm.Show()
                Application.DoEvents()
                ' The allocation tab is brought to the front, and DoEvents lets its selection
                ' handling run before its controls are checked.
                Control(Of TabControl)(frm, "tcMain").SelectedTab = Control(Of TabPage)(frm, "tpAllocation")
                Application.DoEvents()
                Assert.True(Control(Of RadioButton)(frm, "rbAllocateToAccountMamager").Checked)
                ' The button that adds allocation options is disabled, so the finished campaign's
                ' allocation cannot be changed.
                Assert.False(Control(Of Button)(frm, "btnAllocationOptions").Enabled)
                frm.Close()
            End Using
        Finally
            cSession.ChannelList = Nothing
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

End Class
