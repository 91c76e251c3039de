' Drives the administration screens of callarel through their own forms against a
' CalritroServices.Server started for each test, then checks what the screen showed and what
' reached the server. Each test builds a DataSet of server tables or takes ShippedData.
' StartServer writes that data to a temp XML file and routes Console output into a StringWriter
' that serves as the call log. SignedIn fills the shared cSession and points Common.oWS at the
' server's port, while an AnswerMessages timer closes message boxes and records their text.
' Assertions read the log, the recorded messages and the server's data through Common.oWS, and
' each Finally undoes the setup so no shared state leaks. Option Compare Text makes the = string
' comparisons here case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's administration screens (users, networks, company workflows) against the server
''' stand-in, signed in as frmLogin leaves the session.
''' </summary>
Public Class AdminTests

    ''' <summary>
    ''' Finds a control by its Name anywhere under the form, nested containers included
    ''' (searchAllChildren True), and takes the first match. A name that matches nothing fails with
    ''' an index error on the empty array, and a control of another type fails the cast, so a
    ''' renamed or retyped designer control shows up here rather than as a wrong assertion.
    ''' </summary>
    Private Shared Function Control(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>
    ''' A control of the form that its designer leaves unnamed.
    ''' </summary>
    Private Shared Function Member(Of T)(ByVal oForm As Form, ByVal sName As String) As T
        ' Reads the form's instance property of that name, public or not, by reflection, because
        ' Controls.Find matches only the Name property and an unnamed control has none to match.
        ' Visual Basic exposes controls declared WithEvents as properties, which is why
        ' GetProperty is used rather than GetField. A missing member makes GetProperty return
        ' Nothing, so the GetValue call fails.
        Return CType(oForm.GetType().GetProperty(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(oForm), T)
    End Function

    ''' <summary>
    ''' The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.
    ''' </summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        ' Fills the shared session in the shape the forms read after sign-in. Every value here is
        ' static state and stays until SignedOut or another test overwrites it. The password is
        ' held in the form Common.EncodePassword gives it.
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        ' The signed-in employee ID is set both in cSession and in callarel.mCommon; SignedOut
        ' clears only the mCommon copy.
        cSession.LogedInEmployeeID = 1
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        cSession.SiteList = New DataSet
        ' Table takes the DataSet, the table name, then comma-separated column lists, and every
        ' Rows.Add in this file gives the values in the order of those lists. Here site 1 matches
        ' the LogedInSiteID set above.
        Table(cSession.SiteList, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
        cSession.SystemSettings = New DataSet
        ' System setting 1090 holds "6", and the password test expects "at least 6 characters", so
        ' the details screen takes its minimum length from this row.
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value").Rows.Add(1090, "6")
        cSession.EmployeeFunction = New DataSet
        ' The rights table is created with no rows, so no FunctionID is granted until a test adds
        ' one, as the dealer rights test does.
        Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", "bIsOverride")
        ' The URL is built from the port StartServer picked, so each test reaches only its own
        ' server. oWS is created after ServerPath is set and gets the same address.
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    ''' <summary>
    ''' Undoes the parts of SignedIn that hold data sets or the client, so a later test starts with
    ''' no server address and no client aimed at a stopped port. DealerCode, UserName, Password,
    ''' site ID and currency stay as SignedIn set them; the next SignedIn overwrites them.
    ''' </summary>
    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        cSession.SiteList = Nothing
        cSession.SystemSettings = Nothing
        cSession.EmployeeFunction = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>
    ''' Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.
    ''' </summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        ' GetTempFileName creates an empty file with a unique name, which WriteXml then
        ' overwrites. WriteSchema stores column types, keys, AutoIncrement settings and
        ' ExtendedProperties alongside the rows, so the negative seeds and Methods tags set by the
        ' tests reach the server.
        sDataFile = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' CodeBase is a file URI; Uri.LocalPath turns it into a path, and the folder holding the
        ' server assembly is handed to the server.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Binding to port 0 lets the operating system choose a free loopback port. The listener is
        ' read for that number and then stopped so that the server can bind it.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' The server's calls are checked through oLog, which receives whatever is written to
        ' Console. The Synchronized wrapper serializes writes made from other threads. It is set
        ' before Start so no early line is missed, and each test's Finally puts standard output
        ' back.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    ''' <summary>
    ''' Answers each message box the screen shows with OK and keeps its text.
    ''' </summary>
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String)) As Timer
        ' A Windows Forms timer ticks on the UI thread, even while a modal box runs its own
        ' message loop. A box shown from a button click is therefore answered before PerformClick
        ' returns.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' Boxes are picked out among the open forms by a type name
                                    ' containing MessageBox. The list is copied with ToList
                                    ' because closing a form changes Application.OpenForms while
                                    ' the loop runs.
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        ' The text comes from the private field msgbox_text when
                                        ' the box type has one; otherwise the box's caption is
                                        ' recorded instead.
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        ' DialogResult is set before Close so the code that showed
                                        ' the box receives OK.
                                        oBox.DialogResult = DialogResult.OK
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        ' The running timer is returned so the caller can dispose it in Finally; until then it
        ' answers every box that appears.
        Return oTimer
    End Function

    ''' <summary>
    ''' Opens user 7 and tries two passwords, each breaking a different rule. Each save must show
    ''' that rule's message, keep the form open and send no EmployeeSave.
    ''' </summary>
    <Fact>
    Public Sub UserDetails_RefusesANewPasswordThatBreaksTheRulesAndSavesNothing()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblTitle", "TitleID", , "TitleName").Rows.Add(1, "Mr")
        Table(dsServer, "tblEmployeeCategory", "EmployeeCategoryID", , "Name").Rows.Add(1, "Sales")
        Table(dsServer, "tblChannel", "ChannelID", , "Name").Rows.Add(1, "Retail")
        Table(dsServer, "tblCountry", "CountryID", , "Name").Rows.Add(1, "United Kingdom")
        Table(dsServer, "tblLocation", "LocationID", , "Name").Rows.Add(5, "Shop floor")
        ' The values follow the three lists: six IDs, two flags, then twelve texts.
        ' StockLocationID 5 is the Shop floor location above, and the stored password is the
        ' encoding of secret1.
        Table(dsServer, "tblEmployee", "EmployeeID,TitleID,DefaultSiteID,EmployeeCategoryID,DefaultChannelID,StockLocationID", "IsActive,bAccountLocked", "UserName,FirstName,MiddleName,LastName,JobTitle,Description,Barcode,WorkPhone,HomePhone,Mobile,Email,Password").Rows.Add(7, 1, 1, 1, 1, 5, True, False, "jsmith", "John", "", "Smith", "Sales", "", "", "", "", "", "", Common.EncodePassword("secret1"))
        Table(dsServer, "tblEmployeeRole", "RoleID,UserGroupTypeID", "Allowed", "Name").Rows.Add(3, 1, True, "Till")
        Table(dsServer, "tblEmployeeTarget", "EmployeeTargetID,EmployeeID,Month,Year,NoOfDays", , "Amount")
        ' The rules: at least one digit, at least two letters.
        Table(dsServer, "tblPasswordRefData", "PasswordRefDataID,DataType,Length", "IsMandatory", "Name").Rows.Add(1, 2, 1, True, "numeric")
        ' Each rule row reads PasswordRefDataID, DataType, Length, IsMandatory, Name. With the row
        ' above, a password needs 1 numeric character and 2 alphabetic ones.
        dsServer.Tables("tblPasswordRefData").Rows.Add(2, 1, 2, True, "alphabetic")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        ' The server was given the file written inside StartServer, so changes made to dsServer
        ' after this call are not in it.
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The timer starts before the form is shown, so boxes raised while loading are answered
        ' too.
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As frmUserSearch opens the user picked in its list.
            Using frm As New callarel.frmUserDetails()
                ' EmployeeID is set before Show, so the form loads user 7; the log later confirms
                ' the GetEmployee EmployeeID=7 call.
                frm.EmployeeID = 7
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                ' DoEvents runs queued window messages, timer ticks included, before the loaded
                ' values are checked.
                Application.DoEvents()
                Assert.Equal("jsmith", Control(Of TextBox)(frm, "txtUserName").Text)
                Assert.Equal("Smith", Control(Of TextBox)(frm, "txtLastName").Text)

                ' Long enough, but with no digit.
                Control(Of TextBox)(frm, "txtNewPassWord").Text = "letmein"
                ' Trace for "letmein": its 7 characters meet the 6 of setting 1090 and its 7
                ' letters meet the alphabetic 2. It has 0 digits against the numeric 1, so the
                ' numeric message is the one expected.
                Control(Of TextBox)(frm, "txtComfirmPassword").Text = "letmein"
                ' PerformClick runs the save synchronously, and any box it shows is answered by
                ' the timer inside that call.
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains(lstMessages, Function(s) s.Contains("Must contain at least 1 numeric characters."))
                ' The form still being visible shows that the refused save did not close it.
                Assert.True(frm.Visible)
                ' No EmployeeSave line in the server's log shows that nothing was sent for saving.
                Assert.DoesNotContain("EmployeeSave", oLog.ToString())

                ' Too short: the length of system setting 1090 comes first.
                lstMessages.Clear()
                ' Trace for "ab1": its 2 letters and 1 digit meet both character rules, so only
                ' the length can refuse it, 3 against the 6 of setting 1090.
                Control(Of TextBox)(frm, "txtNewPassWord").Text = "ab1"
                Control(Of TextBox)(frm, "txtComfirmPassword").Text = "ab1"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains(lstMessages, Function(s) s.Contains("Password must be at least 6 characters long."))
                Assert.DoesNotContain("EmployeeSave", oLog.ToString())
                ' The log did record this form's load call, so the missing EmployeeSave is checked
                ' against a log that was capturing its traffic.
                Assert.Contains("GetEmployee EmployeeID=7", oLog.ToString())
                frm.Close()
            End Using
        Finally
            ' The timer is disposed first so it stops answering boxes, and the server is stopped
            ' before its data file is deleted.
            oTimer.Dispose()
            oServer.Stop()
            ' A new auto-flushing writer on standard output replaces oLog as Console's target, so
            ' later lines do not pile up in this test's log or sit in a buffer.
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            ' SignedOut runs last, after the server is stopped, so no client is left aimed at the
            ' freed port.
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Loads two networks, edits the second one's Description in the grid without leaving the cell,
    ''' saves, and reads the row back from the server.
    ''' </summary>
    <Fact>
    Public Sub Network_SavesTheEditedNetworkToTheServer()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(4, "Distributor")
        Dim tblNetwork As DataTable = Table(dsServer, "tblNetwork", "NetworkID,DefaultServiceProviderID,UpgradeMethodID,RenewalEligibilityPeriod,PersonalCreditCheckValidityPeriod,CorporateCreditCheckValidityPeriod,CreatedEmployeeID", "Active,bAllowRunningTotalMatrix,bAddRemainingDurationinUpgrade", "Name,Description,NetworkDealerCode")
        ' Logo is added as a Byte() column after the ones Table made, so it comes last in each
        ' row's values.
        tblNetwork.Columns.Add("Logo", GetType(Byte()))
        Dim bLogo As Byte()
        ' A blank 8 by 8 bitmap saved as PNG gives logo bytes that decode as an image. Both
        ' streams are disposed once the bytes are taken.
        Using oLogo As New System.Drawing.Bitmap(8, 8), oStream As New MemoryStream
            oLogo.Save(oStream, System.Drawing.Imaging.ImageFormat.Png)
            bLogo = oStream.ToArray()
        End Using
        tblNetwork.Rows.Add(1, 4, 1, 11, 30, 30, 1, True, False, False, "Vodafone", "", "VF01", bLogo)
        ' Network 2 has DBNull as its provider and upgrade method, and after saving the assertions
        ' check that both come back as DBNull.
        tblNetwork.Rows.Add(2, DBNull.Value, DBNull.Value, 11, 30, 30, 1, True, False, False, "O2", "", "O201", bLogo)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As the main window's Network button opens it.
            Using frm As New callarel.frmNetwork()
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                Application.DoEvents()
                ' The grid is reached through Member because Controls.Find cannot find it by name.
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvNetwork")
                ' IsNewRow is skipped because a grid that allows adding shows an empty row at the
                ' end. The names must come in the server's row order.
                Assert.Equal({"Vodafone", "O2"}, dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Name").Value)).ToArray())

                ' Typed into the cell, which is still in edit when Save is pressed.
                dgv.CurrentCell = dgv.Rows(1).Cells("Description")
                ' After BeginEdit, the changed text sits in the editing control, not yet committed
                ' to the cell. The save has to commit it for Description to arrive.
                dgv.BeginEdit(True)
                dgv.EditingControl.Text = "Telefonica"
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()

                Assert.Contains("Network(s) successfully saved.", lstMessages)
                ' Every row shown went back (the grid marks each with its Browse link).
                Assert.Contains("NetworkUpdate oNetwork=DataSet[tblNetwork(2)]", oLog.ToString())
                ' Reading back through oWS checks the server's stored row rather than the form's
                ' copy. NetworkSelect is called with 0 and the dealer code, and network 2 is
                ' picked by filter.
                Dim drServer As DataRow = Common.oWS.NetworkSelect(0, "D1").Tables("tblNetwork").Select("NetworkID = 2")(0)
                Assert.Equal("Telefonica", CStr(drServer("Description")))
                ' The <<Not Set>> provider and upgrade method are saved as no value.
                Assert.True(IsDBNull(drServer("DefaultServiceProviderID")))
                Assert.True(IsDBNull(drServer("UpgradeMethodID")))
                ' CreatedEmployeeID must still be 1, which is both the value loaded and the
                ' signed-in employee.
                Assert.Equal(1, CInt(drServer("CreatedEmployeeID")))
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
    ''' Switches the group from Managers to Sales, ticks the till right for Retail sale, and checks
    ''' that exactly one right row is stored for it.
    ''' </summary>
    <Fact>
    Public Sub UserGroup_SavesTheRightsTickedForTheChosenGroup()
        Dim dsServer As New DataSet("Server")
        Dim tblGroup As DataTable = Table(dsServer, "tblSecurityGroup", "GroupID,UserGroupTypeID", "IsIncludedInKeyInKeyIndicators,IsClockInRequired,isDefault", "Name,Description")
        tblGroup.Rows.Add(1, 1, False, False, False, "Managers", "Head office")
        ' Values follow the lists: GroupID, UserGroupTypeID, three flags, Name, Description.
        ' Sales, group 2, is the one the test edits.
        tblGroup.Rows.Add(2, 1, True, True, False, "Sales", "Shop floor staff")
        Table(dsServer, "tblSecurityFunction", "FunctionID", , "Name").Rows.Add(38, "Retail sale")
        dsServer.Tables("tblSecurityFunction").Rows.Add(119, "Call centre sale")
        ' Managers may sell at the till; Sales may not yet.
        Dim tblRight As DataTable = Table(dsServer, "tblSecurityGroupRight", "GroupID,FunctionID,EPOS,WEB")
        ' With PrimaryKey cleared, the rights table enforces no key, so several rights may share a
        ' GroupID or a FunctionID.
        tblRight.PrimaryKey = Nothing
        ' The only right stored: group 1 may use function 38 at EPOS (1) but not on the web (0).
        ' Sales starts with none.
        tblRight.Rows.Add(1, 38, 1, 0)
        Table(dsServer, "tblCompanyDepartmentFunction", "CompanyDepartmentFunctionID", , "Name").Rows.Add(10, "Pick list pending")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As the main window's User Group button opens it.
            Using frm As New callarel.frmUserGroup()
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                Application.DoEvents()
                Dim cmb As ComboBox = Control(Of ComboBox)(frm, "cmbUserGroup")
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvRights")
                ' Managers are shown on opening, and row 0 of the grid is function 38 (the save
                ' below stores FunctionID 38 for it), so its EPOS cell is ticked.
                Assert.True(CBool(dgv.Rows(0).Cells("EPOS").Value))

                ' Choosing by SelectedValue fires the combo's change handling, which shows group
                ' 2's description and rights.
                cmb.SelectedValue = 2
                Application.DoEvents()
                Assert.Equal("Shop floor staff", Control(Of TextBox)(frm, "txtDesc").Text)
                ' Sales has no right row, so its EPOS cell is unticked.
                Assert.False(CBool(dgv.Rows(0).Cells("EPOS").Value))
                ' Tick Retail sale at the till for Sales.
                dgv.Rows(0).Cells("EPOS").Value = True
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()

                Assert.Contains("User group rights successfully saved.", lstMessages)
                ' tblSecurityGroupRight(1) means only the changed row is sent, not the whole grid.
                Assert.Contains("SecurityGroupRightsSave dsChanges=DataSet[tblSecurityGroupRight(1)]", oLog.ToString())
                ' Read back from the server: exactly one row for group 2 and function 38, with
                ' EPOS 1 and WEB 0, the till ticked and the web left off.
                Dim arrSaved As DataRow() = Common.oWS.SecurityGroupRightsList(0, "D1").Tables("tblSecurityGroupRight").Select("GroupID = 2 AND FunctionID = 38")
                Assert.Equal(1, arrSaved.Length)
                Assert.Equal(1, CInt(arrSaved(0)("EPOS")))
                Assert.Equal(0, CInt(arrSaved(0)("WEB")))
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
    ''' Adds a group through the detail form opened over the group list, then checks the stored row
    ''' and that the list now shows the new group.
    ''' </summary>
    <Fact>
    Public Sub UserGroupDetail_SavesANewGroupAndTheGroupListShowsIt()
        Dim dsServer As New DataSet("Server")
        Dim tblGroup As DataTable = Table(dsServer, "tblSecurityGroup", "GroupID,UserGroupTypeID", "IsIncludedInKeyInKeyIndicators,IsClockInRequired,isDefault", "Name,Description")
        ' As a database's table comes: new rows take negative keys until the server gives theirs.
        tblGroup.Columns("GroupID").AutoIncrement = True
        ' Seed -1 and step -1 give added rows -1, -2 and so on, which cannot clash with stored
        ' positive IDs. WriteSchema carries these settings to the server's copy.
        tblGroup.Columns("GroupID").AutoIncrementSeed = -1
        tblGroup.Columns("GroupID").AutoIncrementStep = -1
        tblGroup.Rows.Add(1, 1, False, False, False, "Managers", "Head office")
        Table(dsServer, "tblUserGroupType", "UserGroupTypeID", , "UserGroupTypeName").Rows.Add(1, "Shop")
        dsServer.Tables("tblUserGroupType").Rows.Add(2, "Dealer")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmUserGroup()
                frm.Show()
                Application.DoEvents()
                ' As frmUserGroup's New button opens it.
                Using frmDetail As New callarel.frmUserGroupDetail()
                    ' The detail form gets the list form's own mds, the same DataSet object, and
                    ' the list form as owner, as the New button sets them. The list's combo is
                    ' checked afterwards for the new group.
                    frmDetail.mds = frm.mds
                    frmDetail.IsNew = True
                    frmDetail.SalestarOwner = frm
                    frmDetail.Show()
                    Application.DoEvents()
                    Control(Of TextBox)(frmDetail, "txtUserGroup").Text = "Stock team"
                    Control(Of TextBox)(frmDetail, "txtDesc").Text = "Warehouse staff"
                    ' UserGroupTypeID 1 is the Shop type in tblUserGroupType above.
                    Control(Of ComboBox)(frmDetail, "cmbUserGroupType").SelectedValue = 1
                    Control(Of Button)(frmDetail, "btnSave").PerformClick()
                    Application.DoEvents()
                End Using

                Assert.Contains("User group successfully saved.", lstMessages)
                ' One row sent for tblSecurityGroup: the new group alone.
                Assert.Contains("SecurityGroupSave dsChanges=DataSet[tblSecurityGroup(1)]", oLog.ToString())
                ' Exactly one stored group matches the name, the description and type 1, so the
                ' save neither failed nor wrote a duplicate.
                Assert.Equal(1, Common.oWS.SecurityGroupList(0, "D1").Tables("tblSecurityGroup").Select("Name = 'Stock team' AND Description = 'Warehouse staff' AND UserGroupTypeID = 1").Length)
                ' With the detail form closed, the list's combo shows the new name, and its
                ' description box shows the new description.
                Assert.Equal("Stock team", Control(Of ComboBox)(frm, "cmbUserGroup").Text)
                Assert.Equal("Warehouse staff", Control(Of TextBox)(frm, "txtDesc").Text)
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
    ''' As the main window's Users button opens it: the search sends the typed text with the chosen
    ''' field and match, and the chosen default channel narrows the users listed.
    ''' </summary>
    <Fact>
    Public Sub UserSearch_SendsTheSearchAndListsTheUsersOfTheChosenChannel()
        Dim dsServer As New DataSet("Server")
        ' The search results table: both users' surnames start with "smi", so only the channel
        ' choice can leave one out.
        Dim tblUsers As DataTable = Table(dsServer, "tblEmployeeSearch", "EmployeeID,defaultChannelID", , "UserName,LastName,FirstName,UserGroup")
        tblUsers.Columns.Add("isActive", GetType(Boolean))
        tblUsers.Rows.Add(1, 1, "asmith", "Smith", "Ann", "Sales", True)
        tblUsers.Rows.Add(2, 2, "bsmith", "Smith", "Bob", "Call centre", True)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' ChannelList is set here because SignedIn does not fill it, and it is cleared in
            ' Finally because SignedOut does not clear it.
            cSession.ChannelList = New DataSet
            Dim tblChannel As DataTable = Table(cSession.ChannelList, "tblChannel", "ChannelID,bActive", , "Name")
            tblChannel.Rows.Add(1, 1, "Retail")
            tblChannel.Rows.Add(2, 1, "Call Centre")
            ' This form is not in a Using block; it is closed at the end of the Try.
            Dim frm As New callarel.frmUserSearch()
            frm.StartPosition = FormStartPosition.CenterParent
            frm.Show()
            Application.DoEvents()
            Control(Of RadioButton)(frm, "rbLastName").Checked = True
            Control(Of ComboBox)(frm, "cmbSerchWith").SelectedIndex = 1
            Control(Of TextBox)(frm, "txtSearchString").Text = "smi"
            ' Channel 2 is Call Centre, and only the second user has defaultChannelID 2.
            Control(Of ComboBox)(frm, "cmbDefSalesChannel").SelectedValue = 2
            Control(Of Button)(frm, "btnSearch").PerformClick()
            Application.DoEvents()

            ' The pattern expects the search text followed by two parameters sent as 1, whatever
            ' their names, each followed by a space.
            Assert.Matches("EmployeeSearch \w+=smi \w+=1 \w+=1 ", oLog.ToString())
            Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvResults")
            ' Only the second user's name is listed, so the channel narrowed the two matching
            ' users to one.
            Assert.Equal({"bsmith"}, dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("UserName").Value)).ToArray())
            frm.Close()
        Finally
            oTimer.Dispose()
            ' Cleared here because SignedOut leaves ChannelList as it is.
            cSession.ChannelList = Nothing
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The rights of the signed-in user's group (cSession.EmployeeFunction, as the main window
    ''' loads them after sign-in) decide what the dealer screens let the user open: with view
    ''' (275) but not edit (128) the main window's dealer search lets a dealer be opened but no
    ''' new one made; with neither it lets nothing be opened, and the dealer screen refuses itself.
    ''' </summary>
    <Fact>
    Public Sub UserGroupRights_DecideWhichDealerScreensTheSignedInUserMayOpen()
        ' The server starts with no tables; the rights under test live in
        ' cSession.EmployeeFunction.
        Dim dsServer As New DataSet("Server")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' tblRights is the session's own table, so rows added or cleared here are what each
            ' form created afterwards reads.
            Dim tblRights As DataTable = cSession.EmployeeFunction.Tables("tblEmployeeFunction")
            ' A plain form named frmMain serves as owner of the dealer search.
            Using oMain As New Form With {.Name = "frmMain"}
                ' The group may view dealers only.
                tblRights.Rows.Add(275, False)
                ' With only FunctionID 275 added above (bIsOverride False), the group has the view
                ' right and lacks edit right 128.
                Using frm As New callarel.frmDealerSearch()
                    frm.CalritroOwner = oMain
                    frm.Show()
                    Application.DoEvents()
                    ' With view alone, Select is enabled and New is not.
                    Assert.True(Control(Of Button)(frm, "btnSelect").Enabled)
                    Assert.False(Control(Of Button)(frm, "btnNew").Enabled)
                    frm.Close()
                End Using
                ' bPermitted starts True so the second case can show that the constructor writes
                ' False back into the variable it is given.
                Dim bPermitted As Boolean = True
                Using frmDealer As New callarel.frmDealer(0, bPermitted)
                    Assert.True(bPermitted)
                End Using
                ' No box so far: opening with the view right raises no refusal.
                Assert.Empty(lstMessages)

                ' The group loses its dealer rights.
                tblRights.Rows.Clear()
                ' After Rows.Clear the group has neither 275 nor 128, so both buttons must be
                ' disabled.
                Using frm As New callarel.frmDealerSearch()
                    frm.CalritroOwner = oMain
                    frm.Show()
                    Application.DoEvents()
                    Assert.False(Control(Of Button)(frm, "btnSelect").Enabled)
                    Assert.False(Control(Of Button)(frm, "btnNew").Enabled)
                    frm.Close()
                End Using
                ' The same variable, still True from before, comes back False this time, and the
                ' dealer form's refusal box is answered by the timer.
                Using frmDealer As New callarel.frmDealer(0, bPermitted)
                    Assert.False(bPermitted)
                End Using
                ' DoEvents lets any pending tick run before the exact list of messages is
                ' compared.
                Application.DoEvents()
                ' Exactly one box appeared across both halves: the refusal.
                Assert.Equal({"You don't have right to view/edit dealer."}, lstMessages.ToArray())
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
    ''' As the site search's New button opens it: the lookups of a new site come from the server,
    ''' and a site saved with its name, code and address goes to the server with them.
    ''' </summary>
    <Fact>
    Public Sub SiteSetup_ANewSiteIsSavedWithItsNameCodeAndAddress()
        Dim dsServer As New DataSet("Server")
        ' Each lookup of a new site gets one row, so each combo has a value to offer.
        Table(dsServer, "tblSiteType", "SiteTypeID", , "SiteTypeName").Rows.Add(1, "Shop")
        Table(dsServer, "tblSiteCategory", "SiteCategoryID", , "Name").Rows.Add(1, "High street")
        Table(dsServer, "tblRegion", "RegionID", , "RegionName").Rows.Add(1, "North")
        Table(dsServer, "tblClockInMethod", "ClockInMethodID", , "Name").Rows.Add(1, "Till")
        Table(dsServer, "tblCountry", "CountryID", "bPostcodeNotMandatory", "Name").Rows.Add(1, False, "United Kingdom")
        Table(dsServer, "tblPremisesType", "PremisesTypeID", , "Name").Rows.Add(1, "Unit")
        Table(dsServer, "tblReportFormat", "ReportFormatID", , "Name").Rows.Add(1, "A4")
        ' The invoice type (setting 48), and the new site's channels and locations: none yet.
        Table(dsServer, "tblSystemSetting", "SystemSettingID", , "Value").Rows.Add(48, "1")
        ' SiteChannel and Location are created with columns but no rows, giving the form empty
        ' tables of the right shape for a site that has no ID yet.
        Table(dsServer, "tblSiteChannel", "SiteChannelID,SiteID,ChannelID", "bActive")
        Table(dsServer, "tblLocation", "LocationID,SiteID,SequenceNumber", "IsActive,IsAvailableForSale,IsDefaultReturn,IsMobileLocation,isDefault,isDefaultSaleReturn,isDefaultGRNReceive,isDefaultGRNReturn,isDefaultRepairLocationID,isRentalLocation", "Name,Description,Barcode")
        ' No licence for the site.
        Table(dsServer, "tblLisence", "SiteID", "BTrial").Columns.Add("ExpiryDate", GetType(Date))
        ' A new site's data: its site, address and site address tables, empty.
        Dim tblAddress As DataTable = Table(dsServer, "tblAddress", "AddressID,ObjectTypeID,AddressTypeID,InsertedEmployeeID,UpdatedEmployeeID,CountryID,PremisesTypeID,OwnerID", "bDefault", "Name,LineAddress,AddressLine1,AddressLine2,AddressLine3,AddressLine4,AddressLine5,City,State,PostCode")
        ' The Methods tag marks tblAddress and tblSiteAddress with SiteData and travels in the
        ' schema StartServer writes. SiteData below returns tblAddress along with tblSite.
        tblAddress.ExtendedProperties("Methods") = "SiteData"
        Table(dsServer, "tblSiteAddress", "SiteAddressID,SiteID,AddressID").ExtendedProperties("Methods") = "SiteData"
        ' tblSite starts empty, so the first site saved is the one SiteData(1, "D1") returns
        ' below.
        Dim tblSite As DataTable = Table(dsServer, "tblSite", "SiteID,RegionID,SiteTypeID,SiteCategoryID,ClockInMethodID,AddressID,InvoiceFormatID,ReceiptFormatID,DespatchNoteFormatID,EBusinessInvoiceFormatID,EBusinessDespatchFormatID", "bIsActive,bUseSiteLogoInDespatchDocuments,BshiftNotUse,bRefreshDataAfterSale,bVirtualWarehouse,bHeadOfficeSiteTransferOnly,bStockTakeMandatory,bTextAppearOnInvoice,bAnyLoanPhoneLocation,bUseSiteDetailsonPO", "Name,SiteCode,Description,MarginWarning,AccountsCode,ExternalDescription,GenericSiteCode,VatRegNumber,TextonInvoice,Phone,Email,AlternativePhone,Fax,Web,SquareFoot,FirewallIPAddress,NameOnInvoice,NameOnInvoiceView,WebSite,UtilityURL")
        tblSite.Columns.Add("Picture", GetType(Byte()))
        ' As a database's tables come: new rows take negative keys until the server gives theirs.
        For Each oKey As DataColumn In {tblSite.Columns("SiteID"), tblAddress.Columns("AddressID")}
            oKey.AutoIncrement = True
            oKey.AutoIncrementSeed = -1
            oKey.AutoIncrementStep = -1
        Next
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' What the main window keeps for the session: the company and the countries.
            cSession.CompanyData = New DataSet
            ' The company row holds only CompanyID 1 and three False postcode automation flags;
            ' the text columns stay without values.
            Table(cSession.CompanyData, "tblCompany", "CompanyID", "bDefectItemManagement,UsePostCodeAutomation,UsePostCodeInternationalAutomation", "PostCodeServiceAddress,PostCodeSystemIdentifier,PostCodeAccountCode,PostCodeLicenceNumber,PostCodeInternationalServiceAddress,PostCodeInternationalSystemIdentifier,PostCodeInternationalAccountCode,PostCodeInternationalLicenceNumber").Rows.Add(1, False, False, False)
            cSession.CountryList = New DataSet
            ' Merge copies the server's country rows into the session set and leaves dsServer's
            ' table in place.
            cSession.CountryList.Merge(dsServer.Tables("tblCountry"))
            ' frmSearch plays the site search that owns the setup form; the Using disposes both.
            Using frmSearch As New Form, frm As New callarel.frmSiteSetup()
                frm.SalestarOwner = frmSearch
                frm.StartPosition = FormStartPosition.CenterScreen
                ' SetMode AddNew is set before Show so the form loads as a new site.
                frm.SetMode = callarel.frmSiteSetup.Mode.AddNew
                frm.Show()
                Application.DoEvents()
                ' Passing the joined messages makes a failure show which boxes appeared while
                ' loading.
                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))

                Control(Of TextBox)(frm, "txtSiteName").Text = "Leeds Store"
                Control(Of TextBox)(frm, "txtSiteCode").Text = "LDS"
                Control(Of TextBox)(frm, "txtMargin").Text = "12"
                Control(Of TextBox)(frm, "txtPostCode").Text = "LS1 4AB"
                Control(Of TextBox)(frm, "txtAddressLine1").Text = "12"
                Control(Of TextBox)(frm, "txtAddressLine4").Text = "Briggate"
                Control(Of TextBox)(frm, "txtCity").Text = "Leeds"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
                ' CheckSiteName is sent with the temporary ID -1 and the typed code and name.
                ' SiteDetailSave then sends one site row, one address row and no site-address row.
                Assert.Contains("CheckSiteName iSiteID=-1 strSiteCode=LDS strSiteName=Leeds Store ", oLog.ToString())
                Assert.Contains("SiteDetailSave dsSite=DataSet[tblSite(1),tblAddress(1),tblSiteAddress(0)] iSiteID=-1 ", oLog.ToString())
                ' SiteData(1, "D1") returns the saved site under the ID the server gave it.
                Dim dsSaved As DataSet = Common.oWS.SiteData(1, "D1")
                Dim drSite As DataRow = dsSaved.Tables("tblSite").Rows(0)
                ' The margin typed as "12" is stored, and read back as the text "12".
                Assert.Equal({"Leeds Store", "LDS", "12"}, {CStr(drSite("Name")), CStr(drSite("SiteCode")), CStr(drSite("MarginWarning"))})
                Assert.True(CBool(drSite("bIsActive")))
                ' Its address: the site's (object type 4) default one.
                Dim drAddress As DataRow = dsSaved.Tables("tblAddress").Rows(0)
                Assert.Equal({"12", "Briggate", "Leeds", "LS1 4AB"}, {CStr(drAddress("AddressLine1")), CStr(drAddress("AddressLine4")), CStr(drAddress("City")), CStr(drAddress("PostCode"))})
                ' ObjectTypeID 4 and bDefault True come from the save, not from any field the test
                ' fills.
                Assert.Equal(4, CInt(drAddress("ObjectTypeID")))
                Assert.True(CBool(drAddress("bDefault")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            ' CompanyData and CountryList are cleared here, since SignedOut does not clear them.
            cSession.CompanyData = Nothing
            cSession.CountryList = Nothing
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Head Office as the site search opens it, on the shipped data: a changed margin is saved with no
    ''' box (the save compares each location's default flags) and shown when the site is opened again.
    ''' </summary>
    <Fact>
    Public Sub SiteSetup_AChangedMarginIsSavedAndShownAgain()
        ' ShippedData() supplies the server's full starting data, in which site 1 has margin 10,
        ' as the first read below shows.
        Dim dsServer As DataSet = ShippedData()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim lstMargins As New List(Of String)
        Try
            SignedIn(iPort)
            cSession.CompanyData = New DataSet
            ' Copy is needed because a DataTable can belong to only one DataSet, and dsServer
            ' still owns the original.
            cSession.CompanyData.Tables.Add(dsServer.Tables("tblCompany").Copy())
            cSession.CountryList = New DataSet
            cSession.CountryList.Merge(dsServer.Tables("tblCountry"))
            ' Two passes. With "15" the pass opens the site, records its margin, changes it and
            ' saves; with Nothing it only opens and records. lstMargins therefore ends as the
            ' margin before and after the save: "10" then "15".
            For Each sMargin As String In {"15", Nothing}
                Using frmSearch As New Form, frm As New callarel.frmSiteSetup()
                    frm.SalestarOwner = frmSearch
                    ' SiteID and Edit mode are set before Show so the form loads the existing site
                    ' 1.
                    frm.SiteID = 1
                    frm.SetMode = callarel.frmSiteSetup.Mode.Edit
                    frm.Show()
                    Application.DoEvents()
                    lstMargins.Add(Control(Of TextBox)(frm, "txtMargin").Text)
                    If sMargin IsNot Nothing Then
                        Control(Of TextBox)(frm, "txtMargin").Text = sMargin
                        Control(Of Button)(frm, "btnSave").PerformClick()
                        Application.DoEvents()
                    End If
                End Using
            Next
            ' Only one box over both passes, from the save; reopening shows none.
            Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
            Assert.Equal({"10", "15"}, lstMargins.ToArray())
        Finally
            oTimer.Dispose()
            cSession.CompanyData = Nothing
            cSession.CountryList = Nothing
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Head Office on the shipped data with its margin box left empty: the site is saved with a
    ''' margin of 0, not refused as a margin that is not a number.
    ''' </summary>
    <Fact>
    Public Sub SiteSetup_ASiteWithAnEmptyMarginIsSavedWithMarginZero()
        Dim dsServer As DataSet = ShippedData()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.CompanyData = New DataSet
            cSession.CompanyData.Tables.Add(dsServer.Tables("tblCompany").Copy())
            cSession.CountryList = New DataSet
            cSession.CountryList.Merge(dsServer.Tables("tblCountry"))
            Using frmSearch As New Form, frm As New callarel.frmSiteSetup()
                frm.SalestarOwner = frmSearch
                frm.SiteID = 1
                frm.SetMode = callarel.frmSiteSetup.Mode.Edit
                frm.Show()
                Application.DoEvents()
                ' An empty margin box: the save must go through and store 0, not refuse the value
                ' as a non-number.
                Control(Of TextBox)(frm, "txtMargin").Text = ""
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
            End Using
            Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
            ' Read from the server rather than the form, so the "0" is what was stored.
            Assert.Equal("0", CStr(Common.oWS.SiteData(1, "D1").Tables("tblSite").Rows(0)("MarginWarning")))
        Finally
            oTimer.Dispose()
            cSession.CompanyData = Nothing
            cSession.CountryList = Nothing
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Company Workflow button opens it: the retail channel shows its
    ''' placed step; a step dropped after it (its allowed predecessor) goes to the end of the
    ''' channel, and saving sends it with its channel and position, and shows the saved steps.
    ''' </summary>
    <Fact>
    Public Sub CompanyWorkflowSetup_ADroppedStepIsSavedAtTheEndOfItsChannel()
        ' ChannelSaleProcessID counts down from -1 for rows the form adds, so the added Payment
        ' row cannot take ID 1 from the placed Customer row.
        Dim dsServer As New DataSet("Server")
        Dim tblPlaced As DataTable = Table(dsServer, "tblChannelSaleProcess", "ChannelSaleProcessID,SaleProcessID,ChannelID,Position", "bWithExtraDetail", "ProcessName")
        tblPlaced.Columns("ChannelSaleProcessID").AutoIncrement = True
        tblPlaced.Columns("ChannelSaleProcessID").AutoIncrementSeed = -1
        tblPlaced.Columns("ChannelSaleProcessID").AutoIncrementStep = -1
        ' DefaultValue False gives bWithExtraDetail a value on rows added without one.
        tblPlaced.Columns("bWithExtraDetail").DefaultValue = False
        ' Customer, process 1, already sits in channel 1 at position 1.
        tblPlaced.Rows.Add(1, 1, 1, 1, False, "Customer")
        Table(dsServer, "tblChannel", "ChannelID", "bActive", "Name").Rows.Add(1, True, "Retail")
        Dim tblProcess As DataTable = Table(dsServer, "tblSaleProcess", "SaleProcessID", "bWithExtraDetail", "Name")
        ' The lookup tables carry the Methods tag ListCompanyWorkflowLookup, which is written into
        ' the schema with them.
        tblProcess.ExtendedProperties("Methods") = "ListCompanyWorkflowLookup"
        tblProcess.Rows.Add(1, False, "Customer")
        tblProcess.Rows.Add(2, False, "Payment")
        ' Payment may only follow Customer.
        Dim tblBefore As DataTable = Table(dsServer, "tblPreviousProcesses", "SaleProcessID,SaleProcessBeforeID", "bMandatory")
        tblBefore.ExtendedProperties("Methods") = "ListCompanyWorkflowLookup"
        ' Values read SaleProcessID 2, SaleProcessBeforeID 1, bMandatory True. Customer is already
        ' placed, so a drop after it meets the rule.
        tblBefore.Rows.Add(2, 1, True)
        Dim tblAllowed As DataTable = Table(dsServer, "tblSaleProcessChannel", "SaleProcessID,ChannelID", "bMandatory", "FlagToSetasUsedorNot,ProcessName,ChannelName")
        tblAllowed.ExtendedProperties("Methods") = "ListCompanyWorkflowLookup"
        tblAllowed.PrimaryKey = Nothing
        tblAllowed.Rows.Add(1, 1, True, "", "Customer", "Retail")
        ' Customer is mandatory in Retail and Payment is optional; both are allowed there, so both
        ' appear in the process list.
        tblAllowed.Rows.Add(2, 1, False, "", "Payment", "Retail")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCompanyWorkflowSetup()
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.WindowState = FormWindowState.Normal
                frm.Show()
                Application.DoEvents()
                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                Dim flpRetail As FlowLayoutPanel = Control(Of FlowLayoutPanel)(frm, "flpRetailProcesses")
                ' Each step control's Tag holds its SaleProcessID; on opening, Retail holds only
                ' Customer (1).
                Assert.Equal({1}, flpRetail.Controls.OfType(Of callarel.CustomProcesses).Select(Function(c) CInt(c.Tag)).ToArray())
                Dim lvw As ListView = Control(Of ListView)(frm, "lvwProcess")
                ' The list offers both processes by name, in table order.
                Assert.Equal({"Customer", "Payment"}, lvw.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())

                ' Payment dragged from the list onto the retail row.
                Dim miDrop As MethodInfo = frm.GetType().GetMethod("flpRetailProcesses_DragDrop", BindingFlags.Instance Or BindingFlags.NonPublic)
                ' The private handler is invoked directly with a DataObject wrapping the list
                ' item, because a real drag runs inside DoDragDrop's own loop. The arguments give
                ' no key state, the point (0, 0), and Move as both the allowed and the chosen
                ' effect.
                miDrop.Invoke(frm, {flpRetail, New DragEventArgs(New DataObject(lvw.Items(1)), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)})
                ' No box, so the drop was accepted.
                Assert.Empty(lstMessages)
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()

                Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
                ' Only the added step is sent; the channels are unchanged.
                Assert.Matches("ChannelSaleProcessUpdate ds=DataSet\[tblChannelSaleProcess\(1\)\] strDealerCode=D1", oLog.ToString())
                Dim arrSaved As DataRow() = Common.oWS.ListChannelSaleProcess("D1").Tables("tblChannelSaleProcess").Select("SaleProcessID = 2")
                Assert.Equal(1, arrSaved.Length)
                ' Payment is stored in channel 1 at position 2, right after Customer's 1, which is
                ' the end of the channel.
                Assert.Equal({1, 2}, {CInt(arrSaved(0)("ChannelID")), CInt(arrSaved(0)("Position"))})
                ' The steps are shown again as saved.
                Assert.Equal({1, 2}, flpRetail.Controls.OfType(Of callarel.CustomProcesses).Select(Function(c) CInt(c.Tag)).ToArray())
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
    ''' A right-click on the first of two retail steps, Delete and Yes: that step is the one
    ''' taken off the channel and deleted, and the other stays.
    ''' </summary>
    <Fact>
    Public Sub CompanyWorkflowSetup_TheRightClickedStepIsTheOneDeleted()
        Dim dsServer As New DataSet("Server")
        Dim tblPlaced As DataTable = Table(dsServer, "tblChannelSaleProcess", "ChannelSaleProcessID,SaleProcessID,ChannelID,Position", "bWithExtraDetail", "ProcessName")
        ' Two placed retail steps, Customer at position 1 and Payment at 2, with row IDs 1 and 2.
        tblPlaced.Rows.Add(1, 1, 1, 1, False, "Customer")
        tblPlaced.Rows.Add(2, 2, 1, 2, False, "Payment")
        Table(dsServer, "tblChannel", "ChannelID", "bActive", "Name").Rows.Add(1, True, "Retail")
        Dim tblProcess As DataTable = Table(dsServer, "tblSaleProcess", "SaleProcessID", "bWithExtraDetail", "Name")
        tblProcess.ExtendedProperties("Methods") = "ListCompanyWorkflowLookup"
        tblProcess.Rows.Add(1, False, "Customer")
        tblProcess.Rows.Add(2, False, "Payment")
        Table(dsServer, "tblPreviousProcesses", "SaleProcessID,SaleProcessBeforeID", "bMandatory").ExtendedProperties("Methods") = "ListCompanyWorkflowLookup"
        Dim tblAllowed As DataTable = Table(dsServer, "tblSaleProcessChannel", "SaleProcessID,ChannelID", "bMandatory", "FlagToSetasUsedorNot,ProcessName,ChannelName")
        tblAllowed.ExtendedProperties("Methods") = "ListCompanyWorkflowLookup"
        tblAllowed.PrimaryKey = Nothing
        tblAllowed.Rows.Add(1, 1, False, "", "Customer", "Retail")
        tblAllowed.Rows.Add(2, 1, False, "", "Payment", "Retail")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The step's menu: Delete; the question that follows: Yes.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If oForm.GetType().Name.Contains("MessageBox") Then
                                            ' The text is taken from msgbox_text, and the box is
                                            ' closed with Yes, the answer the deletion question
                                            ' needs.
                                            lstMessages.Add(CStr(oForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oForm)))
                                            oForm.DialogResult = DialogResult.Yes
                                            oForm.Close()
                                        ElseIf TypeOf oForm Is callarel.frmCompanyWorkflowSettings AndAlso oForm.Visible Then
                                            Control(Of Button)(oForm, "btnDelete").PerformClick()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCompanyWorkflowSetup()
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                Dim flpRetail As FlowLayoutPanel = Control(Of FlowLayoutPanel)(frm, "flpRetailProcesses")
                ' Controls(0) is the first panel, Customer's, the one right-clicked.
                Dim pnlCustomer As Control = flpRetail.Controls(0)
                ' OnMouseDown is protected on Control, so it is reached by reflection. It raises
                ' MouseDown on the panel with the right button at (5, 5), as a real right-click
                ' would.
                GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pnlCustomer, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
                Application.DoEvents()
                ' The single question names Customer, so the clicked step is the one put up for
                ' deletion.
                Assert.Equal({"Are you sure you want to delete Customer?"}, lstMessages.ToArray())
                Assert.Equal({2}, flpRetail.Controls.OfType(Of callarel.CustomProcesses).Select(Function(c) CInt(c.Tag)).ToArray())
                ' mdtChannelSaleProcess, a shared table of frmCompanyWorkflowSetup, now holds only
                ' Payment's row, so the delete reached the form's data, not just the panel.
                Assert.Equal({2}, callarel.frmCompanyWorkflowSetup.mdtChannelSaleProcess.Select().Select(Function(r) CInt(r("SaleProcessID"))).ToArray())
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
    ''' The company workflow tables the server holds (as the two tests above): no channel, step,
    ''' predecessor or allowed step yet.
    ''' </summary>
    Private Shared Function WorkflowTables() As DataSet
        Dim dsServer As New DataSet("Server")
        Dim tblPlaced As DataTable = Table(dsServer, "tblChannelSaleProcess", "ChannelSaleProcessID,SaleProcessID,ChannelID,Position", "bWithExtraDetail", "ProcessName")
        ' Same countdown key and default as the first workflow test, so rows the form adds take
        ' -1, -2 and so on.
        tblPlaced.Columns("ChannelSaleProcessID").AutoIncrement = True
        tblPlaced.Columns("ChannelSaleProcessID").AutoIncrementSeed = -1
        tblPlaced.Columns("ChannelSaleProcessID").AutoIncrementStep = -1
        tblPlaced.Columns("bWithExtraDetail").DefaultValue = False
        Table(dsServer, "tblChannel", "ChannelID", "bActive", "Name")
        ' The three lookup tables are created inside the array itself, and the loop only sets
        ' their tag.
        For Each tbl As DataTable In {Table(dsServer, "tblSaleProcess", "SaleProcessID", "bWithExtraDetail", "Name"), Table(dsServer, "tblPreviousProcesses", "SaleProcessID,SaleProcessBeforeID", "bMandatory"), Table(dsServer, "tblSaleProcessChannel", "SaleProcessID,ChannelID", "bMandatory", "FlagToSetasUsedorNot,ProcessName,ChannelName")}
            tbl.ExtendedProperties("Methods") = "ListCompanyWorkflowLookup"
        Next
        ' Clearing the keys allows rows that repeat a SaleProcessID, such as the two predecessors
        ' of process 3 in PaymentAfterProductsOnly or process 1 allowed in two channels.
        dsServer.Tables("tblPreviousProcesses").PrimaryKey = Nothing
        dsServer.Tables("tblSaleProcessChannel").PrimaryKey = Nothing
        Return dsServer
    End Function

    ''' <summary>
    ''' Opens the company workflow screen as the main window's button does on the server tables
    ''' given, and runs the user's steps on it; the messages shown and the server's call log are
    ''' handed to them.
    ''' </summary>
    Private Shared Sub OnWorkflowSetup(ByVal dsServer As DataSet, ByVal oSteps As Action(Of callarel.frmCompanyWorkflowSetup, List(Of String), StringWriter))
        ' StartServer, sign-in, message timer and teardown work as in the tests above. oSteps runs
        ' inside the Try, so a failed assertion still stops the server, deletes the file and signs
        ' out.
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCompanyWorkflowSetup()
                ' No StartPosition or WindowState is set here, unlike the first workflow test.
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                ' oSteps gets the open form, the live message list and the log writer, so it can
                ' both act and assert.
                oSteps(frm, lstMessages, oLog)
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
    ''' A step of the list dropped on a channel row, as the user drags it there.
    ''' </summary>
    Private Shared Sub DropStep(ByVal frm As Form, ByVal sStep As String, ByVal sChannel As String)
        ' First matches the step name under Option Compare Text, so case is ignored; a name not in
        ' the list throws.
        Dim oItem As ListViewItem = Control(Of ListView)(frm, "lvwProcess").Items.Cast(Of ListViewItem).First(Function(i) i.Text = sStep)
        ' OnDragDrop raises the panel's DragDrop event, so whatever handler the form attached to
        ' that panel runs. sChannel is the panel's control name.
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Control(Of FlowLayoutPanel)(frm, sChannel), {New DragEventArgs(New DataObject(oItem), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)})
        ' DoEvents lets any box raised by the drop be answered before the caller asserts.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The Internet channel takes a dropped step like the other channels, and saving sends it.
    ''' </summary>
    <Fact>
    Public Sub CompanyWorkflowSetup_AStepDroppedOnTheInternetChannelIsSaved()
        Dim dsServer As DataSet = WorkflowTables()
        ' Channel 5 is Internet, active, and Customer is allowed there.
        dsServer.Tables("tblChannel").Rows.Add(5, True, "Internet")
        dsServer.Tables("tblSaleProcess").Rows.Add(1, False, "Customer")
        dsServer.Tables("tblSaleProcessChannel").Rows.Add(1, 5, False, "", "Customer", "Internet")
        OnWorkflowSetup(dsServer, Sub(frm, lstMessages, oLog)
                                      DropStep(frm, "Customer", "flpInternet")
                                      ' The Internet panel holds Customer (Tag 1) as soon as the
                                      ' drop is done.
                                      Assert.Equal({1}, Control(Of FlowLayoutPanel)(frm, "flpInternet").Controls.OfType(Of callarel.CustomProcesses).Select(Function(c) CInt(c.Tag)).ToArray())
                                      Control(Of Button)(frm, "btnSave").PerformClick()
                                      Application.DoEvents()
                                      Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
                                      Dim arrSaved As DataRow() = Common.oWS.ListChannelSaleProcess("D1").Tables("tblChannelSaleProcess").Select()
                                      ' Single() throws unless exactly one placed row is stored;
                                      ' that row must be in channel 5 at position 1.
                                      Assert.Equal({5, 1}, {CInt(arrSaved.Single()("ChannelID")), CInt(arrSaved.Single()("Position"))})
                                  End Sub)
    End Sub

    ''' <summary>
    ''' A step whose channel flag marks it used, placed once in its channel: saving sets the flag.
    ''' </summary>
    <Fact>
    Public Sub CompanyWorkflowSetup_AFlaggedStepPlacedOnceIsSavedAsUsed()
        Dim dsServer As DataSet = WorkflowTables()
        ' bUseCustomer is a channel column, and the allowed row names it in FlagToSetasUsedorNot;
        ' the test expects the save to set it True.
        dsServer.Tables("tblChannel").Columns.Add("bUseCustomer", GetType(Boolean))
        dsServer.Tables("tblChannel").Rows.Add(1, True, "Retail", False)
        dsServer.Tables("tblSaleProcess").Rows.Add(1, False, "Customer")
        dsServer.Tables("tblSaleProcessChannel").Rows.Add(1, 1, False, "bUseCustomer", "Customer", "Retail")
        OnWorkflowSetup(dsServer, Sub(frm, lstMessages, oLog)
                                      DropStep(frm, "Customer", "flpRetailProcesses")
                                      Control(Of Button)(frm, "btnSave").PerformClick()
                                      Application.DoEvents()
                                      Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
                                      ' Read back from the server's channel table, the flag has
                                      ' gone from False to True.
                                      Assert.True(CBool(Common.oWS.ListChannelSaleProcess("D1").Tables("tblChannel").Rows(0)("bUseCustomer")))
                                  End Sub)
    End Sub

    ''' <summary>
    ''' A step mandatory in an inactive channel, which the screen does not show: saving the active
    ''' channel's steps goes through.
    ''' </summary>
    <Fact>
    Public Sub CompanyWorkflowSetup_AMandatoryStepOfAnInactiveChannelDoesNotStopTheSave()
        Dim dsServer As DataSet = WorkflowTables()
        dsServer.Tables("tblChannel").Rows.Add(1, True, "Retail")
        ' Call Centre is inactive, so the screen does not show it.
        dsServer.Tables("tblChannel").Rows.Add(2, False, "Call Centre")
        dsServer.Tables("tblSaleProcess").Rows.Add(1, False, "Customer")
        dsServer.Tables("tblSaleProcessChannel").Rows.Add(1, 1, False, "", "Customer", "Retail")
        ' Customer is optional in Retail (1) but mandatory in the inactive Call Centre (2).
        dsServer.Tables("tblSaleProcessChannel").Rows.Add(1, 2, True, "", "Customer", "Call Centre")
        OnWorkflowSetup(dsServer, Sub(frm, lstMessages, oLog)
                                      DropStep(frm, "Customer", "flpRetailProcesses")
                                      Control(Of Button)(frm, "btnSave").PerformClick()
                                      Application.DoEvents()
                                      ' The success message shows the inactive channel's mandatory
                                      ' step did not block the save.
                                      Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
                                  End Sub)
    End Sub

    ''' <summary>
    ''' The steps a channel row's menu offers, as a right-click on the row opens it; the menu is
    ''' then closed.
    ''' </summary>
    Private Shared Function OfferedSteps(ByVal frm As Form, ByVal sChannel As String) As List(Of String)
        Dim lstOffered As New List(Of String)
        ' A separate timer reads and closes the step menu, so the right-click below returns once
        ' the menu has been read.
        Dim oMenu As New Timer With {.Interval = 100}
        AddHandler oMenu.Tick, Sub()
                                   ' Only visible settings forms are read, and each is closed
                                   ' after its items are taken.
                                   For Each oForm As callarel.frmCompanyWorkflowSettings In Application.OpenForms.OfType(Of callarel.frmCompanyWorkflowSettings).Where(Function(f) f.Visible).ToList()
                                       lstOffered.AddRange(Control(Of ListView)(oForm, "lvwProcess").Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                                       oForm.Close()
                                   Next
                               End Sub
        oMenu.Start()
        Try
            ' The right-click is raised on the channel panel itself, not on a step. The timer is
            ' disposed in Finally even if the invoke throws.
            GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Control(Of FlowLayoutPanel)(frm, sChannel), {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
            Application.DoEvents()
        Finally
            oMenu.Dispose()
        End Try
        ' The list holds every item text of the menu's lvwProcess, in list order.
        Return lstOffered
    End Function

    ''' <summary>
    ''' Payment needs both Customer and Products before it, and the retail row holds only Products.
    ''' </summary>
    Private Shared Function PaymentAfterProductsOnly() As DataSet
        Dim dsServer As DataSet = WorkflowTables()
        ' Products, process 2, is placed at position 1 of Retail with row ID 1.
        dsServer.Tables("tblChannelSaleProcess").Rows.Add(1, 2, 1, 1, False, "Products")
        dsServer.Tables("tblChannel").Rows.Add(1, True, "Retail")
        ' Anonymous objects pair each ID with its name; each process is added and allowed in
        ' Retail.
        For Each oStep In {New With {.ID = 1, .Name = "Customer"}, New With {.ID = 2, .Name = "Products"}, New With {.ID = 3, .Name = "Payment"}}
            dsServer.Tables("tblSaleProcess").Rows.Add(oStep.ID, False, oStep.Name)
            dsServer.Tables("tblSaleProcessChannel").Rows.Add(oStep.ID, 1, False, "", oStep.Name, "Retail")
        Next
        ' Payment (3) has two mandatory predecessors, Customer (1) and Products (2), and only
        ' Products is placed.
        dsServer.Tables("tblPreviousProcesses").Rows.Add(3, 1, True)
        dsServer.Tables("tblPreviousProcesses").Rows.Add(3, 2, True)
        Return dsServer
    End Function

    ''' <summary>
    ''' Payment dropped on a retail row that lacks one of its mandatory predecessors is refused.
    ''' </summary>
    <Fact>
    Public Sub CompanyWorkflowSetup_AStepMissingOneOfItsMandatoryPredecessorsIsRefused()
        OnWorkflowSetup(PaymentAfterProductsOnly(), Sub(frm, lstMessages, oLog)
                                                        DropStep(frm, "Payment", "flpRetailProcesses")
                                                        ' The refusal text is matched exactly as the form
                                                        ' words it, naming Payment.
                                                        Assert.Equal({"Payment not allow to add this position of the sequence."}, lstMessages.ToArray())
                                                        ' The retail row still holds only Products (Tag 2),
                                                        ' so the refused step was not added.
                                                        Assert.Equal({2}, Control(Of FlowLayoutPanel)(frm, "flpRetailProcesses").Controls.OfType(Of callarel.CustomProcesses).Select(Function(c) CInt(c.Tag)).ToArray())
                                                    End Sub)
    End Sub

    ''' <summary>
    ''' The menu of a retail row that lacks one of Payment's mandatory predecessors does not offer
    ''' Payment.
    ''' </summary>
    <Fact>
    Public Sub CompanyWorkflowSettings_AStepMissingOneOfItsMandatoryPredecessorsIsNotOffered()
        OnWorkflowSetup(PaymentAfterProductsOnly(), Sub(frm, lstMessages, oLog)
                                                        Dim lstOffered As List(Of String) = OfferedSteps(frm, "flpRetailProcesses")
                                                        ' Opening the menu raises no box.
                                                        Assert.Empty(lstMessages)
                                                        ' Payment is left out of the offer, while Customer
                                                        ' and Products are both offered.
                                                        Assert.Equal({"Customer", "Products"}, lstOffered.ToArray())
                                                    End Sub)
    End Sub

    ''' <summary>
    ''' Payment may follow Products, which the retail channel does not carry: the retail row's menu
    ''' offers Payment after Customer.
    ''' </summary>
    <Fact>
    Public Sub CompanyWorkflowSettings_AStepWhoseOptionalPredecessorTheChannelLacksIsOffered()
        Dim dsServer As DataSet = WorkflowTables()
        ' Customer is placed at position 1 of Retail.
        dsServer.Tables("tblChannelSaleProcess").Rows.Add(1, 1, 1, 1, False, "Customer")
        dsServer.Tables("tblChannel").Rows.Add(1, True, "Retail")
        dsServer.Tables("tblSaleProcess").Rows.Add(1, False, "Customer")
        ' Products exists as a process but has no allowed row for Retail, so the channel cannot
        ' carry it.
        dsServer.Tables("tblSaleProcess").Rows.Add(2, False, "Products")
        dsServer.Tables("tblSaleProcess").Rows.Add(3, False, "Payment")
        dsServer.Tables("tblSaleProcessChannel").Rows.Add(1, 1, False, "", "Customer", "Retail")
        dsServer.Tables("tblSaleProcessChannel").Rows.Add(3, 1, False, "", "Payment", "Retail")
        ' Payment's only predecessor, Products, is optional (False), so its absence does not hold
        ' Payment back.
        dsServer.Tables("tblPreviousProcesses").Rows.Add(3, 2, False)
        OnWorkflowSetup(dsServer, Sub(frm, lstMessages, oLog)
                                      Dim lstOffered As List(Of String) = OfferedSteps(frm, "flpRetailProcesses")
                                      Assert.Empty(lstMessages)
                                      ' Payment is offered after Customer even though its
                                      ' predecessor cannot appear in this channel.
                                      Assert.Equal({"Customer", "Payment"}, lstOffered.ToArray())
                                  End Sub)
    End Sub

    ''' <summary>
    ''' As the marketing campaign's e-mail account button opens it with no account set: the
    ''' company's sending account is shown; a user name that is no e-mail address is refused, and
    ''' OK hands the entered account back.
    ''' </summary>
    <Fact>
    Public Sub EmailAccountAuthentication_ShowsTheCompanyAccountAndHandsBackTheEnteredOne()
        ' No server is started: the form works on the session's company data alone, and Finally
        ' clears only that data and the timer.
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            ' The company the main window keeps for the session.
            cSession.CompanyData = New DataSet
            Dim tblCompany As DataTable = Table(cSession.CompanyData, "tblCompany", "CompanyID,Port", "bSSL", "EmailSender,PassWord,OutgoingServer,BccEmailAddress")
            ' Values follow the lists: CompanyID 1, Port 25, SSL True, then sender, password,
            ' outgoing server and copy address.
            tblCompany.Rows.Add(1, 25, True, "sales@example.com", "pw1", "smtp.example.com", "copy@example.com")
            Using oCampaign As New Form, f As New callarel.frmEmailAccountAuthentication
                f.SalestarOwner = oCampaign
                f.StartPosition = FormStartPosition.CenterParent
                ' UserName is set before Show, yet the boxes below show the company's sending
                ' account.
                f.UserName = "from@example.com"
                f.Show()
                Application.DoEvents()
                ' Each box is looked up by name and compared in order with the company row; the
                ' port appears as the text "25".
                Assert.Equal({"sales@example.com", "pw1", "smtp.example.com", "25", "copy@example.com"}, {"txtUserName", "txtPassword", "txtOutgoingServer", "txtPort", "txtBccEmail"}.Select(Function(s) Control(Of TextBox)(f, s).Text).ToArray())
                Assert.True(Control(Of CheckBox)(f, "chkSSL").Checked)

                Control(Of TextBox)(f, "txtUserName").Text = "sales"
                ' A user name that is not an e-mail address is refused with a box, and
                ' DialogResult stays None, so the dialog is not closed.
                Control(Of Button)(f, "btnOK").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Please enter valid user name"}, lstMessages.ToArray())
                Assert.Equal(DialogResult.None, f.DialogResult)

                Control(Of TextBox)(f, "txtUserName").Text = "shop@example.com"
                Control(Of TextBox)(f, "txtPort").Text = "587"
                Control(Of CheckBox)(f, "chkBlankPassword").Checked = True
                ' With a valid address, port 587 and the blank-password box ticked, OK sets
                ' DialogResult to OK.
                Control(Of Button)(f, "btnOK").PerformClick()
                Application.DoEvents()
                Assert.Equal(DialogResult.OK, f.DialogResult)
                ' The properties hand back what was entered: the new address, an empty password
                ' because of the blank-password box, and the unchanged server and copy address.
                Assert.Equal({"shop@example.com", "", "smtp.example.com", "copy@example.com"}, {f.UserName, f.PassWord, f.OutgoingServer, f.BBCEmail})
                ' The port text "587" comes back as the integer 587.
                Assert.Equal(587, f.Port)
                Assert.True(f.BlankPassword)
            End Using
        Finally
            oTimer.Dispose()
            cSession.CompanyData = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' As the user search opens the signed-in user, on the shipped data: the workstation and profile
    ''' lists are filled, and the user is saved with the chosen profile and the default workstation,
    ''' and with the first group ticked while its row is still in edit.
    ''' </summary>
    <Fact>
    Public Sub UserDetails_AnEditedUserIsSavedWithItsWorkstationAndProfile()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        ' The server is started straight from ShippedData; no copy is kept here.
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' The profiles come from the utility service at the server's address.
            Common.oWsUtilityAPI = Nothing
            Using frm As New callarel.frmUserDetails()
                frm.EmployeeID = 1
                frm.Show()
                Application.DoEvents()
                ' Till 1 is user 1's workstation in the shipped data, shown once the form has
                ' loaded.
                Assert.Equal("Till 1", Control(Of ComboBox)(frm, "cmbWorkstation").Text)
                Dim cmbProfile As ComboBox = Control(Of ComboBox)(frm, "cmbProfile")
                cmbProfile.SelectedIndex = cmbProfile.FindStringExact("Managers")
                Control(Of TextBox)(frm, "txtjobTitle").Text = "Director"
                ' The roles grid is on the third tab (index 2), which is selected before its cells
                ' are used.
                Control(Of TabControl)(frm, "tcUser").SelectedIndex = 2
                Dim dgvRoles As DataGridView = Control(Of DataGridView)(frm, "dgvRoles")
                dgvRoles.CurrentCell = dgvRoles.Rows(0).Cells(0)
                ' The current cell's value is set and EndEdit commits it, while the grid's row may
                ' still be in edit when Save is pressed.
                dgvRoles.CurrentCell.Value = True
                dgvRoles.EndEdit()
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                ' No box at all: a successful save of this user shows no message.
                Assert.Empty(lstMessages)
                Assert.Contains("EmployeeSave dsEmployee=DataSet[tblEmployee(1)", oLog.ToString())
                ' The role save follows the employee save, with EmployeeID 1 and one role row.
                Assert.Contains("EmployeeRoleSave EmployeeID=1 dsEmployeeRole=DataSet[tblEmployeeRole(1)", oLog.ToString())
                Dim drSaved As DataRow = Common.oWS.GetEmployee(1, "D1").Tables("tblEmployee").Rows(0)
                ' Read back from the server: the job title, profile 2 (Managers in the shipped
                ' data) and workstation 1.
                Assert.Equal({"Director", "2", "1"}, {CStr(drSaved("JobTitle")), CStr(drSaved("ProfileID")), CStr(drSaved("DefaultWorkstationID"))})
            End Using
        Finally
            Common.oWsUtilityAPI = Nothing
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A new user from the user search, on the shipped data: the user is saved, and the group ticked
    ''' for it is saved under the ID the server gave the new user.
    ''' </summary>
    <Fact>
    Public Sub UserDetails_ANewUserIsSavedWithItsTickedGroup()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Common.oWsUtilityAPI = Nothing
            Using frm As New callarel.frmUserDetails()
                ' EmployeeID -1 opens the form for a new user.
                frm.EmployeeID = -1
                frm.Show()
                Application.DoEvents()
                ' Each entry is "control name=value", split at "=" to fill that box; names such as
                ' txtfristName are the form's own.
                For Each sField As String In {"txtUserName=psmith", "txtfristName=Pat", "txtLastName=Smith", "txtAddress1=3 Mill Lane", "txtPostCode=DT1 3CC"}
                    Control(Of TextBox)(frm, sField.Split("="c)(0)).Text = sField.Split("="c)(1)
                Next
                Dim cmbProfile As ComboBox = Control(Of ComboBox)(frm, "cmbProfile")
                cmbProfile.SelectedIndex = cmbProfile.FindStringExact("Managers")
                ' The tick goes straight into the grid's DataView, on the row named Sales, rather
                ' than through a cell.
                Dim dvRoles As DataView = CType(Control(Of DataGridView)(frm, "dgvRoles").DataSource, DataView)
                dvRoles.Cast(Of DataRowView).First(Function(r) CStr(r("Name")) = "Sales")("Allowed") = True
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The server gave the new user ID 2, the shipped data already holding user 1.
                Assert.Equal("psmith", CStr(Common.oWS.GetEmployee(2, "D1").Tables("tblEmployee").Rows(0)("UserName")))
                ' The role row was sent with EmployeeID=2, the ID the server assigned.
                Assert.Contains("EmployeeRoleSave EmployeeID=2 dsEmployeeRole=DataSet[tblEmployeeRole(1)", oLog.ToString())
                ' The user search finds the new user.
                Assert.Contains("psmith", Common.oWS.EmployeeSearch("", 0, 0, True, "D1").Tables("tblEmployeeSearch").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("UserName"))))
            End Using
        Finally
            Common.oWsUtilityAPI = Nothing
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A user opened on the shipped data: the targets tab offers the current year and opens on it.
    ''' </summary>
    <Fact>
    Public Sub UserDetails_TheTargetsOpenOnTheCurrentYear()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Common.oWsUtilityAPI = Nothing
            Using frm As New callarel.frmUserDetails()
                frm.EmployeeID = 1
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' Year(Now) as text is compared with the combo's text, so the combo must open on
                ' this year.
                Assert.Equal(CStr(Year(Now)), Control(Of ComboBox)(frm, "cmbYear").Text)
            End Using
        Finally
            Common.oWsUtilityAPI = Nothing
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The main window's Screen Configuration, on the shipped data: the channel picked shows its
    ''' screen's functions, the clicked one moves up, and Save sends them in that order, which the
    ''' screen shows again.
    ''' </summary>
    <Fact>
    Public Sub ScreenConfiguration_ShowsTheChannelsScreenFunctionsAndSavesThem()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' ReferenceData is saved before the Try, set to Nothing for the screen's load, and
        ' restored in Finally.
        Dim oReferenceData = cSession.ReferenceData
        Try
            SignedIn(iPort)
            Common.oWsUtilityAPI = Nothing
            cSession.ReferenceData = Nothing
            Using frm As New callarel.frmScreenConfiguration()
                frm.Show()
                Application.DoEvents()
                Dim cmbChannel As ComboBox = Control(Of ComboBox)(frm, "cmbChannel")
                ' FindStringExact gives the index of the Retail item, and changing SelectedIndex
                ' loads Retail's screen.
                cmbChannel.SelectedIndex = cmbChannel.FindStringExact("Retail")
                Application.DoEvents()
                ' The first tab page is Retail's sale screen.
                Assert.Equal("Retail Sale", Control(Of TabControl)(frm, "tbScreens").TabPages(0).Text)
                Dim tvFunctions As TreeView = Control(Of TreeView)(frm, "tvScreenFunctions")
                Assert.Equal({"Payment", "Discount"}, tvFunctions.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
                tvFunctions.SelectedNode = tvFunctions.Nodes(1)
                ' OnNodeMouseClick is protected, so reflection is used to raise NodeMouseClick on
                ' the second node, Discount, as a left click would. SelectedNode is set first to
                ' match.
                GetType(TreeView).GetMethod("OnNodeMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tvFunctions, {New TreeNodeMouseClickEventArgs(tvFunctions.Nodes(1), MouseButtons.Left, 1, 5, 5)})
                ' Up moves the clicked function one place, so Discount comes before Payment.
                Control(Of Button)(frm, "btnUp").PerformClick()
                Assert.Equal({"Discount", "Payment"}, tvFunctions.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Saved Successfully."}, lstMessages.ToArray())
                ' The pattern needs function 2 with sequence 1 on one log line and function 1 with
                ' sequence 2 on the next, so both were sent in the new order.
                Assert.Matches("ScreenFunctionID=2 ScreenFunction.ScreenFunctionSequenceNo=1 [^\n]*\n[^\n]*ScreenFunctionID=1 ScreenFunction.ScreenFunctionSequenceNo=2 ", oLog.ToString())
                ' The tabs are read again from the server: they show the saved order.
                Assert.Equal({"Discount", "Payment"}, Control(Of TreeView)(frm, "tvScreenFunctions").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
            End Using
        Finally
            cSession.ReferenceData = oReferenceData
            Common.oWsUtilityAPI = Nothing
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Screen configuration on the shipped data, where the group Buttons and the control btnPayment
    ''' share ID 1: the group unticked with the keyboard under Discount saves Discount's control
    ''' unticked, and btnPayment of the other function is not touched.
    ''' </summary>
    <Fact>
    Public Sub ScreenConfiguration_AGroupUntickedByKeyboardSavesItsOwnControlsOnly()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim oReferenceData = cSession.ReferenceData
        Try
            SignedIn(iPort)
            Common.oWsUtilityAPI = Nothing
            cSession.ReferenceData = Nothing
            Using frm As New callarel.frmScreenConfiguration()
                frm.Show()
                Application.DoEvents()
                Dim cmbChannel As ComboBox = Control(Of ComboBox)(frm, "cmbChannel")
                cmbChannel.SelectedIndex = cmbChannel.FindStringExact("Retail")
                Application.DoEvents()
                Dim tvFunctions As TreeView = Control(Of TreeView)(frm, "tvScreenFunctions")
                ' Discount, node 1, is clicked so that its controls load into tvFuntionControls.
                GetType(TreeView).GetMethod("OnNodeMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tvFunctions, {New TreeNodeMouseClickEventArgs(tvFunctions.Nodes(1), MouseButtons.Left, 1, 5, 5)})
                Dim tvControls As TreeView = Control(Of TreeView)(frm, "tvFuntionControls")
                Assert.Equal("Buttons", tvControls.Nodes(0).Text)
                ' The Buttons group starts ticked.
                Assert.True(tvControls.Nodes(0).Checked)
                tvControls.SelectedNode = tvControls.Nodes(0)
                ' OnKeyDown raises KeyDown with Space on the selected group node, the keyboard way
                ' of unticking it.
                GetType(TreeView).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tvControls, {New KeyEventArgs(Keys.Space)})
                Assert.False(tvControls.Nodes(0).Checked)
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Saved Successfully."}, lstMessages.ToArray())
            End Using
            ' Checked after the form is disposed: the save sent the control with ObjectID 2 and
            ' ScreenFunctionGroupControlID 2 as Modified.
            Assert.Matches("ScreenFunctionGroupControlSave [^\n]*ObjectID=2 ScreenFunctionGroupControlID=2 ObjectState=Modified", oLog.ToString())
            ' The trailing space stops IDs such as 10 or 12 from matching; no control row with
            ' btnPayment's ID 1 was sent.
            Assert.DoesNotContain("ScreenFunctionGroupControlID=1 ", oLog.ToString())
        Finally
            cSession.ReferenceData = oReferenceData
            Common.oWsUtilityAPI = Nothing
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The main window's Fulfilment Sale Rule, on the shipped data: the four rules are listed with
    ''' their suppliers, and Save sends them.
    ''' </summary>
    <Fact>
    Public Sub FulfilmentSaleRule_ListsTheRulesAndSavesThem()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmFulfilmentSaleRule()
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' Four rules are listed on opening, and the first supplier link's text ends with
                ' its supplier's name.
                Assert.Equal(4, Control(Of ListView)(frm, "lstRules").Items.Count)
                Assert.EndsWith("Main supplier", Control(Of LinkLabel)(frm, "lnkSupplier1").Text)
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Successfully saved.", lstMessages)
                ' Save sends all four rules together with their three detail rows in one call.
                Assert.Contains("FulfilmentSaleRuleDatailInsert dsSource=DataSet[tblFulfilmentSaleRule(4),tblFulfilmentSaleRuleDetail(3)]", oLog.ToString())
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
    ''' The main window's Company Information, on the shipped data: a phone number typed into the grid
    ''' is sent with Save and listed again.
    ''' </summary>
    <Fact>
    Public Sub CompanyInformation_AnEditedRowIsSaved()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmCompanyInformation()
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvList")
                ' Row 0's phone is typed into an open editor and left uncommitted, as in the
                ' network test.
                dgv.CurrentCell = dgv.Rows(0).Cells("Phone")
                dgv.BeginEdit(True)
                dgv.EditingControl.Text = "01234 999999"
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' One company row changed, and one was sent.
                Assert.Contains("CompanySave DSChanges=DataSet[tblCompany(1)]", oLog.ToString())
                ' Read back through CompanyList, the new phone is among the stored companies.
                Assert.Contains("01234 999999", Common.oWS.CompanyList("D1").Tables("tblCompany").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Phone"))))
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub ProofCategory_ANewCategoryIsSavedAndListed()
        ' CrmTests.AddedAndSaved gets a new form, the grid name, the columns to fill and their
        ' values. The text it returns is checked for the save call and for the name and
        ' description joined by a slash.
        Dim sResult As String = CrmTests.AddedAndSaved(New callarel.frmProofCategory, "dgvResults", "Name,Description", "Income", "Proof of income")
        Assert.Contains("ProofCategorySave dsChanges=DataSet[tblProofCategory(1)", sResult)
        Assert.Contains("Income/Proof of income", sResult)
    End Sub

    <Fact>
    Public Sub SaleSource_ANewSourceIsSavedAndListed()
        ' The same helper with the sale source form: one added row must reach SaleSourceSave.
        Dim sResult As String = CrmTests.AddedAndSaved(New callarel.frmSaleSource, "dgvResults", "Name,Description", "Phone", "Sales by phone")
        Assert.Contains("SaleSourceSave dsChanges=DataSet[tblSaleSource(1)]", sResult)
        Assert.Contains("Phone/Sales by phone", sResult)
    End Sub

    <Fact>
    Public Sub SuspendedReason_ANewReasonIsSavedAndListed()
        ' Suspended reasons save through SuspendedReasonUpdate, whose parameter is ds rather than
        ' dsChanges.
        Dim sResult As String = CrmTests.AddedAndSaved(New callarel.frmSuspendedReason, "dgvResults", "Name,Description", "Unpaid", "Payment overdue")
        Assert.Contains("SuspendedReasonUpdate ds=DataSet[tblSuspendedReason(1)]", sResult)
        Assert.Contains("Unpaid/Payment overdue", sResult)
    End Sub

    ''' <summary>
    ''' The main window's workstation list, on the shipped data: New registers a workstation, and the
    ''' list comes back with it beside Till 1, unchanged.
    ''' </summary>
    <Fact>
    Public Sub WorkstationList_ANewWorkstationIsRegisteredAndListed()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim lstListed As New List(Of String)
        ' A second timer waits for a visible workstation list whose IsNewWorkStationSaved is True.
        ' It reads every grid row as Name/Reference/MACAddress and closes that list.
        Dim oListTimer As New Timer With {.Interval = 100}
        AddHandler oListTimer.Tick, Sub()
                                        For Each frmList As callarel.frmWorkstationList In Application.OpenForms.OfType(Of callarel.frmWorkstationList).Where(Function(f) f.IsNewWorkStationSaved AndAlso f.Visible).ToList()
                                            ' A MAC address without a value leaves the entry
                                            ' ending in a slash, as "Till 1/T1/" shows.
                                            lstListed.AddRange(Control(Of DataGridView)(frmList, "dgvWorkstation").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value & "/" & r.Cells("Reference").Value & "/" & r.Cells("MACAddress").Value)))
                                            frmList.Close()
                                        Next
                                    End Sub
        ' The session's workstation ID and reference are kept here and restored in Finally, since
        ' SignedOut does not touch them.
        Dim iWorkstationID As Integer = cSession.LogedInWorkstationID
        Dim sWorkstationReference As String = cSession.LogedInWorkstationReference
        Try
            SignedIn(iPort)
            ' The list timer starts only after sign-in, just before the list opens.
            oListTimer.Start()
            Using frm As New callarel.frmWorkstationList()
                frm.Show()
                Application.DoEvents()
                Control(Of Button)(frm, "btnNew").PerformClick()
                Application.DoEvents()
                ' Single() requires exactly one workstation form to be open after New.
                Dim frmWorkstation As Form = Application.OpenForms.OfType(Of callarel.frmWorkstation).Single()
                Control(Of TextBox)(frmWorkstation, "txtWorkstationName").Text = "Till 2"
                Control(Of TextBox)(frmWorkstation, "txtReference").Text = "T2"
                Control(Of TextBox)(frmWorkstation, "txtMACAddress").Text = "02:00:00:00:00:02"
                Control(Of Button)(frmWorkstation, "btnRegister").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Workstation Saved/Updated."}, lstMessages.ToArray())
                ' The rows come from the list the timer read: Till 1 unchanged, and Till 2 with
                ' its MAC address.
                Assert.Equal({"Till 1/T1/", "Till 2/T2/02:00:00:00:00:02"}, lstListed.ToArray())
            End Using
        Finally
            cSession.LogedInWorkstationID = iWorkstationID
            cSession.LogedInWorkstationReference = sWorkstationReference
            oListTimer.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Delivery method and suspended reason, on the shipped data: a held row edited in the grid is
    ''' saved by Save while the row is still in edit, and listed again.
    ''' </summary>
    <Fact>
    Public Sub ListScreens_AnEditedRowStillInEditIsSavedAndListed()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' Both forms are created when the array is built, and each is disposed by the Using in
            ' its own pass.
            For Each oCase As Tuple(Of Form, String) In {Tuple.Create(Of Form, String)(New callarel.frmDeliveryMethod, "DeliveryMethodsSave ds=DataSet[tblDeliveryMethod(1)]"),
                                                          Tuple.Create(Of Form, String)(New callarel.frmSuspendedReason, "SuspendedReasonUpdate ds=DataSet[tblSuspendedReason(1)]")}
                Using frm As Form = oCase.Item1
                    frm.Show()
                    Application.DoEvents()
                    Dim dgvResults As DataGridView = Control(Of DataGridView)(frm, "dgvResults")
                    ' Cell 1 of row 0 is set by value; EndEdit commits the cell while the bound
                    ' row may stay in edit until Save.
                    dgvResults.CurrentCell = dgvResults.Rows(0).Cells(1)
                    dgvResults.CurrentCell.Value = "Edited in the grid"
                    dgvResults.EndEdit()
                    Control(Of Button)(frm, "btnSave").PerformClick()
                    Application.DoEvents()
                    ' Each form's own save call, with one changed row, must appear in the log.
                    Assert.Contains(oCase.Item2, oLog.ToString())
                    Assert.Equal("Edited in the grid", CStr(dgvResults.Rows(0).Cells(1).Value))
                End Using
            Next
            ' The two forms word their success differently, and the boxes come in form order.
            Assert.Equal({"Saved successfully.", "Successfully saved."}, lstMessages.ToArray())
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    <Fact>
    Public Sub DeliveryMethod_ANewMethodIsSavedAndListed()
        ' Delivery methods are saved through DeliveryMethodsSave with a ds parameter, and the new
        ' row must be listed again.
        Dim sResult As String = CrmTests.AddedAndSaved(New callarel.frmDeliveryMethod, "dgvResults", "Name,Description", "Post", "Royal Mail")
        Assert.Contains("DeliveryMethodsSave ds=DataSet[tblDeliveryMethod(1)]", sResult)
        Assert.Contains("Post/Royal Mail", sResult)
    End Sub

End Class
