' Runs user-interface tests of the till's shift screens, banking, the invoice's exchange rate and
' export, and the insurance review, each against an in-process Server fed from a DataSet the test
' builds. StartServer writes those tables to a temporary XML file, takes a free loopback port and
' captures the server's console output; SignedIn then points the shared session and the Common.oWS
' proxy at that port, so StartServer has to run first. Drive starts a timer that, while the screen
' under test runs, answers message boxes and hands each newly shown screen to the test's steps.
' Assertions read the captured log and query the server again through Common.oWS, and every
' Finally block undoes the shared state (cSession, mCommon, frmMain.mdsShift, Console output),
' because that state outlives a single test. Option Compare Text makes the VB = and <> string
' comparisons in this file case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The till's cash drawer shift (open, end with its cash and cheque counts and discrepancies), banking,
''' the invoice's exchange rate and export, and the insurance review, against the server stand-in,
''' signed in as frmLogin leaves the session (behind the licence check).
''' </summary>
Public Class ShiftTests

    ''' <summary>
    ''' Builds a table named sName in ds and adds its columns in a fixed order: all integer names,
    ''' then the decimals, then the texts, then the booleans, each list in the order it is written.
    ''' Tests fill rows by position with Rows.Add, so the values must follow that order. For
    ''' tblShift in ShiftServer that is 7 integers, 8 decimals, 2 texts and 1 boolean, then the two
    ''' date columns added afterwards, 20 values in all. Adding a table or column name that already
    ''' exists in the set makes ADO.NET throw.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sDecimals As String = "", Optional ByVal sTexts As String = "", Optional ByVal sBooleans As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        ' This array of anonymous pairs is what fixes the column order. Reordering it would shift
        ' every positional Rows.Add in the file.
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sDecimals, .Type = GetType(Decimal)}, New With {.Names = sTexts, .Type = GetType(String)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}}
            ' Splitting an empty list gives one empty name, and the filter drops it, so an omitted
            ' optional argument adds no columns. Passing "" for the integers, as tblAccess does,
            ' leaves only the boolean column.
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        ' The table is returned so callers can add rows or change column settings straight away,
        ' on the same line as the call.
        Return tbl
    End Function

    ''' <summary>
    ''' Reads a non-public member of a screen by name. It looks first for an instance field called
    ''' "_" &amp; sName and, if there is none, for a property of that name, public or not. If
    ''' neither exists, GetProperty returns Nothing and the call fails with a
    ''' NullReferenceException. A member whose value is not a T fails the CType with an
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function Member(Of T)(ByVal oForm As Form, ByVal sName As String) As T
        Dim oField As FieldInfo = oForm.GetType().GetField("_" & sName, BindingFlags.Instance Or BindingFlags.NonPublic)
        If oField IsNot Nothing Then Return CType(oField.GetValue(oForm), T)
        ' This fallback serves members declared as properties rather than as underscored fields,
        ' such as names the screens expose without a backing field of that form.
        Return CType(oForm.GetType().GetProperty(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(oForm), T)
    End Function

    ''' <summary>
    ''' Sets the shared session as a completed sign-in would and points the web service at the port
    ''' the test's server listens on. It must run after StartServer, which supplies iPort.
    ''' </summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        ' The session holds the password in its encoded form, as Common.EncodePassword produces
        ' it, not as plain text.
        cSession.Password = Common.EncodePassword("admin")
        cSession.UserFullName = "Ann Smith"
        ' The employee ID is set both on cSession and on mCommon, and SignedOut clears the mCommon
        ' copy, so both hold employee 1 for the length of the test.
        cSession.LogedInEmployeeID = 1
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.LogedInWorkstationReference = "TILL1"
        ' Amounts the screens format carry this symbol, so texts asserted later, such as the
        ' cheque count label and the end of the cheque discrepancy prompt, include it.
        cSession.CurrencySymbol = "£"
        ' Only the port differs between tests; the host is the loopback address and the service
        ' path is fixed.
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' The shared proxy is replaced so that the screens and the tests' own ShiftOpenSelect,
        ' ShiftEndSelect_Au and CurrencyRatelist calls reach the same server.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    ''' <summary>
    ''' Undoes the parts of SignedIn that would point a later test at a stopped server. The user
    ''' name, dealer code and other session fields are left as they are, and the next SignedIn
    ''' overwrites them.
    ''' </summary>
    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>
    ''' Writes dsServer to a temporary file, starts a Server on it on a free loopback port and
    ''' routes console output into oLog. The file path and port come back through the ByRef
    ''' arguments so the test can sign in and later delete the file. The caller owns the returned
    ''' server: its Finally must stop the server, give Console back a stdout writer and delete
    ''' sDataFile.
    ''' </summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        sDataFile = Path.GetTempFileName()
        ' WriteSchema stores the column types, auto-increment settings, primary keys and extended
        ' properties with the rows. The server therefore reads back typed decimals, dates and
        ' booleans, and the tables' "Methods" and "DoneBy" tags, instead of text inferred from the
        ' XML.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' CodeBase is a file URI, so it goes through Uri.LocalPath to become the test assembly's
        ' folder, which the server receives as its second argument.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(ShiftTests).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Port 0 asks the operating system for an unused port. The listener is stopped at once so
        ' the server can bind the port that was handed out.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' From here on, everything the server writes to Console lands in oLog, and the tests
        ' search that text for call traces such as the update and select lines. The synchronized
        ' wrapper serializes writes made from any thread. Redirecting before Start means the
        ' server's earliest output is caught too.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    ''' <summary>
    ''' While a modal screen runs: answers each message box with OK (keeping its text) and hands each
    ''' newly shown form of type T, once, to the user's steps.
    ''' </summary>
    Private Shared Function Drive(Of T As Form)(ByVal lstMessages As List(Of String), ByVal oSteps As Action(Of T), Optional ByVal oAnswer As DialogResult = DialogResult.OK) As Timer
        ' Holds the forms already handed to the steps. HashSet.Add returns False for a form seen
        ' before, and that is what limits the steps to one run per form instance.
        Dim oDone As New HashSet(Of Form)
        ' Measures from the moment Drive is called, before the screen opens, for the 60-second
        ' limit below.
        Dim oClock As Stopwatch = Stopwatch.StartNew()
        ' A Windows Forms timer ticks on the UI thread, and its ticks keep arriving while
        ' ShowDialog or a click that opens a modal screen runs its message loop. That is why the
        ' test can block in ShowDialog or PerformClick and still have its steps run. The caller
        ' must dispose the returned timer, or it would keep ticking into later tests.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' OpenForms is copied first because closing a form inside the
                                    ' loop changes the collection being enumerated.
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        ' Message boxes are recognised only by their form type's
                                        ' name. Their text is read from a private msgbox_text
                                        ' field where that field exists, and otherwise from the
                                        ' caption.
                                        If oForm.GetType().Name.Contains("MessageBox") Then
                                            Dim fText As FieldInfo = oForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                            lstMessages.Add(If(fText Is Nothing, oForm.Text, CStr(fText.GetValue(oForm))))
                                            ' The chosen oAnswer becomes the box's result, so a
                                            ' question is answered as the test asked: Yes in the
                                            ' exchange-rate test that saves a new rate, No in the
                                            ' unedited-rate test. Informational boxes are closed
                                            ' with the same value.
                                            oForm.DialogResult = oAnswer
                                            oForm.Close()
                                        ElseIf TypeOf oForm Is T AndAlso oForm.Visible AndAlso oDone.Add(oForm) Then
                                            Dim oScreen As T = CType(oForm, T)
                                            ' The steps run later from the message loop instead of
                                            ' inside this Tick handler. A step that clicks a
                                            ' button opening another modal screen therefore does
                                            ' not hold the handler open, and later ticks handle
                                            ' that nested screen.
                                            oForm.BeginInvoke(New MethodInvoker(Sub() oSteps(oScreen)))
                                        ElseIf oClock.Elapsed.TotalSeconds > 60 AndAlso oForm.Modal Then
                                            lstMessages.Add("closed after 60 s: " & oForm.Name)
                                            oForm.Close()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>The session data sign-in leaves for the till (mCommon.LoadGlobalInformation, frmLogin): the employee and the settings.</summary>
    Private Shared Sub TillSession()
        ' Employee 1 is the employee SignedIn signs in, so a screen showing who opened a shift
        ' finds that employee's first and last name in this table.
        cSession.EmployeeData = New DataSet
        Table(cSession.EmployeeData, "tblEmployee", "EmployeeID", , "FirstName,LastName").Rows.Add(1, "Ann", "Smith")
        cSession.SystemSettings = New DataSet
        ' The settings table starts with no rows. Tests that need a setting add its row, such as
        ' 132 for the end-of-shift slip or 1066 for the export folder.
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        cSession.LogedInSiteName = "Head Office"
        ' Workstation 3 and site 1 are the WorkstationID and SiteID of the server's shift rows,
        ' and the 1 and 3 the tests pass back to ShiftOpenSelect and ShiftEndSelect_Au, so the
        ' till's own shift is the one found.
        cSession.LogedInWorkstationID = 3
    End Sub

    ''' <summary>
    ''' Undoes TillSession and clears the shift that the main window keeps in its shared mdsShift,
    ''' so a shift loaded by one test is not seen by the next.
    ''' </summary>
    Private Shared Sub TillSessionEnded()
        cSession.EmployeeData = Nothing
        cSession.SystemSettings = Nothing
        cSession.LogedInSiteName = Nothing
        cSession.LogedInWorkstationID = 0
        callarel.frmMain.mdsShift = Nothing
    End Sub

    ''' <summary>The shifts the server holds: the last one of this till, closed with 150.50 left in the drawer.</summary>
    Private Shared Function ShiftServer() As DataSet
        ' tblShift starts here with no rows. OpenShiftServer or a test adds the till's shift 12
        ' when an open shift is meant to exist already.
        Dim dsServer As New DataSet("Server")
        ' The row layout is 7 integer columns, then 8 amounts, then the open and close comments,
        ' then IsClosed, followed by the start and close times added below.
        Dim tblShift As DataTable = Table(dsServer, "tblShift", "ShiftID,ShiftStartedEmployeeID,CreatedEmployeeID,UpdatedEmployeeID,ShiftCloseEmployeeID,SiteID,WorkstationID", "OpeningBalance,OpeningBalanceActual,ClosingBalance,CashPutAway,ChequePutAway,CardPutAway,GiftVoucherPutAway,PettyCash", "ShiftOpenComment,ShiftCloseComment", "IsClosed")
        tblShift.Columns.Add("ShiftStartedTime", GetType(Date))
        tblShift.Columns.Add("ShiftClosedTime", GetType(Date))
        ' ShiftID auto-increments from 12. The shift the server creates when shift open saves
        ' therefore becomes 12, one after the last shift 11, and the first test checks that as
        ' frm.ShiftID.
        With tblShift.Columns("ShiftID")
            .AutoIncrement = True
            .AutoIncrementSeed = 12
        End With
        ' Column order for the row below: shift ID, closing employee, last closing balance, cash
        ' banked since, closer's full name, IsClosed, then the close time added next.
        Dim tblLast As DataTable = Table(dsServer, "tblLastShift", "ShiftID,LastShiftClosedEmployeeID", "LastClosingBalance,CashBankedSinceLastShift", "ShiftCloseEmployeeFullName", "IsClosed")
        tblLast.Columns.Add("LastShiftClosedTime", GetType(Date))
        ' The "Methods" tag stores the server method names ShiftOpenSelect and ShiftLastSelect
        ' beside the table. How the server reads the tag is up to the server.
        tblLast.ExtendedProperties("Methods") = "ShiftOpenSelect,ShiftLastSelect"
        ' Last shift 11 is closed with 150.50 in the drawer and nothing banked since, and that
        ' 150.50 is the float the first test expects to be offered.
        tblLast.Rows.Add(11, 2, 150.5D, 0D, "Bob Jones", True, #12/1/2026 6:00:00 PM#)
        Return dsServer
    End Function

    ''' <summary>
    ''' Shift open (as the main window's Shift Open button opens it, owned by the main window): the
    ''' last shift's closing cash is offered; the float counted into the drawer is sent to the server
    ''' with the shift, beside the closing cash it was expected to be.
    ''' </summary>
    <Fact>
    Public Sub ShiftOpen_SendsTheFloatCountedIntoTheDrawer()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShiftServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Steps on frmShiftOpen: record the offered float and the opener's name, then count 120.00
        ' into the drawer, add a comment and press Close. 120.00 against the 150.50 expected
        ' leaves the drawer 30.50 below the last closing cash.
        Dim oTimer As Timer = Drive(Of callarel.frmShiftOpen)(lstMessages, Sub(frm)
                                                                              lstMessages.Add("offered " & Member(Of callarel.CurrencyTextBox)(frm, "txtOpeningCash").Amount & " by " & Member(Of TextBox)(frm, "txtOpenBy").Text)
                                                                              Member(Of callarel.CurrencyTextBox)(frm, "txtOpeningCash").Amount = 120D
                                                                              Member(Of TextBox)(frm, "txtComment").Text = "Float topped up"
                                                                              Member(Of Button)(frm, "btnClose").PerformClick()
                                                                          End Sub)
        ' Everything after the server starts runs inside Try, so the Finally stops the server and
        ' resets the session even when an assertion fails.
        Try
            SignedIn(iPort)
            TillSession()
            ' The main window serves only as the owner and is never shown; SalestarOwner links the
            ' screen to it as the main window's button would.
            Using frmOwner As New callarel.frmMain, frm As New callarel.frmShiftOpen
                frm.SalestarOwner = frmOwner
                ' ShowDialog blocks until the steps' Close click ends the screen, so every
                ' assertion after it sees the saved result.
                frm.ShowDialog()

                Assert.Contains("offered 150.50 by Ann Smith", lstMessages)
                ' The server's trace shows exactly one tblShift row in the change set sent by the
                ' update.
                Assert.Contains("ShiftOpenUpdate dsChanges=DataSet[tblShift(1)", oLog.ToString())
                ' Reads the shift back from the server rather than from the screen, with the
                ' session's site 1, workstation 3 and dealer code.
                Dim drShift As DataRow = Common.oWS.ShiftOpenSelect(-1, 1, 3, "D1").Tables("tblShift").Rows(0)
                Assert.Equal(12, frm.ShiftID)
                ' OpeningBalanceActual holds the 120.00 counted and OpeningBalance the 150.50
                ' expected from the last shift, so both sides of the comparison are kept.
                Assert.Equal(120D, CDec(drShift("OpeningBalanceActual")))
                Assert.Equal(150.5D, CDec(drShift("OpeningBalance")))
                Assert.Equal(1, CInt(drShift("ShiftStartedEmployeeID")))
                Assert.Equal(3, CInt(drShift("WorkstationID")))
                Assert.Equal("Float topped up", drShift("ShiftOpenComment"))
                Assert.False(CBool(drShift("IsClosed")))
                ' Drive would have recorded any message box shown during the run, so this proves
                ' only the steps' own line was added.
                Assert.Empty(lstMessages.Where(Function(m) Not m.StartsWith("offered")))
            End Using
        Finally
            ' Cleanup order: stop the ticks, stop the server, and give Console a stdout writer
            ' with AutoFlush so later output is not held in a buffer. Then delete the data file
            ' and undo the session state in the reverse of the order it was set.
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            TillSessionEnded()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Shift open on the till's shift the server already holds, opened in the afternoon: it is shown
    ''' and saved with the start time it has.
    ''' </summary>
    <Fact>
    Public Sub ShiftOpen_AnAfternoonShiftKeepsItsStartTime()
        Dim dsServer As DataSet = ShiftServer()
        Dim tblShift As DataTable = dsServer.Tables("tblShift")
        ' ShiftID is made the key before shift 12 is added, so this till's open shift is
        ' identified by its ID.
        tblShift.PrimaryKey = {tblShift.Columns("ShiftID")}
        ' The 20 values follow ShiftServer's layout: shift 12, started and created by employee 1,
        ' site 1, workstation 3. Opening balances are 150.50 expected and actual, petty cash is 0
        ' and the other amounts are unset. There are no comments, the shift is not closed, it has
        ' an afternoon start time and no close time.
        tblShift.Rows.Add(12, 1, 1, DBNull.Value, DBNull.Value, 1, 3, 150.5D, 150.5D, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, 0D, DBNull.Value, DBNull.Value, False, #12/2/2026 3:30:00 PM#, DBNull.Value)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The steps only press Close, so the shift is saved exactly as it was loaded, with nothing
        ' edited.
        Dim oTimer As Timer = Drive(Of callarel.frmShiftOpen)(lstMessages, Sub(frm) Member(Of Button)(frm, "btnClose").PerformClick())
        Try
            SignedIn(iPort)
            TillSession()
            Using frmOwner As New callarel.frmMain, frm As New callarel.frmShiftOpen
                frm.SalestarOwner = frmOwner
                frm.ShowDialog()

                Assert.Contains("ShiftOpenUpdate", oLog.ToString())
                ' A Select by ShiftID picks shift 12 whatever else the server returns.
                Dim drShift As DataRow = Common.oWS.ShiftOpenSelect(-1, 1, 3, "D1").Tables("tblShift").Select("ShiftID = 12")(0)
                ' The start time read back must equal the stored one exactly, so loading and
                ' saving the shift left its time of day unchanged.
                Assert.Equal(#12/2/2026 3:30:00 PM#, CDate(drShift("ShiftStartedTime")))
                Assert.Empty(lstMessages)
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            TillSessionEnded()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The open shift 12 of this till as the server holds it: 200.00 taken in cash (the expected cash;
    ''' no float, no petty cash), two cheques of 50.00 and 20.00, two gift vouchers of 25.00 and
    ''' 10.00, nothing in cards; the drawer's denominations;
    ''' the reasons a discrepancy may be given.
    ''' </summary>
    Private Shared Function OpenShiftServer() As DataSet
        ' Starts from ShiftServer's tables, including last shift 11, and adds the tables and
        ' columns that shift end reads and writes.
        Dim dsServer As DataSet = ShiftServer()
        ' These are the method names tagged on each shift-end table below.
        Dim sMethods As String = "ShiftEndSelect_Au,ShiftEndUpdate"
        Dim tblShift As DataTable = dsServer.Tables("tblShift")
        ' The three name columns and CashBankedSinceLastShift are added after the two date
        ' columns, so a row of this tblShift takes 24 values.
        For Each sColumn As String In {"Site", "Workstation", "EmployeeFullName"}
            tblShift.Columns.Add(sColumn, GetType(String))
        Next
        tblShift.Columns.Add("CashBankedSinceLastShift", GetType(Decimal))
        tblShift.PrimaryKey = {tblShift.Columns("ShiftID")}
        ' Shift 12 is open with no float expected or counted, petty cash 0 and a morning start.
        ' The last four values fill the site, till and employee names and the cash banked since.
        tblShift.Rows.Add(12, 1, 1, DBNull.Value, DBNull.Value, 1, 3, 0D, 0D, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, 0D, DBNull.Value, DBNull.Value, False, #12/2/2026 9:00:00 AM#, DBNull.Value, "Head Office", "TILL1", "Ann Smith", 0D)
        ' A one-column table whose single row holds 12, the till's latest shift ID.
        Table(dsServer, "tblShiftLatest", "ShiftLastestIDSelect").Rows.Add(12)
        ' One detail row per payment method, each with its expected, counted and discrepancy
        ' amounts.
        Dim tblDetail As DataTable = Table(dsServer, "tblShiftDetail", "ShiftDetailID,ShiftID,PaymentMethodID,CreatedEmployeeID,UpdatedEmployeeID", "ExpectedAmount,CountedAmount,DiscrepancyAmount", "PaymentMethod")
        tblDetail.PrimaryKey = {tblDetail.Columns("ShiftDetailID")}
        ' Before any count, the counted amount is 0 and the discrepancy equals the expected
        ' amount: cash 200, cheques 70 = 50 + 20, both card methods 0, and vouchers 35 = 25 + 10
        ' under payment method 7. The assertions later select on the payment method IDs 1, 2 and
        ' 7.
        tblDetail.Rows.Add(1, 12, 1, 1, DBNull.Value, 200D, 0D, 200D, "Cash")
        tblDetail.Rows.Add(2, 12, 2, 1, DBNull.Value, 70D, 0D, 70D, "Cheque")
        tblDetail.Rows.Add(3, 12, 3, 1, DBNull.Value, 0D, 0D, 0D, "Debit Card")
        tblDetail.Rows.Add(4, 12, 4, 1, DBNull.Value, 0D, 0D, 0D, "Credit Card")
        tblDetail.Rows.Add(5, 12, 7, 1, DBNull.Value, 35D, 0D, 35D, "Gift Voucher")
        ' Denomination rows with no shift and no quantity, a note of value 20 and a coin of value
        ' 1. The cash screen fills QuantityCounted in its own copy.
        Dim tblCash As DataTable = Table(dsServer, "tblShiftCashDetail", "ShiftCashDetailID,ShiftID,QuantityCounted,CreatedEmployeeID,UpdatedEmployeeID", "DenominationValue", "LabelName", "IsNote,IsCoin")
        tblCash.PrimaryKey = {tblCash.Columns("ShiftCashDetailID")}
        tblCash.Rows.Add(1, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, 20D, "£20", True, False)
        tblCash.Rows.Add(2, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, 1D, "£1", False, True)
        Dim tblCheque As DataTable = Table(dsServer, "tblShiftChequeDetail", "ShiftChequeDetailID,ShiftID,CreatedEmployeeID,UpdatedEmployeeID", "Amount", "ChequeNo,SaleOrderRef,Customer,Comments", "IsExist")
        ' A negative auto-increment means cheque rows created without an ID, such as the one added
        ' during the cheque test, get keys below 0, apart from cheques 7 and 8.
        With tblCheque.Columns("ShiftChequeDetailID")
            .AutoIncrement = True
            .AutoIncrementSeed = -1
            .AutoIncrementStep = -1
        End With
        tblCheque.PrimaryKey = {tblCheque.Columns("ShiftChequeDetailID")}
        ' Both cheques belong to shift 12. IsExist is left unset until the cheques are counted.
        tblCheque.Rows.Add(7, 12, 1, DBNull.Value, 50D, "100201", "SO-31", "Ann Smith", DBNull.Value, DBNull.Value)
        tblCheque.Rows.Add(8, 12, 1, DBNull.Value, 20D, "100202", "SO-32", "Bob Jones", DBNull.Value, DBNull.Value)
        ' Card details start with no rows, matching the card amounts of 0.
        Table(dsServer, "tblShiftCardDetail", "ShiftCardDetailID,ShiftID,PaymentMethodID,CreatedEmployeeID,UpdatedEmployeeID", "Amount", , "IsCounterfoilExist")
        Dim tblVoucher As DataTable = Table(dsServer, "tblShitPaymentVoucherDetail", "ShiftPaymentVoucherDetailID,ShiftID,CreatedEmployeeID,UpdatedEmployeeID", "Amount", "TrackableName,SaleOrderRef,Customer,Comments", "IsExist")
        tblVoucher.PrimaryKey = {tblVoucher.Columns("ShiftPaymentVoucherDetailID")}
        ' Two vouchers of 25 and 10 on shift 12, with IsExist unset until counted.
        tblVoucher.Rows.Add(1, 12, 1, DBNull.Value, 25D, "GV-1001", "SO-33", "Ann Smith", DBNull.Value, DBNull.Value)
        tblVoucher.Rows.Add(2, 12, 1, DBNull.Value, 10D, "GV-1002", "SO-34", "Bob Jones", DBNull.Value, DBNull.Value)
        Dim tblReason As DataTable = Table(dsServer, "tblShiftDiscrepancyReason", "ShiftDiscrepancyReasonID,ShiftID,PaymentMethodID,ShiftDiscrepancyReasonCodeID,CreatedEmployeeID", , "Comment")
        ' Reason rows created during shift end get keys counting up from 1. The assertions fetch
        ' the single row rather than relying on its key.
        With tblReason.Columns("ShiftDiscrepancyReasonID")
            .AutoIncrement = True
            .AutoIncrementSeed = 1
        End With
        tblReason.PrimaryKey = {tblReason.Columns("ShiftDiscrepancyReasonID")}
        Dim tblCode As DataTable = Table(dsServer, "tblShiftDiscrepancyReasonCode", "ShiftDiscrepancyReasonCodeID", , "Name")
        ' Reason code 4 is the only one, so SelectedIndex 0 in the reason combo chooses 4, as the
        ' shift-end assertions check.
        tblCode.Rows.Add(4, "Change given short")
        ' Every shift-end table except tblShift and tblShiftLatest gets the same method tag.
        For Each sName As String In {"tblShiftDetail", "tblShiftCashDetail", "tblShiftChequeDetail", "tblShiftCardDetail", "tblShitPaymentVoucherDetail", "tblShiftDiscrepancyReason", "tblShiftDiscrepancyReasonCode"}
            dsServer.Tables(sName).ExtendedProperties("Methods") = sMethods
        Next
        ' Petty cash has no rows and no tag, matching the petty cash of 0 on shift 12.
        Table(dsServer, "tblShiftPettyCash", "ShiftPettyCashID,ShiftID", "Amount")
        Return dsServer
    End Function

    ''' <summary>
    ''' Shift end (as the main window's Shift Close button opens it): the cash counted note by note
    ''' against the takings shows its discrepancy, which must be given a reason; the count, the
    ''' discrepancy and its reason reach the server, the shift is closed with the counted cash and
    ''' the end of shift slip is printed with the cash expected, counted and short.
    ''' </summary>
    <Fact>
    Public Sub ShiftEnd_CountsTheCashAgainstTheTakingsAndClosesWithTheDiscrepancyExplained()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(OpenShiftServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Clicks nest. Count Cash on frmShiftEnd opens frmShiftCash modally, so the following
        ' Close click runs only after the cash screen has closed.
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(frm)
                                                             If TypeOf frm Is callarel.frmShiftEnd Then
                                                                 Member(Of Button)(frm, "btnCountCash").PerformClick()
                                                                 Member(Of Button)(frm, "btnClose").PerformClick()
                                                             ElseIf TypeOf frm Is callarel.frmShiftCash Then
                                                                 ' Counts are written straight into the screen's
                                                                 ' dsMain rows rather than typed into the grid: 9 ×
                                                                 ' 20 + 15 × 1 = 195 counted against 200 expected
                                                                 ' leaves a discrepancy of 5.
                                                                 Dim tblCash As DataTable = CType(frm, callarel.frmShiftCash).dsMain.Tables("tblShiftCashDetail")
                                                                 tblCash.Select("LabelName = '£20'")(0)("QuantityCounted") = 9
                                                                 tblCash.Select("LabelName = '£1'")(0)("QuantityCounted") = 15
                                                                 ' Read after the counts are set, so the recorded
                                                                 ' line depends on the screen recomputing its totals
                                                                 ' from the table change.
                                                                 lstMessages.Add("counted " & Member(Of callarel.CurrencyTextBox)(frm, "txtCashCountedAmount").Amount & " discrepancy " & Member(Of callarel.CurrencyTextBox)(frm, "txtDiscrepancy").Amount)
                                                                 Member(Of Button)(frm, "btnClose").PerformClick()
                                                             ElseIf TypeOf frm Is callarel.frmShiftDiscrepancyReason Then
                                                                 ' The only reason code, 4, sits at index 0.
                                                                 Member(Of ComboBox)(frm, "cmbReasonCode").SelectedIndex = 0
                                                                 Member(Of TextBox)(frm, "txtComment").Text = "Change given short to a customer"
                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                             End If
                                                         End Sub)
        Try
            SignedIn(iPort)
            TillSession()
            ' The end of shift slip is printed (setting 132) on the receipt printer.
            cSession.SystemSettings.Tables("tblSystemSetting").Rows.Add(132, "1")
            ' The printer name assigned here is the one later found on the slip's print options.
            cSession.ReceiptPrinter = "Receipt"
            cSession.bIsDirectPrinting = False
            ' The company table gives the slip its company name, which is asserted as a report
            ' parameter.
            cSession.CompanyData = New DataSet
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "TradingName,VatRegNumber").Rows.Add(1, "Calritro Phones", "GB123")
            Using frmOwner As New callarel.frmMain
                ' As the main window has read its shift at load.
                frmOwner.EnableShiftMenuItems()
                Using frm As New callarel.frmShiftEnd
                    frm.SalestarOwner = frmOwner
                    frm.ShowDialog()
                End Using
            End Using

            ' A single entry proves two things: the count line reads 195.00 and 5.00, and no
            ' message box was shown.
            Assert.Equal({"counted 195.00 discrepancy 5.00"}, lstMessages.ToArray())
            Assert.Contains("ShiftEndUpdate", oLog.ToString())
            ' Reads the saved shift back from the server with the same shift, site, workstation
            ' and dealer code.
            Dim dsHeld As DataSet = Common.oWS.ShiftEndSelect_Au(12, 1, 3, "D1")
            Dim drCash As DataRow = dsHeld.Tables("tblShiftDetail").Select("PaymentMethodID = 1")(0)
            Assert.Equal(195D, CDec(drCash("CountedAmount")))
            Assert.Equal(5D, CDec(drCash("DiscrepancyAmount")))
            ' The denomination count itself is stored, 9 notes of 20, not only the cash total.
            Assert.Equal(9, CInt(dsHeld.Tables("tblShiftCashDetail").Select("LabelName = '£20'")(0)("QuantityCounted")))
            ' Single fails unless exactly one reason row was saved.
            Dim drReason As DataRow = dsHeld.Tables("tblShiftDiscrepancyReason").Rows.Cast(Of DataRow).Single()
            Assert.Equal(4, CInt(drReason("ShiftDiscrepancyReasonCodeID")))
            Assert.Equal(1, CInt(drReason("PaymentMethodID")))
            Assert.Equal("Change given short to a customer", drReason("Comment"))
            ' The shift is closed with its closing balance equal to the cash counted, 195, not the
            ' 200 expected.
            Dim drShift As DataRow = dsHeld.Tables("tblShift").Select("ShiftID = 12")(0)
            Assert.True(CBool(drShift("IsClosed")))
            Assert.Equal(195D, CDec(drShift("ClosingBalance")))
            Assert.Equal(1, CInt(drShift("ShiftCloseEmployeeID")))
            ' The slip is fetched from mInvoicePrinting's public shared field
            ' g_rptCashDrawerShiftEnd. The module is looked up by name in the application's
            ' assembly, and GetValue(Nothing) reads the shared value.
            Dim oModule As Type = GetType(callarel.frmShiftEnd).Assembly.GetType("callarel.mInvoicePrinting")
            Dim oSlip As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(oModule.GetField("g_rptCashDrawerShiftEnd").GetValue(Nothing), CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Assert.IsType(Of Calritro.Reports.rptCashDrawerShiftEndPrinting)(oSlip)
            Assert.Equal("Receipt", oSlip.PrintOptions.PrinterName)
            ' Reads the first current value of a named report parameter as a discrete value.
            Dim oValue = Function(sName As String) CType(oSlip.ParameterFields(sName).CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value
            ' The parameters hold the amounts as text without decimals: 200 expected, 195 counted
            ' and 200 − 195 = 5 short.
            Assert.Equal("200", oValue("CashExpected"))
            Assert.Equal("195", oValue("CashCounted"))
            Assert.Equal("5", oValue("CashDiscrepancy"))
            Assert.Equal("Calritro Phones", oValue("CompanyName"))
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            ' Undoes the printer and company data this test added on top of TillSession.
            cSession.ReceiptPrinter = ""
            cSession.CompanyData = Nothing
            TillSessionEnded()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Shift end against the stand-in's own data (data.xml, as ./run.sh serves it): its open shift 5,
    ''' which has taken 100.00 in cash (no float), is loaded; the cash counted closes it
    ''' with no discrepancy, and the server holds it closed with the count.
    ''' </summary>
    <Fact>
    Public Sub ShiftEnd_ClosesTheOpenShiftOfTheStandInsOwnData()
        ' This server runs on data.xml beside the test assembly, not on a temporary copy, and
        ' Console is not redirected. There is therefore no log to search, and the Finally has no
        ' file or console output to restore.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(ShiftTests).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(Path.Combine(sFolder, "data.xml"), {sFolder})
        ' The same free-port method as StartServer: bind port 0, read the assigned port, release
        ' it for the server.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        oServer.Start(iPort)
        Dim lstMessages As New List(Of String)
        ' Five notes of 20 make 100, equal to the 100 taken. With no discrepancy, no reason screen
        ' is expected, and the steps handle none.
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(frm)
                                                             If TypeOf frm Is callarel.frmShiftEnd Then
                                                                 lstMessages.Add("shift opened by " & Member(Of TextBox)(frm, "txtOpenedBy").Text)
                                                                 Member(Of Button)(frm, "btnCountCash").PerformClick()
                                                                 Member(Of Button)(frm, "btnClose").PerformClick()
                                                             ElseIf TypeOf frm Is callarel.frmShiftCash Then
                                                                 CType(frm, callarel.frmShiftCash).dsMain.Tables("tblShiftCashDetail").Select("LabelName = '£20'")(0)("QuantityCounted") = 5
                                                                 Member(Of Button)(frm, "btnClose").PerformClick()
                                                             End If
                                                         End Sub)
        Try
            SignedIn(iPort)
            TillSession()
            Using frmOwner As New callarel.frmMain
                frmOwner.EnableShiftMenuItems()
                Using frm As New callarel.frmShiftEnd
                    frm.SalestarOwner = frmOwner
                    frm.ShowDialog()
                End Using
            End Using

            ' The opener's name is the only entry, so no message box was shown.
            Assert.Equal({"shift opened by System Administrator"}, lstMessages.ToArray())
            ' Shift 5 comes from the data file, read with this till's site, workstation and dealer
            ' code.
            Dim dsHeld As DataSet = Common.oWS.ShiftEndSelect_Au(5, 1, 3, "D1")
            ' Single proves the server returned exactly one shift row.
            Dim drShift As DataRow = dsHeld.Tables("tblShift").Rows.Cast(Of DataRow).Single()
            Assert.True(CBool(drShift("IsClosed")))
            Assert.Equal(100D, CDec(drShift("ClosingBalance")))
            Dim drCash As DataRow = dsHeld.Tables("tblShiftDetail").Select("PaymentMethodID = 1").Single()
            Assert.Equal(100D, CDec(drCash("CountedAmount")))
            Assert.Equal(0D, CDec(drCash("DiscrepancyAmount")))
        Finally
            oTimer.Dispose()
            oServer.Stop()
            TillSessionEnded()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Shift end opened again on a shift whose cheques and gift vouchers were counted before: the
    ''' petty cash saved at load keeps the cheques and vouchers put away that the server holds.
    ''' </summary>
    <Fact>
    Public Sub ShiftEnd_OpenedAgainKeepsTheChequesAndVouchersCountedBefore()
        Dim dsServer As DataSet = OpenShiftServer()
        ' Cheque 7 of 50 and voucher 1 of 25 are marked held, and the put-away totals on shift 12
        ' are set to match: 50 for cheques and 25 for vouchers.
        dsServer.Tables("tblShiftChequeDetail").Rows.Find(7)("IsExist") = True
        dsServer.Tables("tblShitPaymentVoucherDetail").Rows.Find(1)("IsExist") = True
        dsServer.Tables("tblShift").Rows.Find(12)("ChequePutAway") = 50D
        dsServer.Tables("tblShift").Rows.Find(12)("GiftVoucherPutAway") = 25D
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The steps cancel at once, so any save seen afterwards comes from loading the screen, not
        ' from closing it.
        Dim oTimer As Timer = Drive(Of callarel.frmShiftEnd)(lstMessages, Sub(frm) Member(Of Button)(frm, "btnCancel").PerformClick())
        Try
            SignedIn(iPort)
            TillSession()
            Using frmOwner As New callarel.frmMain
                frmOwner.EnableShiftMenuItems()
                Using frm As New callarel.frmShiftEnd
                    frm.SalestarOwner = frmOwner
                    frm.ShowDialog()
                End Using
            End Using

            ' The update call appears in the log even though the screen was cancelled.
            Assert.Contains("ShiftEndUpdate", oLog.ToString())
            Dim drShift As DataRow = Common.oWS.ShiftEndSelect_Au(12, 1, 3, "D1").Tables("tblShift").Select("ShiftID = 12")(0)
            ' The put-away values read back are still 50 and 25, the amounts of the cheque and
            ' voucher marked held.
            Assert.Equal(50D, CDec(drShift("ChequePutAway")))
            Assert.Equal(25D, CDec(drShift("GiftVoucherPutAway")))
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            TillSessionEnded()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Shift end's cheques (frmShiftCheque, from the Cheques button): a cheque the till does not hold
    ''' needs a discrepancy reason; one held but not listed is added (frmShiftAddPaymentItem, which
    ''' refuses it without an amount); the held cheques are what the server gets counted.
    ''' </summary>
    <Fact>
    Public Sub ShiftCheques_CountsTheHeldChequesWithOneAddedAndTheMissingOneExplained()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(OpenShiftServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Clicks nest again: Cheques opens frmShiftCheque, whose Add opens frmShiftAddPaymentItem.
        ' Each click returns only after the screen it opened has closed.
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(frm)
                                                             If TypeOf frm Is callarel.frmShiftEnd Then
                                                                 Member(Of Button)(frm, "btnCheques").PerformClick()
                                                                 Member(Of Button)(frm, "btnCancel").PerformClick()
                                                             ElseIf TypeOf frm Is callarel.frmShiftCheque Then
                                                                 ' Cheque 100202 of 20 is ticked as held, and cheque
                                                                 ' 100201 of 50 is left unticked.
                                                                 CType(frm, callarel.frmShiftCheque).dsMain.Tables("tblShiftChequeDetail").Select("ChequeNo = '100202'")(0)("IsExist") = True
                                                                 Member(Of Button)(frm, "btnAdd").PerformClick()
                                                                 Member(Of Button)(frm, "btnClose").PerformClick()
                                                             ElseIf TypeOf frm Is callarel.frmShiftAddPaymentItem Then
                                                                 Member(Of TextBox)(frm, "txtItemNo").Text = "100305"
                                                                 ' The first OK has no amount. Its message box is
                                                                 ' answered by later ticks while this click is still
                                                                 ' running, so when PerformClick returns, the screen
                                                                 ' should still be open, which the next line records.
                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                                 lstMessages.Add("open without amount: " & frm.Visible)
                                                                 ' With an amount of 30 the second OK is accepted,
                                                                 ' and the cheque is added to the count.
                                                                 Member(Of callarel.CurrencyTextBox)(frm, "txtAmount").Amount = 30D
                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                             ElseIf TypeOf frm Is callarel.frmShiftDiscrepancyReason Then
                                                                 ' The prompt's text is recorded so its ending can be
                                                                 ' checked below.
                                                                 lstMessages.Add(Member(Of Label)(frm, "lblPrompt").Text)
                                                                 Member(Of ComboBox)(frm, "cmbReasonCode").SelectedIndex = 0
                                                                 Member(Of TextBox)(frm, "txtComment").Text = "Cheque 100201 sent to the bank early"
                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                             End If
                                                         End Sub)
        Try
            SignedIn(iPort)
            TillSession()
            Using frmOwner As New callarel.frmMain
                frmOwner.EnableShiftMenuItems()
                Using frm As New callarel.frmShiftEnd
                    frm.SalestarOwner = frmOwner
                    frm.ShowDialog()
                End Using
            End Using

            Assert.Contains("Please enter a valid amount.", lstMessages)
            Assert.Contains("open without amount: True", lstMessages)
            ' Only the end of the prompt is checked, so the wording before the amount and payment
            ' method may change.
            Assert.Contains(lstMessages, Function(m) m.EndsWith("£50.00 in Cheque"))
            Dim dsHeld As DataSet = Common.oWS.ShiftEndSelect_Au(12, 1, 3, "D1")
            Dim drCheques As DataRow = dsHeld.Tables("tblShiftDetail").Select("PaymentMethodID = 2")(0)
            ' Counted is 20 + 30 = 50 for the held cheques, and the discrepancy is 70 − 50 = 20.
            Assert.Equal(50D, CDec(drCheques("CountedAmount")))
            Assert.Equal(20D, CDec(drCheques("DiscrepancyAmount")))
            ' The added cheque is stored as a new row on shift 12, marked held, with its 30.
            Dim drAdded As DataRow = dsHeld.Tables("tblShiftChequeDetail").Select("ChequeNo = '100305'").Single()
            Assert.Equal(30D, CDec(drAdded("Amount")))
            Assert.True(CBool(drAdded("IsExist")))
            Assert.Equal(12, CInt(drAdded("ShiftID")))
            Dim drReason As DataRow = dsHeld.Tables("tblShiftDiscrepancyReason").Rows.Cast(Of DataRow).Single()
            Assert.Equal(2, CInt(drReason("PaymentMethodID")))
            Assert.Equal("Cheque 100201 sent to the bank early", drReason("Comment"))
            ' The shift stays open, because the shift-end screen was cancelled after the cheques
            ' were counted.
            Assert.False(CBool(dsHeld.Tables("tblShift").Select("ShiftID = 12")(0)("IsClosed")))
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            TillSessionEnded()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Shift end's gift vouchers (frmShiftVoucher, from the Gift Vouchers button): the vouchers taken
    ''' are ticked off; one the till does not hold needs a voucher discrepancy reason, and the held
    ''' ones are what the server gets counted.
    ''' </summary>
    <Fact>
    Public Sub ShiftVouchers_CountsTheHeldVouchersAndExplainsTheMissingOne()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(OpenShiftServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(frm)
                                                             If TypeOf frm Is callarel.frmShiftEnd Then
                                                                 Member(Of Button)(frm, "btnGiftVouchers").PerformClick()
                                                                 Member(Of Button)(frm, "btnCancel").PerformClick()
                                                             ElseIf TypeOf frm Is callarel.frmShiftVoucher Then
                                                                 ' Voucher GV-1002 of 10 is ticked as held, and
                                                                 ' GV-1001 of 25 is left unticked.
                                                                 CType(frm, callarel.frmShiftVoucher).dsMain.Tables("tblShitPaymentVoucherDetail").Select("TrackableName = 'GV-1002'")(0)("IsExist") = True
                                                                 Member(Of Button)(frm, "btnClose").PerformClick()
                                                             ElseIf TypeOf frm Is callarel.frmShiftDiscrepancyReason Then
                                                                 Member(Of ComboBox)(frm, "cmbReasonCode").SelectedIndex = 0
                                                                 Member(Of TextBox)(frm, "txtComment").Text = "GV-1001 kept by the customer"
                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                             End If
                                                         End Sub)
        Try
            SignedIn(iPort)
            TillSession()
            Using frmOwner As New callarel.frmMain
                frmOwner.EnableShiftMenuItems()
                Using frm As New callarel.frmShiftEnd
                    frm.SalestarOwner = frmOwner
                    frm.ShowDialog()
                End Using
            End Using

            ' No message box was expected on this path.
            Assert.Empty(lstMessages)
            Dim dsHeld As DataSet = Common.oWS.ShiftEndSelect_Au(12, 1, 3, "D1")
            Dim drVouchers As DataRow = dsHeld.Tables("tblShiftDetail").Select("PaymentMethodID = 7")(0)
            ' Counted is 10, and the discrepancy is 35 − 10 = 25.
            Assert.Equal(10D, CDec(drVouchers("CountedAmount")))
            Assert.Equal(25D, CDec(drVouchers("DiscrepancyAmount")))
            Assert.True(CBool(dsHeld.Tables("tblShitPaymentVoucherDetail").Select("TrackableName = 'GV-1002'")(0)("IsExist")))
            Dim drReason As DataRow = dsHeld.Tables("tblShiftDiscrepancyReason").Rows.Cast(Of DataRow).Single()
            ' The reason is stored against payment method 7, the vouchers' row in the shift
            ' detail.
            Assert.Equal(7, CInt(drReason("PaymentMethodID")))
            Assert.Equal("GV-1001 kept by the customer", drReason("Comment"))
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            TillSessionEnded()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Banking (as the main window's Banking button opens it): the shifts still to bank are listed;
    ''' the cash counted by denomination (frmShiftCash for banking) gives the cash to bank, and the
    ''' cheques ticked (frmShiftCheque for banking) the cheques to bank. Bank sends them and the vouchers
    ''' (frmShiftVoucher for banking) with the site (UpdateBanking): the shifts banked and the cheques
    ''' and vouchers ticked are no longer to bank, the others are.
    ''' </summary>
    <Fact>
    Public Sub Banking_BanksTheCashCountedAndTheChequesTicked()
        ' A fresh set holding only the banking tables, so no shift-end data is involved.
        Dim dsServer As New DataSet("Server")
        Dim tblShifts As DataTable = Table(dsServer, "tblShiftToBeBanked", "ShiftID", "CashPutAway", "Site,Workstation,EmployeeFullName")
        ' Shift 11 is waiting to be banked with 62 of cash put away.
        tblShifts.Rows.Add(11, 62D, "Head Office", "TILL1", "Bob Jones")
        ' The "DoneBy" tag names UpdateBanking on this table. How the server reads it is up to the
        ' server.
        tblShifts.ExtendedProperties("DoneBy") = "UpdateBanking"
        Dim tblDenomination As DataTable = Table(dsServer, "tblCurrencyDenomination", "CurrencyDenominationID,QuantityCounted", "DenominationValue", "LabelName", "IsNote,IsCoin")
        ' Denomination rows with an empty count, which the cash screen fills.
        tblDenomination.Rows.Add(1, DBNull.Value, 20D, "£20", True, False)
        tblDenomination.Rows.Add(2, DBNull.Value, 1D, "£1", False, True)
        tblDenomination.ExtendedProperties("Methods") = "ShiftToBeBanked"
        Dim tblCheque As DataTable = Table(dsServer, "tblShiftChequeDetail", "ShiftChequeDetailID,ShiftID", "Amount", "ChequeNo,SaleOrderRef,Customer,Comments", "IsExist,IsBanked")
        ' Both cheques of shift 11 are held and not yet banked.
        tblCheque.Rows.Add(7, 11, 50D, "100201", "SO-31", "Ann Smith", DBNull.Value, True, False)
        tblCheque.Rows.Add(8, 11, 20D, "100202", "SO-32", "Bob Jones", DBNull.Value, True, False)
        tblCheque.ExtendedProperties("Methods") = "ChequeToBeBanked"
        ' This tag pairs UpdateBanking with the IsBanked column, the flag the cheque screen ticks
        ' below.
        tblCheque.ExtendedProperties("DoneBy") = "UpdateBanking:IsBanked"
        Dim tblVoucher As DataTable = Table(dsServer, "tblShitPaymentVoucherDetail", "ShiftPaymentVoucherDetailID,ShiftID", "Amount", "TrackableName,SaleOrderRef,Customer,Comments", "IsExist")
        ' A single held voucher of 25 from shift 11.
        tblVoucher.Rows.Add(9, 11, 25D, "GV-2001", "SO-31", "Ann Smith", DBNull.Value, True)
        tblVoucher.ExtendedProperties("Methods") = "ChequeToBeBanked"
        tblVoucher.ExtendedProperties("DoneBy") = "UpdateBanking:IsExist"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' With T as Form, the banking screen itself also reaches these steps, and none of the
        ' branches acts on it.
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(frm)
                                                             If TypeOf frm Is callarel.frmShiftCash Then
                                                                 Dim tblCash As DataTable = CType(frm, callarel.frmShiftCash).dsMain.Tables("tblCurrencyDenomination")
                                                                 ' 3 × 20 + 2 × 1 = 62, equal to the 62 put away.
                                                                 tblCash.Select("LabelName = '£20'")(0)("QuantityCounted") = 3
                                                                 tblCash.Select("LabelName = '£1'")(0)("QuantityCounted") = 2
                                                                 Member(Of Button)(frm, "btnClose").PerformClick()
                                                             ElseIf TypeOf frm Is callarel.frmShiftCheque Then
                                                                 ' Only cheque 100202 of 20 is ticked for banking;
                                                                 ' 100201 of 50 stays unticked.
                                                                 CType(frm, callarel.frmShiftCheque).dsMain.Tables("tblShiftChequeDetail").Select("ChequeNo = '100202'")(0)("IsBanked") = True
                                                                 Member(Of Button)(frm, "btnClose").PerformClick()
                                                             ElseIf TypeOf frm Is callarel.frmShiftVoucher Then
                                                                 ' The voucher screen is closed with its single
                                                                 ' voucher left as it was loaded.
                                                                 Member(Of Button)(frm, "btnClose").PerformClick()
                                                             End If
                                                         End Sub)
        Try
            SignedIn(iPort)
            ' The banking screen is shown non-modally, so the test drives it directly; DoEvents
            ' lets its loading finish before the grid is read.
            Using frm As New callarel.frmBanking
                frm.Show()
                Application.DoEvents()
                ' One shift is listed, and the server's trace shows it was asked for site 1.
                Assert.Equal(1, Member(Of DataGridView)(frm, "dgvShifts").Rows.Count)
                Assert.Contains("ShiftToBeBanked SiteID=1", oLog.ToString())

                ' Each click blocks until the modal screen it opened is closed by the steps.
                Member(Of Button)(frm, "btnCountCash").PerformClick()
                Member(Of Button)(frm, "btnCheques").PerformClick()

                ' The cash to bank equals the 62 counted.
                Assert.Equal(62D, CDec(Member(Of TextBox)(frm, "txtBankCash").Text))
                ' The label counts the ticked cheques and totals them: 1 cheque of 20.00.
                Assert.Equal("Cheques to bank: 1 (£20.00)", Member(Of Label)(frm, "lblCheques").Text)

                Member(Of Button)(frm, "btnVouchers").PerformClick()
                Member(Of Button)(frm, "btnBank").PerformClick()
                ' The trace shows what was sent: the shift and its 2 denominations, both cheques
                ' and the voucher, the 62 to bank, and site 1.
                Assert.Contains("UpdateBanking dsCurrency=DataSet[tblShiftToBeBanked(1),tblCurrencyDenomination(2)] dsShiftCheque=DataSet[tblShiftChequeDetail(2),tblShitPaymentVoucherDetail(1)] BankCash=62 SiteID=1", oLog.ToString())
                ' After banking, the shift list is empty, only the unticked cheque 100201 remains
                ' to bank, the voucher is gone and the cash to bank is back to 0.
                Assert.Equal(0, Member(Of DataGridView)(frm, "dgvShifts").Rows.Count)
                Assert.Equal("100201", frm.gdsShiftCheque.Tables("tblShiftChequeDetail").Rows.Cast(Of DataRow)().Single()("ChequeNo"))
                Assert.Equal(0, frm.gdsShiftCheque.Tables("tblShitPaymentVoucherDetail").Rows.Count)
                Assert.Equal("0", Member(Of TextBox)(frm, "txtBankCash").Text)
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
    ''' The invoice's exchange rate (frmSaleExchangeRate, as the invoice's currency edit button opens
    ''' it): a new rate made permanent, by a user with the right, is saved from today on the server
    ''' and the invoice then shows it.
    ''' </summary>
    <Fact>
    Public Sub SaleExchangeRate_SavesANewRateFromTodayAndTheInvoiceShowsIt()
        Dim dsServer As New DataSet("Server")
        ' A single row whose only column, AccessPermited, is True.
        Table(dsServer, "tblAccess", "", , , "AccessPermited").Rows.Add(True)
        Dim tblRates As DataTable = Table(dsServer, "tblCurrencyExchangeRates", "CurrencyExchangeRateID,CurrencyID,CreatedEmployeeID", "Rate")
        tblRates.Columns.Add("EffectiveDate", GetType(Date))
        tblRates.Columns.Add("CreatedDate", GetType(Date))
        ' The rate ID auto-increments from 5, so the new rate gets an ID different from the
        ' existing rate 4.
        With tblRates.Columns("CurrencyExchangeRateID")
            .AutoIncrement = True
            .AutoIncrementSeed = 5
        End With
        tblRates.PrimaryKey = {tblRates.Columns("CurrencyExchangeRateID")}
        ' The existing rate 4 for currency 2 is 1.15, created by employee 1.
        tblRates.Rows.Add(4, 2, 1, 1.15D, #11/1/2026#, #11/1/2026#)
        tblRates.ExtendedProperties("Methods") = "CurrencyRatelist"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The steps record the rate shown, type 1.2000 and press OK. Drive answers the questions
        ' that follow with Yes.
        Dim oTimer As Timer = Drive(Of callarel.frmSaleExchangeRate)(lstMessages, Sub(frm)
                                                                                     lstMessages.Add("shown " & Member(Of callarel.CurrencyTextBox)(frm, "txtRate").Text.Trim)
                                                                                     Member(Of callarel.CurrencyTextBox)(frm, "txtRate").Text = "1.2000"
                                                                                     Member(Of Button)(frm, "btnOK").PerformClick()
                                                                                 End Sub, DialogResult.Yes)
        Try
            SignedIn(iPort)
            Using frmOwner As New callarel.frmInvoice
                ' The invoice's customer-currency option is given currency 2 at 1.15, the same
                ' values handed to the rate screen below.
                Member(Of RadioButton)(frmOwner, "rdoCurrecyCustomer").Tag = New callarel.frmInvoice.CurrencyDetails With {.ID = 2, .Symbol = "€", .Name = "Euro", .ExchangeRate = 1.15D, .EffectiveDate = #11/1/2026#}
                ' As the invoice's currency edit button opens it.
                Using frm As New callarel.frmSaleExchangeRate
                    frm.SalestarOwner = frmOwner
                    frm.ExchaneCurrecySymbol = "€"
                    frm.ExchangeRate = 1.15D
                    frm.CurrencyID = 2
                    frm.EmployeeID = 1
                    frm.ShowDialog()
                End Using

                ' 1.15 is shown with four decimals as 1.1500.
                Assert.Contains("shown 1.1500", lstMessages)
                Assert.Contains("Successfully saved.", lstMessages)
                Assert.Contains("ExchangeCurrencyRateSave", oLog.ToString())
                ' Rates for currency 2 are read for today. Excluding ID 4 leaves exactly the newly
                ' saved rate.
                Dim drSaved As DataRow = Common.oWS.CurrencyRatelist(2, Date.Today, "D1").Tables("tblCurrencyExchangeRates").Select("CurrencyExchangeRateID <> 4").Single()
                Assert.Equal(1.2D, CDec(drSaved("Rate")))
                Assert.Equal(2, CInt(drSaved("CurrencyID")))
                Assert.Equal(Date.Today, CDate(drSaved("EffectiveDate")).Date)
                Assert.Equal(1, CInt(drSaved("CreatedEmployeeID")))
                ' The invoice's label now shows 1.2000 against the session's symbol, with today's
                ' date in dd/MMM/yyyy form.
                Assert.StartsWith("Exchange rate: 1 £ = 1.2000 € (Effective Date: " & Format(Date.Today, "dd/MMM/yyyy"), Member(Of Label)(frmOwner, "lblCurrencyMsg").Text)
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
    ''' The invoice's exchange rate with a stored rate of more than four decimals: OK pressed
    ''' without an edit asks nothing and changes nothing.
    ''' </summary>
    <Fact>
    Public Sub SaleExchangeRate_AnUneditedRateOfMoreThanFourDecimalsAsksNothing()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblAccess", "", , , "AccessPermited").Rows.Add(True)
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        ' The server's output goes to a writer that is never read, because this test asserts
        ' nothing about server calls.
        Dim oServer As CalritroServices.Server = StartServer(dsServer, New StringWriter, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The steps only read the rate and press OK. Any question would be answered No.
        Dim oTimer As Timer = Drive(Of callarel.frmSaleExchangeRate)(lstMessages, Sub(frm)
                                                                                     lstMessages.Add("shown " & Member(Of callarel.CurrencyTextBox)(frm, "txtRate").Text.Trim)
                                                                                     Member(Of Button)(frm, "btnOK").PerformClick()
                                                                                 End Sub, DialogResult.No)
        Try
            SignedIn(iPort)
            Using frmOwner As New callarel.frmInvoice
                Using frm As New callarel.frmSaleExchangeRate
                    frm.SalestarOwner = frmOwner
                    frm.ExchaneCurrecySymbol = "€"
                    ' A stored rate with six decimals.
                    frm.ExchangeRate = 1.234567D
                    frm.CurrencyID = 2
                    frm.EmployeeID = 1
                    frm.ShowDialog()
                End Using
                ' 1.234567 is shown rounded to four decimals, 1.2346. A single entry means OK
                ' brought up no message box at all.
                Assert.Equal({"shown 1.2346"}, lstMessages.ToArray())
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
    ''' An invoice shown (as the cash back screen opens it) is saved as a PDF in
    ''' the export folder of setting 1066 from the Export button's Save to Computer.
    ''' </summary>
    <Fact>
    Public Sub Invoice_SavesTheShownInvoiceAsAPdfInTheExportFolder()
        Dim dsServer As New DataSet("Server")
        ' 11 integers, 10 amounts, 15 texts and 3 booleans, then InvoiceDate, so the row below
        ' takes 40 values.
        Dim tblInvoice As DataTable = Table(dsServer, "tblInvoice", "InvoiceID,CustomerID,CustomerTypeID,CustomerCurrencyID,ChannelID2,InvoiceTypeID,CurrencyID,InvoiceAddressID,InvoiceStatusID,FullFilmentInvoice,Quantity", "ExchangeRate,InvoiceAmount,InvoiceTax,InvoiceTotal,InvoiceDiscount,TotalinForiegnCurrency,InvoiceTaxinForiegnCurrency,InvoiceAmountinForiegnCurrency,InvoiceDiscountinForiegnCurrency,PaidAmount", "InvoiceReference,InvoiceAddress,DeliveryAddress,ExternalReference,AccountCode,Name,CurrenySymBol,SalePerson,ContactPerson,Note,DisplayName2,FulFilOrderRef,SaleOrderRef,Referance,CustomerSaleOrderRef", "bImported,bImportedValues,IsTextInvoice")
        tblInvoice.Columns.Add("InvoiceDate", GetType(Date))
        ' Invoice 55 for customer 7 at address 3: an amount of 100 plus tax of 20 gives a total of
        ' 120, at an exchange rate of 1, with reference INV-0055.
        tblInvoice.Rows.Add(55, 7, 1, 1, 1, 1, 1, 3, 2, 0, 1, 1D, 100D, 20D, 120D, 0D, 120D, 20D, 100D, 0D, 0D, "INV-0055", "1 High St", "1 High St", DBNull.Value, "ACC7", "Retail", "£", "Ann Smith", DBNull.Value, DBNull.Value, "Ann Smith", DBNull.Value, "SO-31", DBNull.Value, DBNull.Value, False, False, False, #12/1/2026#)
        Dim tblDetail As DataTable = Table(dsServer, "tblInvoiceDetail", "InvoiceDetailID,InvoiceID,ProductID,Quantity,SaleOrderDetailID,TaxGroupID", "Price,Discount,Tax,Total,RestockingFee,AverageCost,TaxRate,TotalTax,ProductTaxRate,TotalinForiegnCurrency", "ProductCode,ProductDescription", "bAppliedReverseVATRule,BFreeTextProduct")
        ' One invoice line: product 101 at a price of 100, tax 20, total 120.
        tblDetail.Rows.Add(1, 55, 101, 1, 31, 1, 100D, 0D, 20D, 120D, 0D, 80D, 20D, 20D, 20D, 120D, "NOK100", "Nokia 100 Handset", False, False)
        tblDetail.ExtendedProperties("Methods") = "InvoiceList"
        ' Address 3 of customer 7, matching the invoice's CustomerID and InvoiceAddressID.
        Table(dsServer, "tblCustomerAddress", "AddressID,CustomerID", , "FullAddress").Rows.Add(3, 7, "1 High St, AB1 2CD")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Empty steps: Drive only answers and records message boxes here.
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(frm)
                                                         End Sub)
        ' A new GUID gives each run its own export folder, and the Finally removes it.
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "invoices-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sFolder)
        Try
            SignedIn(iPort)
            TillSession()
            ' Setting 1066 points the export at that folder.
            cSession.SystemSettings.Tables("tblSystemSetting").Rows.Add(1066, sFolder)
            cSession.CompanyData = New DataSet
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "TradingName,CompanyRegNumber,VatRegNumber").Rows.Add(1, "Calritro Phones", "R1", "GB123")
            ' Currency 1 is the invoice's CurrencyID.
            cSession.CurrencyID = 1
            cSession.EmployeeFunction = New DataSet
            ' Function 10031 without an override flag.
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", , , "bIsOverride").Rows.Add(10031, False)
            cSession.ChannelList = New DataSet
            ' Channel 1 is the invoice's ChannelID2, with tax rule 2.
            Table(cSession.ChannelList, "tblChannel", "ChannelID,TaxRuleID", , "Name").Rows.Add(1, 2, "Retail")
            cSession.dsSiteChannels = New DataSet
            ' The site-channel report table is given columns but no rows.
            Table(cSession.dsSiteChannels, "tblCustomizableReportSiteChannel", "ChannelID,CustomizableReportTypeID,CustomizableReportTemplateID,bDisplayInvoiceDiscount")
            Using frm As New callarel.frmInvoice
                ' As the cash back screen opens it.
                frm.StartPosition = FormStartPosition.CenterScreen
                ' Shown non-modally. Setting SelectedInvoiceID loads invoice 55, and DoEvents lets
                ' that loading finish.
                frm.Show()
                frm.SelectedInvoiceID(False) = 55
                Application.DoEvents()
                ' The Save to Computer item shows its message box while the click is still
                ' running; the timer closes it.
                Member(Of ToolStripMenuItem)(frm, "tsmiSaveToLocalPC").PerformClick()
                Application.DoEvents()

                Assert.Equal("INV-0055", Member(Of TextBox)(frm, "lblInvRef").Text)
                ' The file is named after the invoice reference, in the folder from setting 1066.
                Dim sFile As String = Path.Combine(sFolder, "INV-0055.pdf")
                Assert.Contains("The invoice is saved as " & sFile, lstMessages)
                Assert.Contains("InvoicePrinting iInvoiceID=55", oLog.ToString())
                ' The company's trading name must appear in the saved file's text.
                Assert.Contains("Calritro Phones", File.ReadAllText(sFile))
                ' That saved message is the only entry, so no other box appeared.
                Assert.Equal({"The invoice is saved as " & sFile}, lstMessages.ToArray())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            ' Recursive, so the exported PDF is removed with its folder.
            Directory.Delete(sFolder, True)
            cSession.CompanyData = Nothing
            cSession.dsSiteChannels = Nothing
            cSession.ChannelList = Nothing
            cSession.EmployeeFunction = Nothing
            cSession.CurrencyID = 0
            TillSessionEnded()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Insurance review (as the review selection opens it): the search sends the status and supplier
    ''' chosen, a refused status offers the mail to the supplier, and OK shows the chosen insurance's
    ''' application read only (frmInsurance).
    ''' </summary>
    <Fact>
    Public Sub InsuranceReview_SearchesByStatusAndSupplierAndShowsTheChosenApplication()
        Dim dsServer As New DataSet("Server")
        ' Status 2 is the refused one that the search selects.
        Dim tblStatus As DataTable = Table(dsServer, "tblInsuranceStatus", "InsuranceStatusID", , "Name")
        tblStatus.Rows.Add(1, "Sent")
        tblStatus.Rows.Add(2, "Refused")
        Table(dsServer, "tblEBusinessSupplier", "SupplierID", , "Name").Rows.Add(4, "Phone Cover Ltd")
        ' The text columns of an application; most of them stay empty in the row below.
        Dim sTexts As String = "pTitle,pInitials,pFirstName,pSurname,pAddressLine1,pAddressLine2,pAddressLine3,pAddressLine4,pPostCode,uTitle,uInitials,uFirstName,uSurname,uAddressLine1,uAddressLine2,uAddressLine3,uAddressLine4,uPostCode,AccountName,AccountNumber,SortCode,BankName,Branch,PostCode,AddressLine1,AddressLine2,AddressLine3,AddressLine4,City,County,ProductIDCode,Make,Model,MobileNumber,IMEI,StoreName,StoreCode,Salesman,Note,PurchasedCustomer,UsedCustomer,Status"
        Dim tblInsurance As DataTable = Table(dsServer, "tblInsurance", "InsuranceID,InsuranceStatusID,EBusinessProcessID", , sTexts)
        For Each sColumn As String In {"PolicyPurchaseDate", "InsuranceStartDate", "ProcessDate"}
            tblInsurance.Columns.Add(sColumn, GetType(Date))
        Next
        ' NewRow leaves every column not set here as DBNull.
        Dim drInsurance As DataRow = tblInsurance.NewRow()
        drInsurance("InsuranceID") = 21
        drInsurance("InsuranceStatusID") = 2
        drInsurance("pFirstName") = "Ann"
        drInsurance("pSurname") = "Smith"
        drInsurance("IMEI") = "351111111111111"
        drInsurance("Make") = "Nokia"
        drInsurance("Status") = "Refused"
        drInsurance("ProcessDate") = #12/1/2026#
        tblInsurance.Rows.Add(drInsurance)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oShown As Object = Nothing
        ' On frmInsurance the property grid is found through Controls.Find with a recursive
        ' search, so the grid need not sit directly on the form. The steps keep the grid's object,
        ' record whether the grid is disabled and close the screen.
        Dim oTimer As Timer = Drive(Of callarel.frmInsurance)(lstMessages, Sub(frm)
                                                                               Dim pgInsurance As PropertyGrid = CType(frm.Controls.Find("pgInsurance", True).Single(), PropertyGrid)
                                                                               oShown = pgInsurance.SelectedObject
                                                                               lstMessages.Add("read only " & Not pgInsurance.Enabled)
                                                                               frm.Close()
                                                                           End Sub)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmInsuranceReview
                frm.StartPosition = FormStartPosition.CenterScreen
                ' Shown non-modally, with DoEvents letting the combos load before values are
                ' chosen.
                frm.Show()
                Application.DoEvents()
                ' SelectedValue picks by ID: status 2 and supplier 4.
                Member(Of ComboBox)(frm, "cboInsuranceStatus").SelectedValue = 2
                Member(Of ComboBox)(frm, "cboSupplier").SelectedValue = 4
                Member(Of Button)(frm, "btnSearch").PerformClick()
                ' The server traces the search with its argument names as they stand.
                Assert.Contains("InSuranceStarusID=2 SupplierID=4", oLog.ToString())
                Assert.True(Member(Of Button)(frm, "btnMail").Visible)

                ' OK opens frmInsurance modally. The click returns after the steps have closed it.
                Member(Of Button)(frm, "btnOK").PerformClick()

                ' The chosen insurance is fetched by its ID, 21.
                Assert.Contains("InsuranceList iID=21", oLog.ToString())
                Assert.Contains("read only True", lstMessages)
                ' CallByName reads the shown object's properties late-bound, since its type is
                ' reached only through the grid.
                Assert.Equal("Ann", CallByName(oShown, "FirstName", CallType.Get))
                Assert.Equal("351111111111111", CallByName(oShown, "IMEI", CallType.Get))
                ' The application shows the insurance's own status (Refused), not its ID.
                Assert.Equal(2, CallByName(oShown, "InsuranceStatusID", CallType.Get))
                ' A single entry means no message box appeared during the search or the OK.
                Assert.Equal(1, lstMessages.Count)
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

End Class
