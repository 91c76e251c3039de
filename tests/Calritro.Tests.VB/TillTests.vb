' UI tests of the till screens, each run against a local test server that reads its tables from a
' dataset file and logs the calls it answers. A test builds that dataset with Table, starts the
' server with StartServer, starts a Drive timer for the screen it expects, fills the shared static
' session with SignedIn and, for the till, TillSession, and then opens the form. Assertions read
' the call log, the box texts Drive collects, private members through reflection, and data read
' back through Common.oWS. Each Finally undoes all of this in order, since every test shares the
' same static session.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The till area's screens (petty cash, shifts) against the server stand-in, signed in as frmLogin
''' leaves the session (behind the licence check).
''' </summary>
Public Class TillTests

    ''' <summary>
    ''' Adds a table named sName to ds and gives it columns from the comma-separated name lists,
    ''' always in the order integers, decimals, texts, booleans, so each Rows.Add must follow that
    ''' order. For example, Table(ds, "tblX", "ID", , "Name") gives ID As Integer and then Name As
    ''' String, so Rows.Add(1, "A") fits.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sDecimals As String = "", Optional ByVal sTexts As String = "", Optional ByVal sBooleans As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        ' Each anonymous entry pairs one name list with the column type it produces; the array
        ' order fixes the column order.
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sDecimals, .Type = GetType(Decimal)}, New With {.Names = sTexts, .Type = GetType(String)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}}
            ' Empty entries are skipped, so an omitted or empty list adds no columns of that kind.
            ' Passing "" for the integers gives a table made only of the later kinds.
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        ' The table is returned so callers can chain Rows.Add, set ExtendedProperties or add
        ' further columns, such as Date ones; those then come after all four kinds.
        Return tbl
    End Function

    ''' <summary>
    ''' Reads a control or other member of a form by name through reflection, since the tests reach
    ''' controls that the forms keep non-public.
    ''' </summary>
    Private Shared Function Member(Of T)(ByVal oForm As Form, ByVal sName As String) As T
        ' Tried first: a non-public instance field whose name is the given one with a leading
        ' underscore.
        Dim oField As FieldInfo = oForm.GetType().GetField("_" & sName, BindingFlags.Instance Or BindingFlags.NonPublic)
        If oField IsNot Nothing Then Return CType(oField.GetValue(oForm), T)
        ' Otherwise falls back to an instance property with the plain name, public or not.
        Return CType(oForm.GetType().GetProperty(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(oForm), T)
    End Function

    ''' <summary>The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.</summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        ' Stored in its encoded form, as sign-in leaves it.
        cSession.Password = Common.EncodePassword("admin")
        cSession.UserFullName = "Ann Smith"
        cSession.LogedInEmployeeID = 1
        ' The employee ID is held in two places, cSession and callarel.mCommon, and both are set
        ' so that screens reading either one see employee 1. SignedOut clears only the second.
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.LogedInWorkstationReference = "TILL1"
        cSession.CurrencySymbol = "£"
        ' The server path targets the loopback port that StartServer picked, so every call made
        ' from this session reaches the test server.
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' The shared proxy gets the same URL. Tests read the server's data back through Common.oWS
        ' after the screens have saved.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    ''' <summary>
    ''' Undoes the parts of SignedIn the tests depend on: the callarel.mCommon employee ID, the
    ''' server path and the proxy. The other session values SignedIn set stay until something
    ''' overwrites them.
    ''' </summary>
    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.</summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        ' A fresh temporary file for each test. The caller receives its path through the ByRef
        ' sDataFile and deletes it in its Finally block.
        sDataFile = Path.GetTempFileName()
        ' Written with its schema so that column types, such as Integer against Decimal, and the
        ' tables' extended properties survive when the server reads the file back.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' The proxies (callarel's wsi among them) beside this test assembly; the stand-in's own
        ' assembly may have been loaded from another test project's folder.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(TillTests).Assembly.CodeBase).LocalPath)
        ' The server gets the data file and the one-entry folder list computed above.
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Binding to port 0 makes the system pick a free loopback port. The listener is stopped at
        ' once so the server can bind that port itself.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' Console is redirected into oLog before the server starts. Synchronized guards the
        ' writer, because the server writes from its own threads while the test thread later reads
        ' oLog.
        Console.SetOut(TextWriter.Synchronized(oLog))
        ' Started only after the redirect, so the first call it answers is already in the log.
        oServer.Start(iPort)
        Return oServer
    End Function

    ''' <summary>
    ''' While a modal screen runs: answers each message box with OK (keeping its text) and hands each
    ''' newly shown form of type T, once, to the user's steps.
    ''' </summary>
    Private Shared Function Drive(Of T As Form)(ByVal lstMessages As List(Of String), ByVal oSteps As Action(Of T), Optional ByVal oAnswer As DialogResult = DialogResult.OK) As Timer
        ' Forms already handed to the steps. HashSet.Add returns False for a repeat, so each form
        ' instance is driven only once.
        Dim oDone As New HashSet(Of Form)
        ' Measures the 60-second limit from the moment Drive is called, not from when each form
        ' opens.
        Dim oClock As Stopwatch = Stopwatch.StartNew()
        ' A Windows Forms timer ticks on the UI thread. It also ticks while ShowDialog or a
        ' message box runs its own message loop, which is how it reaches modal screens.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' A snapshot list is used because closing forms inside the
                                    ' loop changes Application.OpenForms.
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        ' Message boxes are recognised by their type name alone.
                                        If oForm.GetType().Name.Contains("MessageBox") Then
                                            Dim fText As FieldInfo = oForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                            ' The message text is read from a non-public
                                            ' msgbox_text field where the box's type has one;
                                            ' otherwise the box's caption is kept.
                                            lstMessages.Add(If(fText Is Nothing, oForm.Text, CStr(fText.GetValue(oForm))))
                                            ' Every box gets the same answer: OK by default, or
                                            ' Yes or No where a test passes one. So one Drive
                                            ' cannot answer two questions differently.
                                            oForm.DialogResult = oAnswer
                                            oForm.Close()
                                        ElseIf TypeOf oForm Is T AndAlso oForm.Visible AndAlso oDone.Add(oForm) Then
                                            ' Posted, so that a box the steps open is answered by the next ticks.
                                            Dim oScreen As T = CType(oForm, T)
                                            ' The tick returns first; the steps then run on the
                                            ' form's thread. While a box they raise is waiting,
                                            ' its message loop keeps this timer ticking.
                                            oForm.BeginInvoke(New MethodInvoker(Sub() oSteps(oScreen)))
                                        ElseIf oClock.Elapsed.TotalSeconds > 60 AndAlso oForm.Modal Then
                                            ' A screen the steps did not finish: closed, so the test fails instead of waiting.
                                            lstMessages.Add("closed after 60 s: " & oForm.Name)
                                            oForm.Close()
                                        End If
                                    Next
                                End Sub
        ' The timer is returned rather than kept here, so each test disposes it in Finally. A live
        ' timer would go on driving the forms of later tests.
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>
    ''' Shift 12 already holds one petty cash entry of 5.00, so issuing 2.50 should give a total of
    ''' 7.50.
    ''' </summary>
    Private Shared Function PettyCashServer() As DataSet
        Dim dsServer As New DataSet("Server")
        ' Values follow Table's column order: the four integers, the Amount decimal, then the two
        ' texts. DBNull leaves UpdatedEmployeeID empty.
        Table(dsServer, "tblShiftPettyCash", "ShiftPettyCashID,ShiftID,CreatedEmployeeID,UpdatedEmployeeID", "Amount", "Description,PrintedOnDate").Rows.Add(1, 12, 1, DBNull.Value, 5D, "Stamps", "01/12/2026")
        Return dsServer
    End Function

    ''' <summary>
    ''' Petty cash: an amount issued from the drawer is added to the shift's petty cash and sent to
    ''' the server; the new total is what the shift end counts.
    ''' </summary>
    <Fact>
    Public Sub PettyCashAdd_IssuesAnAmountAndSavesItOnTheShift()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(PettyCashServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Issue is chosen before the amount is set. The amount goes in through the currency box's
        ' Amount property.
        Dim oTimer As Timer = Drive(Of callarel.frmPettyCashAdd)(lstMessages, Sub(frm)
                                                                                 Member(Of RadioButton)(frm, "rbnIssue").Checked = True
                                                                                 Member(Of TextBox)(frm, "txtDescription").Text = "Milk"
                                                                                 Member(Of callarel.CurrencyTextBox)(frm, "txtAmount").Amount = 2.5D
                                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                                             End Sub)
        Try
            ' Signed in only after the server and the timer are running, so the dialog's first
            ' call finds both ready.
            SignedIn(iPort)
            ' As frmPettyCash's "Add" button opens it, for the session's shift.
            Dim decTotal As Decimal = 0
            ' decTotal receives the shift's new petty cash total: the 5.00 already held plus the
            ' 2.50 issued gives the 7.50 asserted below.
            Dim oResult As DialogResult = callarel.frmPettyCashAdd.ShowPettyCash(12, decTotal, 0, 0)

            Assert.Equal(DialogResult.OK, oResult)
            ' The confirmation box was answered by Drive, which kept its text.
            Assert.Contains("Successfully saved.", lstMessages)
            Assert.Equal(7.5D, decTotal)
            ' The save call's name in the server log shows the amount left the till.
            Assert.Contains("ShiftPettyCashSave", oLog.ToString())
            ' Read back through the proxy from the server's data rather than from the dialog, so
            ' the check covers what was actually stored. Select picks the new row by its
            ' description.
            Dim drSaved As DataRow = Common.oWS.ShiftPettyCashList(12, "D1").Tables("tblShiftPettyCash").Select("Description = 'Milk'")(0)
            Assert.Equal(2.5D, CDec(drSaved("Amount")))
            Assert.Equal(12, CInt(drSaved("ShiftID")))
            ' CreatedEmployeeID 1 is the employee that SignedIn set.
            Assert.Equal(1, CInt(drSaved("CreatedEmployeeID")))
        Finally
            ' The order matters. The timer goes first so nothing drives the forms of later tests;
            ' then the server, Console, the data file and the session follow.
            oTimer.Dispose()
            oServer.Stop()
            ' Console goes back to standard output with AutoFlush. Otherwise later output would
            ' keep collecting in this finished test's writer.
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' An issue must be a positive amount: a negative one is refused, the dialog stays open and
    ''' nothing reaches the server.
    ''' </summary>
    <Fact>
    Public Sub PettyCashAdd_RefusesANegativeIssue()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(PettyCashServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim bStillOpen As Boolean
        Dim oTimer As Timer = Drive(Of callarel.frmPettyCashAdd)(lstMessages, Sub(frm)
                                                                                 Member(Of RadioButton)(frm, "rbnIssue").Checked = True
                                                                                 Member(Of TextBox)(frm, "txtDescription").Text = "Refund"
                                                                                 ' A negative amount for an issue, which the dialog
                                                                                 ' must refuse.
                                                                                 Member(Of callarel.CurrencyTextBox)(frm, "txtAmount").Amount = -3D
                                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                                                 ' PerformClick returns only after later ticks have
                                                                                 ' answered the refusal box, so Visible here shows
                                                                                 ' whether the dialog survived the refusal.
                                                                                 bStillOpen = frm.Visible
                                                                                 ' Cancel ends the modal dialog, so ShowPettyCash
                                                                                 ' returns and the asserts can run.
                                                                                 Member(Of Button)(frm, "btnCancel").PerformClick()
                                                                             End Sub)
        Try
            SignedIn(iPort)
            Dim decTotal As Decimal = 0
            Dim oResult As DialogResult = callarel.frmPettyCashAdd.ShowPettyCash(12, decTotal, 0, 0)

            Assert.True(bStillOpen)
            Assert.Contains("Issuing amount should be plus.", lstMessages)
            ' The dialog ended through Cancel, not OK.
            Assert.NotEqual(DialogResult.OK, oResult)
            ' No save call in the log means the refusal stopped the dialog before it made any
            ' server call.
            Assert.DoesNotContain("ShiftPettyCashSave", oLog.ToString())
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Shift reprint: the shifts the server finds are listed; the ticked one's opening slip is
    ''' printed again. With no receipt printer set up, the printer settings (frmSystem) are offered
    ''' first and the printer chosen there is used.
    ''' </summary>
    <Fact>
    Public Sub ShiftReprint_ReprintsTheTickedShiftsOpeningSlipOnThePrinterSetUpFirst()
        Dim dsServer As New DataSet("Server")
        ' Columns come in Table's order: ShiftID, LastClosingBalance, the five texts, then
        ' IsClosed. The two Date columns added next come last, so each Rows.Add ends with the two
        ' times.
        Dim tblShift As DataTable = Table(dsServer, "tblShift", "ShiftID", "LastClosingBalance", "Site,Workstation,Details,EmployeeFullName,ShiftCloseEmployeeFullName", "IsClosed")
        tblShift.Columns.Add("ShiftStartedTime", GetType(Date))
        tblShift.Columns.Add("LastShiftClosedTime", GetType(Date))
        tblShift.Rows.Add(11, 80.25D, "Head Office", "TILL1", "", "Bob Jones", "Cy Brown", True, #12/1/2026 9:00:00 AM#, #11/30/2026 6:00:00 PM#)
        ' Shift 12 is the one ticked later. Its closing balance of 150.5 and its two employee
        ' names are what the slip's parameters must show.
        tblShift.Rows.Add(12, 150.5D, "Head Office", "TILL1", "", "Ann Smith", "Bob Jones", False, #12/2/2026 9:00:00 AM#, #12/1/2026 6:00:00 PM#)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The printer question is answered Yes, which opens frmSystem. Its steps type the receipt
        ' printer's name and confirm.
        Dim oTimer As Timer = Drive(Of callarel.frmSystem)(lstMessages, Sub(frm)
                                                                           Member(Of ComboBox)(frm, "cboReceiptPrinter").Text = "Receipt"
                                                                           Member(Of Button)(frm, "btnOK").PerformClick()
                                                                       End Sub, DialogResult.Yes)
        Try
            SignedIn(iPort)
            cSession.SiteList = New DataSet
            ' The site list holds site 1, the site that SignedIn set.
            Table(cSession.SiteList, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
            cSession.SystemSettings = New DataSet
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
            cSession.CompanyData = New DataSet
            ' The company data supplies the CompanyName parameter checked on the slip.
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "TradingName,VatRegNumber").Rows.Add(1, "Calritro Phones", "GB123")
            ' With no receipt printer and no direct printing, the reprint has to offer the printer
            ' settings first.
            cSession.ReceiptPrinter = ""
            cSession.bIsDirectPrinting = False
            ' As the main window's Shift Reprint button opens it.
            Using frm As New callarel.frmShiftReprint()
                frm.Show()
                Application.DoEvents()
                ' The search runs synchronously on the click, so the grid can be read right after.
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResult")
                Assert.Equal(2, dgv.Rows.Count)
                Assert.Contains("ShiftReprintSelect", oLog.ToString())
                ' The tick is set on the bound DataView's table row rather than on a grid cell, so
                ' no cell edit has to be committed.
                CType(dgv.DataSource, DataView).Table.Select("ShiftID = 12")(0)("bSelect") = True

                ' The reprint raises the printer question. Drive answers it and drives frmSystem
                ' while this click is still running.
                Member(Of Button)(frm, "btnShiftOpenReprint").PerformClick()
                Application.DoEvents()

                Assert.Equal("Receipt", cSession.ReceiptPrinter)
                ' mInvoicePrinting is reached by name through reflection. Its report field is read
                ' as a shared field, hence GetValue(Nothing).
                Dim oModule As Type = GetType(callarel.frmShiftReprint).Assembly.GetType("callarel.mInvoicePrinting")
                Dim oSlip As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(oModule.GetField("g_rptCashDrawerShiftOpen").GetValue(Nothing), CrystalDecisions.CrystalReports.Engine.ReportDocument)
                Assert.IsType(Of Calritro.Reports.rptCashDrawerShiftOpenPrinting)(oSlip)
                Assert.Equal("Receipt", oSlip.PrintOptions.PrinterName)
                ' Reads the first current value of a named report parameter.
                Dim oValue = Function(sName As String) CType(oSlip.ParameterFields(sName).CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value
                Assert.Equal("Ann Smith", oValue("ShiftOpenBy"))
                Assert.Equal("Bob Jones", oValue("LastShiftEndedBy"))
                ' The decimal 150.5 reaches the slip as the text 150.5.
                Assert.Equal("150.5", oValue("LastClosingCash"))
                Assert.Equal("Calritro Phones", oValue("CompanyName"))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            ' Restores the session values this test changed, before signing out.
            cSession.ReceiptPrinter = ""
            cSession.SiteList = Nothing
            cSession.SystemSettings = Nothing
            cSession.CompanyData = Nothing
            SignedOut()
        End Try
    End Sub

    ''' <summary>The connections of a sale as the retail sale hands them to the provisioning dialog.</summary>
    Private Shared Function SaleWithConnection() As DataSet
        Dim dsSale As New DataSet
        ' One connection, ID 12, on network 5 with tariff 301, handset product 101 and connection
        ' type 1. The service options string is passed through as it stands.
        Table(dsSale, "tblConnection", "ConnectionID,NetworkID,MainTariffID,HandsetProductID,ConnectionTypeID", , "PhoneNumber,ServiceOptions").Rows.Add(12, 5, 301, 101, 1, "07700900123", "CALLSµDATAµ")
        Return dsSale
    End Function

    ''' <summary>
    ''' Provisioning (frmRequestProgress, as the retail sale opens it when the sale is completed):
    ''' each connection is registered with its network through the integration service with its
    ''' tariff, handset and service options; the network's transaction ID comes back with the
    ''' connection's number for the sale to save.
    ''' </summary>
    <Fact>
    Public Sub RequestProgress_RegistersEachConnectionWithItsNetworkAndHandsBackTheTransaction()
        Dim dsServer As New DataSet("Server")
        ' No integer or decimal columns: a single text column, Register, holding TX99, the
        ' transaction ID the test expects back.
        Table(dsServer, "tblNetworkRegistration", "", , "Register").Rows.Add("TX99")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' CloseWhenDone is handed the dialog once and keeps retrying until it can close it.
        Dim oTimer As Timer = Drive(Of callarel.frmRequestProgress)(lstMessages, AddressOf CloseWhenDone)
        Try
            SignedIn(iPort)
            Dim dsCustomer As New DataSet
            Dim drCustomer As DataRow = Table(dsCustomer, "tblCustomer", "CustomerID", , "FirstName,LastName").Rows.Add(7, "Ann", "Smith")
            ' Connection 12 is passed as a string key. This overload takes a dictionary; the
            ' refusal test uses a plain list instead.
            Using frm As New callarel.frmRequestProgress(SaleWithConnection(), New Dictionary(Of String, Integer) From {{"12", 13}})
                frm.CustomerDatarow = drCustomer
                frm.SaleOrderID = 40
                ' Blocks until CloseWhenDone presses Close.
                frm.ShowDialog()

                ' The network comes from the connection row (5), and saleID carries the
                ' connection's ID (12).
                Assert.Contains("Register iNetworkID=5 saleID=12", oLog.ToString())
                Assert.False(frm.HasErrorInActivation)
                ' Each entry joins the connection ID and its phone number with a bar.
                Assert.Equal({"12|07700900123"}, frm.SuccessfulConnection.ToArray())
                ' The same pairing, here with the transaction ID TX99 that the server returned.
                Assert.Equal({"12|TX99"}, frm.SuccessfulConnPlusVendorTransactionID().ToArray())
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>A network that answers no transaction refuses the connection: it is not reported connected.</summary>
    <Fact>
    Public Sub RequestProgress_ReportsAConnectionTheNetworkRefuses()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        ' An empty server dataset, so the registration gets no transaction back.
        Dim oServer As CalritroServices.Server = StartServer(New DataSet("Server"), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of callarel.frmRequestProgress)(lstMessages, AddressOf CloseWhenDone)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmRequestProgress(SaleWithConnection(), New List(Of String) From {"12"})
                frm.ShowDialog()

                Assert.Contains("Register iNetworkID=5 saleID=12", oLog.ToString())
                ' The refusal shows in HasErrorInActivation, and neither list holds the
                ' connection.
                Assert.True(frm.HasErrorInActivation)
                Assert.Empty(frm.SuccessfulConnection)
                Assert.Empty(frm.SuccessfulConnPlusVendorTransactionID())
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>Closes the provisioning dialog once it has sent every connection (its Close button is enabled then).</summary>
    Private Shared Sub CloseWhenDone(ByVal frm As callarel.frmRequestProgress)
        Dim btnClose As Button = Member(Of Button)(frm, "btnClose")
        ' An enabled Close button is taken as the end of the dialog's work. Clicking it ends the
        ' test's ShowDialog.
        If btnClose.Enabled Then
            btnClose.PerformClick()
        Else
            ' Tried again a little later (posting it at once would keep the message queue busy).
            Dim oRetry As New Timer With {.Interval = 50}
            AddHandler oRetry.Tick, Sub()
                                        oRetry.Dispose()
                                        CloseWhenDone(frm)
                                    End Sub
            oRetry.Start()
        End If
    End Sub

    ''' <summary>
    ''' Booking in a trackable item (frmTrackableItemAdd, as the retail sale's buy back and the
    ''' product search open it): the number of each tracking format of the product's class is
    ''' taken, the item is saved on the server with the product, site, location and supplier, and
    ''' joins the caller's trackable items with the new ID.
    ''' </summary>
    <Fact>
    Public Sub TrackableItemAdd_SavesTheItemWithItsNumbersAndAddsItToTheList()
        Dim dsServer As New DataSet("Server")
        ' One integer column named after the save call, holding 501, the ID the new item should
        ' receive.
        Table(dsServer, "tblTrackableItemSaveResult", "TrackableItemSave").Rows.Add(501)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim dsCache As New DataSet
        ' The caller's trackable items. Item 400 of product 101 already holds a number, which the
        ' refusal test reuses.
        Dim tblTrackable As DataTable = Table(dsCache, "tblTrackableItem", "TrackableItemID,ProductID,ItemStatusID,SiteID", , "Format1")
        tblTrackable.Rows.Add(400, 101, 1, 1, "351111111111111")
        ' Tracking formats by product class: two rows, one of class 9 and one of class 3.
        Dim tblClassTracking As DataTable = Table(dsCache, "tblProductClassTracking", "ProductClassID,TrackableFormatID,TrackableFormatTypeID", , "Name")
        tblClassTracking.Rows.Add(9, 1, 1, "IMEI")
        tblClassTracking.Rows.Add(3, 2, 2, "Serial No")
        ' The filter leaves only class 9's single format. The number panel should then hold
        ' exactly one text box, which the steps find with Single.
        tblClassTracking.DefaultView.RowFilter = "ProductClassID=9"
        Dim oTimer As Timer = Drive(Of callarel.frmTrackableItemAdd)(lstMessages, Sub(frm)
                                                                                      Member(Of Panel)(frm, "pnlNumbers").Controls.OfType(Of TextBox)().Single().Text = "352222222222222"
                                                                                      Member(Of Button)(frm, "btnOK").PerformClick()
                                                                                  End Sub)
        Try
            SignedIn(iPort)
            ' Product 101, with the other two constructor arguments left empty.
            Using frm As New callarel.frmTrackableItemAdd(101, "", 0)
                ' The supplier and location go to the server with the item.
                frm.SupplierID = 4
                frm.LocationID = 2
                ' With IsSaveMsg set, the dialog confirms the save in a box whose text is asserted
                ' below.
                frm.IsSaveMsg = True
                frm.SetTrackableData("H1 - Handset One", tblTrackable, tblClassTracking)
                Dim oResult As DialogResult = frm.ShowDialog()

                Assert.Equal(DialogResult.OK, oResult)
                ' The save carries exactly one trackable item row.
                Assert.Contains("TrackableItemSave dsTrackableItem=DataSet[tblTrackableItem(1)]", oLog.ToString())
                Assert.Contains("The item is saved.", lstMessages)
                ' The dialog exposes the server's new ID, 501.
                Assert.Equal(501, frm.TrackableItemID)
                ' The new item joins the caller's table under the typed number, so Single finds
                ' exactly one row for it.
                Dim drNew As DataRow = tblTrackable.Select("Format1 = '352222222222222'").Single()
                Assert.Equal(501, CInt(drNew("TrackableItemID")))
                Assert.Equal(101, CInt(drNew("ProductID")))
                Assert.Equal(1, CInt(drNew("ItemStatusID")))
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>A number another item already holds is refused: the dialog stays open and nothing is saved.</summary>
    <Fact>
    Public Sub TrackableItemAdd_RefusesANumberAnotherItemHolds()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(New DataSet("Server"), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim dsCache As New DataSet
        Dim tblTrackable As DataTable = Table(dsCache, "tblTrackableItem", "TrackableItemID,ProductID,ItemStatusID,SiteID", , "Format1")
        tblTrackable.Rows.Add(400, 101, 1, 1, "351111111111111")
        Dim tblClassTracking As DataTable = Table(dsCache, "tblProductClassTracking", "ProductClassID,TrackableFormatID,TrackableFormatTypeID", , "Name")
        tblClassTracking.Rows.Add(9, 1, 1, "IMEI")
        tblClassTracking.DefaultView.RowFilter = "ProductClassID=9"
        Dim bStillOpen As Boolean
        Dim oTimer As Timer = Drive(Of callarel.frmTrackableItemAdd)(lstMessages, Sub(frm)
                                                                                      ' The number that item 400 already holds, so the
                                                                                      ' dialog must refuse it.
                                                                                      Member(Of Panel)(frm, "pnlNumbers").Controls.OfType(Of TextBox)().Single().Text = "351111111111111"
                                                                                      Member(Of Button)(frm, "btnOK").PerformClick()
                                                                                      ' Read after the refusal box has been answered.
                                                                                      bStillOpen = frm.Visible
                                                                                      Member(Of Button)(frm, "btnCancel").PerformClick()
                                                                                  End Sub)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmTrackableItemAdd(101, "", 0)
                frm.SetTrackableData("H1 - Handset One", tblTrackable, tblClassTracking)
                Dim oResult As DialogResult = frm.ShowDialog()

                Assert.True(bStillOpen)
                Assert.NotEqual(DialogResult.OK, oResult)
                Assert.Contains("The number 351111111111111 is already used by another item.", lstMessages)
                Assert.DoesNotContain("TrackableItemSave", oLog.ToString())
                ' The caller's table still holds only item 400.
                Assert.Equal(1, tblTrackable.Rows.Count)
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
    ''' The network's deposit card (frmCreditCard, as the retail sale asks for it when a credit
    ''' class takes a deposit): an expired card is refused; a valid one is handed back as the
    ''' CreditCard row the activation sends.
    ''' </summary>
    <Fact>
    Public Sub CreditCard_RefusesAnExpiredCardAndHandsBackAValidOne()
        Dim lstMessages As New List(Of String)
        Dim bRefusedStillOpen As Boolean
        Dim oTimer As Timer = Drive(Of callarel.frmCreditCard)(lstMessages, Sub(frm)
                                                                               Member(Of TextBox)(frm, "txtCardHolderName").Text = "Ann Smith"
                                                                               Member(Of TextBox)(frm, "txtCardNumber").Text = "4111 1111 1111 1111"
                                                                               ' An expiry in MM/yy form that lies in the past, so
                                                                               ' the first submit is refused.
                                                                               Member(Of TextBox)(frm, "txtExpiryDate").Text = "01/20"
                                                                               Member(Of TextBox)(frm, "txtSecurityCode").Text = "123"
                                                                               Member(Of Button)(frm, "btnSubmit").PerformClick()
                                                                               ' The refusal must leave the dialog open and its
                                                                               ' card dataset unset.
                                                                               bRefusedStillOpen = frm.Visible AndAlso frm.dsCreditCard Is Nothing
                                                                               ' Month and two-digit year of the date two years
                                                                               ' from today, which is always a future expiry
                                                                               ' whatever day the test runs.
                                                                               Member(Of TextBox)(frm, "txtExpiryDate").Text = Date.Today.AddYears(2).ToString("MM") & "/" & Date.Today.AddYears(2).ToString("yy")
                                                                               Member(Of Button)(frm, "btnSubmit").PerformClick()
                                                                           End Sub)
        Try
            Using frm As New callarel.frmCreditCard()
                Dim oResult As DialogResult = frm.ShowDialog()

                Assert.True(bRefusedStillOpen)
                Assert.Contains("The card has expired.", lstMessages)
                Assert.Equal(DialogResult.OK, oResult)
                Dim drCard As DataRow = frm.dsCreditCard.Tables("CreditCard").Rows.Cast(Of DataRow)().Single()
                ' The spaces typed into the number are gone from the stored value.
                Assert.Equal("4111111111111111", drCard("CardNumber"))
                Assert.Equal("Ann Smith", drCard("CardHolderName"))
                ' The table handed back also carries a TotalDeposit column.
                Assert.True(drCard.Table.Columns.Contains("TotalDeposit"))
            End Using
        Finally
            oTimer.Dispose()
        End Try
    End Sub

    ''' <summary>The cached products the till's product search finds (cSession.dsCache tblProduct).</summary>
    Private Shared Function ProductCache() As DataSet
        Dim dsCache As New DataSet
        ' Columns: six integers, SellingPrice, ProductCode and Name, then IsTrackable. Each
        ' Rows.Add follows that order.
        Table(dsCache, "tblProduct", "ProductID,ProductTypeID,ProductClassID,ProductCategoryID,ProductDepartmentID,ConnectabilityTypeID", "SellingPrice", "ProductCode,Name", "IsTrackable")
        ' Product 101, type 1 and trackable: the search must ask for an item number before taking
        ' it.
        dsCache.Tables("tblProduct").Rows.Add(101, 1, 9, 3, 1, 0, 199D, "NOK100", "Nokia 100 Handset", True)
        dsCache.Tables("tblProduct").Rows.Add(102, 6, 4, 3, 1, 0, 9.99D, "CASE1", "Nokia 100 Case", False)
        ' Product 103, type 19 and trackable: the only product the buy back search lists.
        dsCache.Tables("tblProduct").Rows.Add(103, 19, 9, 3, 1, 0, 50D, "BB100", "Nokia 100 Buy Back", True)
        ' Item 400 of product 101 is in stock. Its number is the one the steps type.
        Table(dsCache, "tblTrackableItem", "TrackableItemID,ProductID,ItemStatusID", , "Format1").Rows.Add(400, 101, 1, "351111111111111")
        ' An empty class tracking table.
        Table(dsCache, "tblProductClassTracking", "ProductClassID,TrackableFormatID,TrackableFormatTypeID")
        Return dsCache
    End Function

    ''' <summary>
    ''' The till's product search (as the retail sale's Product Browse and Receive Buyback open it):
    ''' the text finds products by code or name, the buy back search only buy back products; a
    ''' trackable product is only taken with the number of an item in stock.
    ''' </summary>
    <Fact>
    Public Sub ProductSearch_FindsByCodeOrNameAndTakesATrackableProductByItsNumber()
        Dim lstMessages As New List(Of String)
        ' The shared cache is swapped for ProductCache here and put back in Finally.
        Dim oOldCache As DataSet = cSession.dsCache
        Dim oTimer As Timer = Drive(Of callarel.frmProductSearch)(lstMessages, Sub(frm)
                                                                                   ' Lowercase text. The search should still match
                                                                                   ' NOK100 and CASE1, while BB100, whose name also
                                                                                   ' matches, stays out of the normal search.
                                                                                   Member(Of TextBox)(frm, "txtSearch").Text = "nokia 100"
                                                                                   Member(Of Button)(frm, "btnSearch").PerformClick()
                                                                                   Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvProducts")
                                                                                   ' The listed codes are written into lstMessages, so
                                                                                   ' the grid's contents can be asserted after
                                                                                   ' ShowDialog returns.
                                                                                   lstMessages.Add("listed " & String.Join(",", CType(dgv.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("ProductCode").ToString)))
                                                                                   ' A row is selected by making one of its cells
                                                                                   ' current.
                                                                                   dgv.CurrentCell = dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, DataRowView)("ProductCode").ToString = "NOK100").Cells(0)
                                                                                   ' Select with no item number raises the request for
                                                                                   ' a number, and the dialog stays open.
                                                                                   Member(Of Button)(frm, "btnSelect").PerformClick()
                                                                                   lstMessages.Add("open after no number: " & frm.Visible)
                                                                                   Member(Of TextBox)(frm, "txtTrackableNo").Text = "351111111111111"
                                                                                   ' With item 400's number, the trackable product is
                                                                                   ' taken and the dialog closes with OK.
                                                                                   Member(Of Button)(frm, "btnSelect").PerformClick()
                                                                               End Sub)
        Try
            cSession.dsCache = ProductCache()
            Using frm As New callarel.frmProductSearch(cSession.dsCache.Tables("tblTrackableItem"), cSession.dsCache.Tables("tblProductClassTracking"))
                Dim oResult As DialogResult = frm.ShowDialog()

                Assert.Contains("listed NOK100,CASE1", lstMessages)
                Assert.Contains("Please enter the IMEI or serial number of an item of this product in stock.", lstMessages)
                Assert.Contains("open after no number: True", lstMessages)
                Assert.Equal(DialogResult.OK, oResult)
                Assert.Equal(101, frm.ProductID)
                Assert.Equal("351111111111111", frm.TrackableNumberProSearch)
            End Using
            ' The buy back search (Receive Buyback) lists the buy back products only.
            lstMessages.Clear()
            ' The first timer is disposed before the second starts. Otherwise its steps would also
            ' run on the new search form, which its HashSet has not seen.
            oTimer.Dispose()
            oTimer = Drive(Of callarel.frmProductSearch)(lstMessages, Sub(frm)
                                                                         Member(Of Button)(frm, "btnSearch").PerformClick()
                                                                         Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvProducts")
                                                                         lstMessages.Add("listed " & String.Join(",", CType(dgv.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("ProductCode").ToString)))
                                                                         Member(Of Button)(frm, "btnClose").PerformClick()
                                                                     End Sub)
            ' The constructor taking 19 opens the buy back search, restricted to product type 19.
            Using frm As New callarel.frmProductSearch(19)
                frm.ShowDialog()
                ' Only BB100, the type 19 product, is listed.
                Assert.Contains("listed BB100", lstMessages)
            End Using
        Finally
            oTimer.Dispose()
            cSession.dsCache = oOldCache
        End Try
    End Sub

    ''' <summary>
    ''' Editing a deal line's price (frmSaleItemEdit, as the deal details open it): a price typed with
    ''' VAT comes back without it; a quantity below one is refused.
    ''' </summary>
    <Fact>
    Public Sub SaleItemEdit_HandsBackTheNetPriceOfAPriceTypedWithVat()
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of callarel.frmSaleItemEdit)(lstMessages, Sub(frm)
                                                                                 ' Ticking VAT shows the price with VAT: the net
                                                                                 ' 100.00 at 20% shows as 120.00.
                                                                                 Member(Of CheckBox)(frm, "chkVat").Checked = True
                                                                                 lstMessages.Add("shown " & Member(Of TextBox)(frm, "txtPrice").Text)
                                                                                 ' A quantity of 0 is refused with a box; the second
                                                                                 ' OK follows with valid values.
                                                                                 Member(Of TextBox)(frm, "txtQty").Text = "0"
                                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                                                 ' 150.00 typed with VAT comes back as the net price:
                                                                                 ' 150 / 1.2 = 125.
                                                                                 Member(Of TextBox)(frm, "txtPrice").Text = "150.00"
                                                                                 Member(Of TextBox)(frm, "txtQty").Text = "2"
                                                                                 Member(Of Button)(frm, "btnOK").PerformClick()
                                                                             End Sub)
        Try
            ' Product 101 at a net price of 100. The 120.00 shown implies the 20% rate among the
            ' other arguments.
            Using frm As New callarel.frmSaleItemEdit(101, 0, Nothing, 100D, 0, 20D, 20D, 1, , 1, True)
                frm.ExchangeRate = 1
                Member(Of TextBox)(frm, "txtDiscount").Visible = False
                Dim oResult As DialogResult = frm.ShowDialog()

                Assert.Contains("shown 120.00", lstMessages)
                Assert.Contains("Please enter a valid quantity.", lstMessages)
                Assert.Equal(DialogResult.OK, oResult)
                ' dPrice holds the net price, not the price typed.
                Assert.Equal(125D, frm.dPrice)
                Assert.Equal(2, frm.iQty)
            End Using
        Finally
            oTimer.Dispose()
        End Try
    End Sub

    ''' <summary>The till's session after sign-in and the main window's loaders (frmMain.12): site, settings, lists and the product cache.</summary>
    Private Shared Sub TillSession()
        ' Starts from a cleared session, so no list left by a previous test leaks into the till.
        cSession.ClearStaticVariables()
        cSession.CampaignList = New DataSet
        Table(cSession.CampaignList, "tblCampaignCode", "CampaignCodeID,CampaignStatusID", , "Name")
        cSession.SystemSettings = New DataSet
        Dim tblSetting As DataTable = Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        ' No VoucherMe process (1082); no copies printed by default of receipts, invoices, cash back vouchers, insurance applications and connections (5-9).
        For Each iSetting As Integer In {1082, 5, 6, 7, 8, 9}
            tblSetting.Rows.Add(iSetting, "0")
        Next
        cSession.EBusinessProcessList = New DataSet
        Table(cSession.EBusinessProcessList, "tblEbusinessProcess", "EbusinessProcessID,NetworkID", , "Password,AddressToSend")
        cSession.LoggedInSite = New DataSet
        ' The logged-in site has payment integration off. CardTerminalSession switches
        ' bIsPaymentIntegration on where a test needs the terminal.
        Table(cSession.LoggedInSite, "tblSite", "SiteID", , "Name", "UsePaymentIntegration,bIsPaymentIntegration,bVirtualWareHouse").Rows.Add(1, "Head Office", False, False, False)
        cSession.SiteList = New DataSet
        Table(cSession.SiteList, "tblSite", "SiteID", , "Name", "bVirtualWareHouse").Rows.Add(1, "Head Office", False)
        cSession.LocationList = New DataSet
        ' Location 2, the shop floor, is active, default and available for sale. The second
        ' inventory row below uses it.
        Table(cSession.LocationList, "tblLocation", "LocationID,SiteID", , "Name", "IsActive,IsDefault,isAvailableForSale").Rows.Add(2, 1, "Shop Floor", True, True, True)
        cSession.dsSiteChannels = New DataSet
        ' Channel 1 is active at site 1 with no minimum margin.
        Table(cSession.dsSiteChannels, "tblSiteChannel", "SiteID,ChannelID", "MinimumMargin", , "bActive").Rows.Add(1, 1, 0D, True)
        cSession.ChannelList = New DataSet
        Table(cSession.ChannelList, "tblChannel", "ChannelID", , "Name", "bOrderValidationRequire").Rows.Add(1, "Retail", False)
        cSession.EmployeeData = New DataSet
        Table(cSession.EmployeeData, "tblEmployee", "EmployeeID", , "Fullname").Rows.Add(1, "Ann Smith")
        cSession.EmployeeFunction = New DataSet
        Dim tblFunction As DataTable = Table(cSession.EmployeeFunction, "tblEmployeeFunction", "EmployeeID,FunctionID,AccessLevel", , , "bIsOverride")
        ' The till's rights of the signed-in employee: GP, sale date, cash back, proofs, layaway and its cancelling.
        For Each iFunction As Integer In {79, 80, 1009, 1012, 1046, 1055, 1172}
            ' Each right is granted at access level 2, not as an override.
            tblFunction.Rows.Add(1, iFunction, 2, False)
        Next
        cSession.PaymentMethod = New DataSet
        Table(cSession.PaymentMethod, "tblPaymentMethod", "PaymentMethodID", , "Name").Rows.Add(1, "Cash")
        Table(cSession.PaymentMethod, "tblPaymentTerms", "PaymentTermID", , "Name")
        cSession.ProductCategoryList = New DataSet
        Table(cSession.ProductCategoryList, "tblProductCategory", "ProductCategoryID", , "Name").Rows.Add(3, "Accessories")
        cSession.BlankData = New DataSet
        ' Empty templates of the inventory audit tables, with the EventDate column added last.
        Table(cSession.BlankData, "tblInventoryAudit", "InventoryAuditID,OriginalSiteID,OriginalLocationID,ProductID,Quantity,ObjectTypeID,ObjectID,OldStatusID,NewStatusID,EmployeeID,CreatedEmployeeID").Columns.Add("EventDate", GetType(Date))
        Table(cSession.BlankData, "tblInventoryAuditDetail", "InventoryAuditDetailID,InventoryAuditID,TrackableItemID")
        cSession.SiteIntegrationSuppliers = New DataSet
        Table(cSession.SiteIntegrationSuppliers, "tblSiteIntegrationSupplierDetails", "IntegrationTypeID,ExternalSupplierID")
        cSession.dsCache = New DataSet
        ' Product 102 (CASE1): seven integers with 5 in stock, then SellingPrice 10, RetailPrice
        ' 10, CostPrice 4, DealerPrice 6, MonthlyCharge 0 and TaxRate 20. The till therefore shows
        ' 10.00 + 20% = 12.00.
        Table(cSession.dsCache, "tblProduct", "ProductID,ProductTypeID,ProductClassID,ProductCategoryID,ProductDepartmentID,ConnectabilityTypeID,QtyInStock", "SellingPrice,RetailPrice,CostPrice,DealerPrice,MonthlyCharge,TaxRate", "ProductCode,Name,SupplierProductCode,Prefix", "bTrackable,bIntangible,bHasPaymentTerm,IsCustomerMandatory").Rows.Add(102, 6, 4, 3, 1, 1, 5, 10D, 10D, 4D, 6D, 0D, 20D, "CASE1", "Nokia 100 Case", "NC-1", "", False, False, False, False)
        Table(cSession.dsCache, "tblProductBarcode", "ProductID", , "Barcode")
        Table(cSession.dsCache, "tblTrackableItem", "TrackableItemID,ProductID,ItemStatusID", , "Format1")
        Table(cSession.dsCache, "tblProductClassTracking", "ProductClassID,TrackableFormatID,TrackableFormatTypeID")
        ' Five cases in stock at the site, all on the shop floor.
        Dim tblInventory As DataTable = Table(cSession.dsCache, "tblInventory", "InventoryID,ProductID,SiteID,LocationID,QtyInStock,QtyReserved,QtyReturnPool,CreatedEmployeeID,UpdatedEmployeeID", , , "IsDefault,isAvailableForSale")
        ' One inventory row with no location and one on location 2, each with five in stock.
        tblInventory.Rows.Add(1, 102, 1, DBNull.Value, 5, 0, 0, 1, 1, True, True)
        tblInventory.Rows.Add(2, 102, 1, 2, 5, 0, 0, 1, 1, True, True)
        Table(cSession.dsCache, "tblProductClass", "ProductClassID", , "Name")
        Table(cSession.dsCache, "tblPromotionItems", "PromotionID,ProductID", "PromotionPrice")
        Table(cSession.dsCache, "tblConnectionDefinitionComponentProductClass", "ProductClassID,ConnectionDefinitionComponentID")
        Table(cSession.dsCache, "tblConnectionDefinitionComponent", "ConnectionDefinitionComponentID,ConnectionDefinitionID")
        Table(cSession.dsCache, "tblConnectionDefinition", "ConnectionDefinitionID,NetworkID,ServiceProviderID")
        ' The session's blank sale is built fresh by SaleSchema on every call.
        cSession.dsSaleEmptyCache = SaleSchema()
    End Sub

    ''' <summary>The blank sale the session caches (cSession.dsSaleEmptyCache): the order, its lines, invoice and payments.</summary>
    Private Shared Function SaleSchema() As DataSet
        Dim dsSale As New DataSet
        ' The columns are listed by kind, and the Date column is added afterwards, so it comes
        ' last in the table.
        Table(dsSale, "tblSaleOrder", "SaleOrderID,CustomerID,EmployeeID,CreatedEmployeeID,UpdatedEmployeeID,FulfillmentSupplierID,SiteID,FulfillmentSiteID,FulfillmentSiteIDNew,SaleOrderStatusID,ChannelID,SaleOrderTypeID,ShiftID,CampaignCodeID,DeliveryMethodID,SupplierRespondStatusID,CurrencyID,DeliveryAddressID,InvoiceAddressID", "Total,TotalAmount,TotalDiscount,TotalPromotionDiscount,TotalTax,TotalCashBackRedemptionDiscount,TotalInvoicedCashBackRedemptionDiscount,KitFundBalance,UtilizedKitFundDiscountFromPreviousKitFund", "SaleOrderRef,Note,InternalNote,ShortNote,WarrantyNotes,InvoiceAddress,SaleOrderStatusName,SalePerson,CustomerEmailAddress,SupplierRespondComments", "bLayaway,bWithoutVat,bAllocateKitFundDiscountFromPreBalance").Columns.Add("SaleDate", GetType(Date))
        Table(dsSale, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity,CanceledQty,ProductTypeID,PromotionID,ReturnReasonID,ExistingSaleOrderDetailID,CreatedEmployeeID", "SellingPrice,DiscountAmount,PromotionDiscount,TotalTax,TaxRate,Total,RestockingFee,UnitCashBackRedemptionDiscount,CostPrice,ActualCost,DealerPrice,MRC", "ProductCode,ProductName,SupplierProductCode,ReturnComment", "bIsConnectable,IsTrackable,bIsIntangible,bIsReturn,bBuyback,bHasPaymentTerm")
        Table(dsSale, "tblSaleOrderItem", "SaleOrderItemID,SaleOrderDetailID,TrackableItemID,ItemStatusID,CreatedEmployeeID", "SellingPrice,Discount,Tax,CostPrice,ActualCost")
        Table(dsSale, "tblSaleOrderVoucherItem", "SaleOrderVoucherItemID,SaleOrderDetailID", , , "bPosted")
        Table(dsSale, "tblSaleOrderTemplate", "SaleOrderTemplateID,SaleOrderID,CustomizableReportTemplateID")
        Table(dsSale, "tblInvoice", "InvoiceID,SaleOrderID,CustomerID,SiteID,CurrencyID,CreatedEmployeeID,InvoiceStatusID,InvoiceTypeID", "InvoiceAmount,InvoiceDiscount,InvoiceTax,InvoiceTotal,PaidAmount,TotalPromotionDiscount", "ContactPerson,DeliveryAddress,InvoiceAddress").Columns.Add("InvoiceDate", GetType(Date))
        Table(dsSale, "tblInvoiceDetail", "InvoiceDetailID,InvoiceID,ProductID,Quantity,PromotionID,DespatchDetailID,SaleOrderDetailID", "ActualCost,AverageCost,Discount,Price,PromotionDiscount,RestockingFee,Tax,Total", "ProductCode,ProductDescription")
        Table(dsSale, "tblPayment", "PaymentID,PaymentMethodID,SaleOrderID,SiteID,WorkstationID,ShiftID,EmployeeID,CustomerID,PaymentTypeID,PaymentLedgerTypeID,CurrencyID,CreatedEmployeeID", "Amount,TotalAmountAllocated,ExchangeRate", "PaymentMethod,Reference,Comment,CurrencySymbol,ExternalReference,ExternalSupplierInternalReference", "IsRefund").Columns.Add("PaymentDate", GetType(Date))
        Dim tblPaymentCard As DataTable = Table(dsSale, "tblPaymentCard", "PaymentCardID,PaymentID,CardTypeID,CreatedEmployeeID", , "CardNumber,HoldersName,IssueNumber,AuthCode,PaymentTransactionID,SecurityKey,SalestarUniqueKey,SecurityCode", "bCardManualAuthentication")
        tblPaymentCard.Columns.Add("StartDate", GetType(Date))
        tblPaymentCard.Columns.Add("ExpiryDate", GetType(Date))
        Table(dsSale, "tblPaymentVoucher", "PaymentVoucherID,PaymentID,TrackableItemID,CreatedEmployeeID", "Amount,VoucherAmount,PaidAmount", "VoucherReference").Columns.Add("ExpiryDate", GetType(Date))
        Table(dsSale, "tblConnection", "ConnectionID,SaleOrderID,EmployeeID", "FOCAmount,FOCAmountBeforeDeductMargin")
        Table(dsSale, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ProductID,SaleOrderDetailID,ReturnOrderDetailID,CreatedEmployeeID,UpdatedEmployeeID", "Price")
        Table(dsSale, "tblCreditCheck", "CreditCheckID,SaleOrderID", , "NetworkSaleID,msisdn,ErrorMsg")
        ' Six tables share one shape: the table's name without tbl plus ID, then SaleOrderID and
        ' SaleOrderDetailID. For example, tblInsurance gets InsuranceID first.
        For Each sName As String In {"tblInsurance", "tblProof", "tblProofConnection", "tblProofCustomer", "tblSaleOrderLayaway", "tblSaleOrderLayawayItems"}
            Table(dsSale, sName, sName.Substring(3) & "ID,SaleOrderID,SaleOrderDetailID")
        Next
        ' New rows carry negative IDs until the server gives them theirs.
        For Each tbl As DataTable In dsSale.Tables
            ' The first column of every table counts down from -1 (-1, -2, ...), so Rows.Add()
            ' with no values still gets a unique key.
            With tbl.Columns(0)
                .AutoIncrement = True
                .AutoIncrementSeed = -1
                .AutoIncrementStep = -1
            End With
            ' Made the primary key, so rows can be found and linked by it.
            tbl.PrimaryKey = {tbl.Columns(0)}
        Next
        Return dsSale
    End Function

    ''' <summary>The server's side of a till sale: the open shift, the stock, the payments and what it answers a saved sale with.</summary>
    Private Shared Function TillServer() As DataSet
        Dim dsServer As New DataSet("Server")
        ' One integer column named after the latest-shift call, holding 12: the ShiftID that the
        ' saved sale and its payments are expected to carry.
        Table(dsServer, "tblShift", "ShiftLastestIDSelect").Rows.Add(12)
        ' No promotions. The table is tagged with the LoadPromotions call.
        Table(dsServer, "tblLoyaltyPromotions", "PromotionID", , "Name").ExtendedProperties("Methods") = "LoadPromotions"
        ' Five cases in stock at the site; no trackable items.
        Table(dsServer, "tblProductAvailability", "ProductID,QtyInStock").Rows.Add(102, 5)
        ' An empty table of trackable items.
        Table(dsServer, "tblProductAvailability1", "TrackableItemID,ProductID,ItemStatusID")
        For Each sName As String In {"tblPayment", "tblPaymentCard"}
            ' Clone copies the structure only, so the server starts with empty payment tables
            ' shaped like the till's own.
            dsServer.Tables.Add(SaleSchema().Tables(sName).Clone())
        Next
        ' A saved sale is answered with its own and its invoice's IDs.
        Dim tblAnswer As DataTable = Table(dsServer, "RetailSaleMinimumData", "SaleOrderID,InvoiceID", , , "bBuyBackIncluded")
        tblAnswer.ExtendedProperties("Methods") = "SaleOrderRetailSaveAndReturnMinimum"
        ' A single row of zeros and False.
        tblAnswer.Rows.Add(0, 0, False)
        Return dsServer
    End Function

    ''' <summary>
    ''' Sells the case and pays exactly sCash in cash. Returns whether Complete is still enabled,
    ''' and hands the till's total back through sTotal.
    ''' </summary>
    Private Shared Function SellCaseForCash(ByVal sCash As String, ByVal iPort As Integer, ByVal lstMessages As List(Of String), ByRef sTotal As String) As Boolean
        Return SellCase(Sub(frm)
                            ' Cash is chosen with the btnCash radio button and the amount typed
                            ' into the currency box as text; then OK and Save are pressed.
                            Member(Of RadioButton)(frm, "btnCash").PerformClick()
                            Member(Of callarel.CurrencyTextBox)(frm, "txtCashAmount").Text = sCash
                            Member(Of Button)(frm, "btnOK").PerformClick()
                            Member(Of Button)(frm, "btnSave").PerformClick()
                        End Sub, iPort, lstMessages, sTotal)
    End Function

    ''' <summary>
    ''' At the till (frmRetailNew, as the main window's Retail button opens it, signed in): the
    ''' customer drCustomer (if any) chosen, the case scanned by its code, Complete pressed and the
    ''' payment screen handed to oPay. Hands back the till's total and whether Complete is still to
    ''' be pressed.
    ''' </summary>
    Private Shared Function SellCase(ByVal oPay As Action(Of callarel.frmCustomerPayment), ByVal iPort As Integer, ByVal lstMessages As List(Of String), ByRef sTotal As String, Optional ByVal drCustomer As DataRow = Nothing, Optional ByVal oSession As Action = Nothing) As Boolean
        ' Started before the till opens, so the payment screen that Complete opens is driven with
        ' oPay.
        Dim oTimer As Timer = Drive(Of callarel.frmCustomerPayment)(lstMessages, oPay)
        Try
            SignedIn(iPort)
            Common.SetBusinessServiceURL(1)
            ' The session is filled after SignedIn, and then oSession may change it, for example
            ' to add the card terminal or delete a setting.
            TillSession()
            If oSession IsNot Nothing Then oSession()
            Using frm As New callarel.frmRetailNew()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' The customer is set on the open till, before the case is scanned.
                If drCustomer IsNot Nothing Then frm.SaleCustomer = drCustomer
                Dim txtScan As TextBox = Member(Of TextBox)(frm, "txtProductScan")
                txtScan.Text = "CASE1"
                ' The scan's Enter key is replayed by invoking the non-public KeyUp handler
                ' directly, because setting Text raises no key events.
                GetType(callarel.frmRetailNew).GetMethod("txtProductScan_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {txtScan, New KeyEventArgs(Keys.Enter)})
                ' Read before Complete: the case's 10.00 plus 20% VAT shows as 12.00.
                sTotal = Member(Of Control)(frm, "txtMainTotal").Text
                ' Complete opens the payment screen as a modal dialog. This click returns once the
                ' steps have ended it.
                Member(Of Button)(frm, "btnComplete").PerformClick()
                Application.DoEvents()
                ' Complete is disabled once the sale was saved and the till moved on. If it is
                ' still enabled, the sale was not completed.
                Return Member(Of Button)(frm, "btnComplete").Enabled
            End Using
        Finally
            oTimer.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Cleanup for the till tests: stops the server, restores Console, deletes the data file, signs
    ''' out, and clears the session lists that TillSession fills.
    ''' </summary>
    Private Shared Sub TillSignedOut(ByVal oServer As CalritroServices.Server, ByVal sDataFile As String)
        oServer.Stop()
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        File.Delete(sDataFile)
        SignedOut()
        cSession.ClearStaticVariables()
        cSession.SystemSettings = Nothing
        cSession.EBusinessProcessList = Nothing
        cSession.LoggedInSite = Nothing
        cSession.SiteList = Nothing
        cSession.LocationList = Nothing
        cSession.dsSiteChannels = Nothing
        cSession.ChannelList = Nothing
        cSession.EmployeeData = Nothing
        cSession.EmployeeFunction = Nothing
        cSession.PaymentMethod = Nothing
        cSession.BlankData = Nothing
        cSession.SiteIntegrationSuppliers = Nothing
    End Sub

    ''' <summary>
    ''' A cash sale at the till: the case scanned (10.00 + 20% VAT), paid in cash, completed; the
    ''' sale, its line, its invoice and the cash payment reach the server, and the till starts
    ''' the next sale.
    ''' </summary>
    <Fact>
    Public Sub RetailSale_ScannedItemPaidInCashIsSavedWithItsInvoiceAndPayment()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(TillServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim sTotal As String = Nothing
        Try
            ' 12.00 in cash is exactly the total, so no change is due.
            Dim bCompleteStillEnabled As Boolean = SellCaseForCash("12.00", iPort, lstMessages, sTotal)

            Assert.Equal("12.00", sTotal)
            ' No message box was raised at all.
            Assert.Empty(lstMessages)
            Assert.False(bCompleteStillEnabled)
            Assert.Contains("SaleOrderRetailSaveAndReturnMinimum", oLog.ToString())
            ' The payment screen records the payment alone, not the whole sale.
            Assert.Contains("ReceiveMakePayments dsPayments=DataSet[tblPayment(1),tblPaymentCard(0)]", oLog.ToString())
            ' The sale's only line, read back from the server.
            Dim drLine As DataRow = Common.oWS.SaleOrderDetailList(0, "D1").Tables("tblSaleOrderDetail").Rows.Cast(Of DataRow).Single()
            Assert.Equal(102, CInt(drLine("ProductID")))
            Assert.Equal(1, CInt(drLine("Quantity")))
            ' SellingPrice holds the net 10.00; Total includes the 20% VAT.
            Assert.Equal(10D, CDec(drLine("SellingPrice")))
            Assert.Equal(12D, CDec(drLine("Total")))
            Dim iSaleOrderID As Integer = CInt(drLine("SaleOrderID"))
            ' The sale is read back by the ID its line carries.
            Dim drSale As DataRow = Common.oWS.SaleOrderList(0, "D1").Tables("tblSaleOrder").Select("SaleOrderID=" & iSaleOrderID).Single()
            Assert.Equal(12D, CDec(drSale("TotalAmount")))
            ' TotalTax is the VAT on 10.00 at 20%: 12.00 - 10.00 = 2.00.
            Assert.Equal(2D, CDec(drSale("TotalTax")))
            ' Shift 12 is the one the server answered.
            Assert.Equal(12, CInt(drSale("ShiftID")))
            Dim drInvoice As DataRow = Common.oWS.InvoiceList(0, "D1").Tables("tblInvoice").Rows.Cast(Of DataRow).Single()
            Assert.Equal(iSaleOrderID, CInt(drInvoice("SaleOrderID")))
            Assert.Equal(12D, CDec(drInvoice("InvoiceTotal")))
            Assert.Equal(12D, CDec(drInvoice("PaidAmount")))
            ' Every payment of this sale must be cash (method 1), 12.00, on shift 12.
            Dim drPayments() As DataRow = Common.oWS.PaymentList(0, "D1").Tables("tblPayment").Select("SaleOrderID=" & iSaleOrderID)
            Assert.NotEmpty(drPayments)
            Assert.All(drPayments, Sub(dr)
                                       Assert.Equal(1, CInt(dr("PaymentMethodID")))
                                       Assert.Equal(12D, CDec(dr("Amount")))
                                       Assert.Equal(12, CInt(dr("ShiftID")))
                                   End Sub)
        Finally
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A payment short of the total does not complete the sale: the till says so and keeps the
    ''' sale open (Complete still to be pressed); nothing of the sale is saved.
    ''' </summary>
    <Fact>
    Public Sub RetailSale_RefusesToCompleteWhenThePaymentFallsShort()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(TillServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim sTotal As String = Nothing
        Try
            ' 5.00 falls short of the 12.00 total.
            Dim bCompleteStillEnabled As Boolean = SellCaseForCash("5.00", iPort, lstMessages, sTotal)

            Assert.Equal("12.00", sTotal)
            Assert.True(bCompleteStillEnabled)
            Assert.Single(lstMessages)
            ' The single box raised is the till's payment validation message from its resources.
            Assert.Equal(callarel.mCommon.GetResourceString("frmSale_PaymentValidate"), lstMessages(0))
            Assert.DoesNotContain("SaleOrderRetailSaveAndReturnMinimum", oLog.ToString())
            ' The server holds no invoice table at all, so nothing was invoiced.
            Assert.Null(Common.oWS.InvoiceList(0, "D1").Tables("tblInvoice"))
        Finally
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>The site's card terminal (Commidea, external supplier 9) on this machine at iTerminalPort, as sign-in loads it.</summary>
    Private Shared Sub CardTerminalSession(ByVal iTerminalPort As Integer)
        ' Switches payment integration on for the site that TillSession created.
        cSession.LoggedInSite.Tables("tblSite").Rows(0)("bIsPaymentIntegration") = True
        cSession.SiteIntegrationSuppliers = New DataSet
        ' Supplier 9 at the loopback address and the terminal's port (as a string), with account
        ' code 1 and an empty user name and password.
        Table(cSession.SiteIntegrationSuppliers, "tblSiteIntegrationSupplierDetails", "IntegrationTypeID,ExternalSupplierID", , "ServiceAddress,PortNo,AccountCode,UserName,Password").Rows.Add(1, 9, "127.0.0.1", iTerminalPort.ToString(), "1", "", "")
        cSession.CompanyData = New DataSet
        ' The company's payment integration supplier matches supplier 9 above.
        Table(cSession.CompanyData, "tblCompany", "CompanyID,PaymentIntegrationSupplierID").Rows.Add(1, 9)
    End Sub

    ''' <summary>The sale's customer as the till's customer search hands it on.</summary>
    Private Shared Function SaleCustomer() As DataRow
        ' Customer 7 with invoice and delivery address 1, zero balances, and not VAT exempt.
        ' Values follow Table's column order.
        Return Table(New DataSet, "tblCustomerSearch", "CustomerID,CustomerTypeID,InvoiceAddressID,DeliveryAddressID", "AccountBalance,OutstandingAmount,CreditLimit", "CustomerDispayName,CustomerReference,Email,LoyaltyGroup", "bMarkAsVatExempt").Rows.Add(7, 1, 1, 1, 0D, 0D, 0D, "Ann Smith", "C7", "", "", False)
    End Function

    ''' <summary>
    ''' A card payment at the till: Card on the payment screen sends what the sale leaves unpaid
    ''' (12.00) to the site's terminal; the authorised payment is saved with its card and the sale
    ''' completes.
    ''' </summary>
    <Fact>
    Public Sub RetailSale_CardPaymentSendsTheDueAmountToTheTerminalAndSavesIt()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim dsServer As DataSet = TillServer()
        ' Card type 1, for the payment card row.
        Table(dsServer, "tblCardType", "CardTypeID", , "Name").Rows.Add(1, "Visa")
        ' Customer 7 for the CustomerListForSale call, with its statement date column added last.
        Dim tblCustomer As DataTable = Table(dsServer, "tblCustomer1", "CustomerID")
        tblCustomer.ExtendedProperties("Methods") = "CustomerListForSale"
        tblCustomer.Columns.Add("LastAccountStatementPrintDate", GetType(Date))
        tblCustomer.Rows.Add(7)
        Dim tblAddress As DataTable = Table(dsServer, "tblAddress", "AddressID", , "FullAddress,PostCode,DisplayAddress")
        ' AddressID is the key of the address table. Address 1 is the one the customer row points
        ' to.
        tblAddress.PrimaryKey = {tblAddress.Columns("AddressID")}
        tblAddress.Rows.Add(1, "1 High Street", "DT1 1AA", "1 High Street")
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim sTotal As String = Nothing
        ' The terminal listens on its own port, which CardTerminalSession passes into the session.
        ' Using disposes it after the Finally has signed out.
        Using oTerminal As New CommideaTerminal.Terminal(0, 1000D)
            Try
                ' The steps only choose card payment; no further clicks are made on the payment
                ' screen.
                Dim bCompleteStillEnabled As Boolean = SellCase(Sub(frm) Member(Of RadioButton)(frm, "btnCreditCard").PerformClick(), iPort, lstMessages, sTotal, SaleCustomer(), Sub() CardTerminalSession(oTerminal.Port))

                Assert.Equal({"Payment successfully taken"}, lstMessages)
                ' Exactly one terminal log line starts with T,,01,. Its eleventh comma-separated
                ' field is the amount sent, parsed with the invariant culture and expected to be
                ' 12.
                Assert.Equal(12D, Decimal.Parse(oTerminal.Log.Single(Function(sLine) sLine.StartsWith("T,,01,")).Split(","c)(10), Globalization.CultureInfo.InvariantCulture))
                Assert.False(bCompleteStillEnabled)
                ' The card was saved along with the payment.
                Assert.Contains("tblPaymentCard(1)", oLog.ToString())
                Dim drPayments() As DataRow = Common.oWS.PaymentList(0, "D1").Tables("tblPayment").Select()
                Assert.NotEmpty(drPayments)
                Assert.All(drPayments, Sub(dr)
                                           ' Every stored payment must be method 4 for 12.00.
                                           Assert.Equal(4, CInt(dr("PaymentMethodID")))
                                           Assert.Equal(12D, CDec(dr("Amount")))
                                       End Sub)
            Finally
                TillSignedOut(oServer, sDataFile)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A voucher payment at the till: the voucher's reference can be typed; a reference of no voucher is not found; the voucher found by
    ''' its reference pays the sale's 12.00; the payment is saved with the voucher it redeems and the
    ''' sale completes.
    ''' </summary>
    <Fact>
    Public Sub RetailSale_VoucherFoundByItsReferencePaysTheSale()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim dsServer As DataSet = TillServer()
        ' Voucher 1, worth 12.00, under reference GV1, tagged with the SearchVoucher call.
        Dim tblVoucher As DataTable = Table(dsServer, "tblVoucher1", "VoucherID", "VoucherAmount", "VoucherReference")
        tblVoucher.ExtendedProperties("Methods") = "SearchVoucher"
        tblVoucher.Rows.Add(1, 12D, "GV1")
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim sTotal As String = Nothing
        Dim bReferenceEnabled As Boolean
        Try
            Dim bCompleteStillEnabled As Boolean = SellCase(Sub(frm)
                                                                Member(Of RadioButton)(frm, "btnVoucher").PerformClick()
                                                                Dim txtReference As TextBox = Member(Of TextBox)(frm, "txtVoucherReference")
                                                                ' Recorded before typing, to check that the
                                                                ' reference box is open for input.
                                                                bReferenceEnabled = txtReference.Enabled
                                                                ' A reference of no voucher first: the till says so.
                                                                txtReference.Text = "GV9"
                                                                GetType(callarel.frmCustomerPayment).GetMethod("txtVoucherReference_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {txtReference, New KeyEventArgs(Keys.Enter)})
                                                                txtReference.Text = "GV1"
                                                                ' GV1 finds voucher 1, whose 12.00 covers the total.
                                                                GetType(callarel.frmCustomerPayment).GetMethod("txtVoucherReference_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {txtReference, New KeyEventArgs(Keys.Enter)})
                                                                Member(Of Button)(frm, "btnOK").PerformClick()
                                                                Member(Of Button)(frm, "btnSave").PerformClick()
                                                            End Sub, iPort, lstMessages, sTotal)

            Assert.True(bReferenceEnabled)
            ' The only box is the not-found message for GV9.
            Assert.Equal({"Voucher not found."}, lstMessages)
            Assert.False(bCompleteStillEnabled)
            ' The payment was saved with the one voucher row it redeems.
            Assert.Contains("dsInvoice=DataSet[tblPaymentVoucher(1)]", oLog.ToString())
            Dim drPayments() As DataRow = Common.oWS.PaymentList(0, "D1").Tables("tblPayment").Select()
            Assert.NotEmpty(drPayments)
            Assert.All(drPayments, Sub(dr)
                                       ' Every stored payment must be method 7 for 12.00.
                                       Assert.Equal(7, CInt(dr("PaymentMethodID")))
                                       Assert.Equal(12D, CDec(dr("Amount")))
                                   End Sub)
        Finally
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The retail deal of the stand-in's own data (Deals and Matrix, deal 1): its handset and SIM,
    ''' scanned by their numbers on the deal's scan screen, are handed back to the matrix with the
    ''' deal's tariff and handset price, as the connection wizard's deal load needs them.
    ''' </summary>
    <Fact>
    Public Sub RetailDeal_ScannedHandsetAndSimOfTheShippedDealGoBackToTheMatrix()
        Dim dsShipped As DataSet = ShippedData()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsShipped, oLog, sDataFile, iPort)
        ' The shared cache is saved here and put back in Finally.
        Dim dsCache As DataSet = cSession.dsCache
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of callarel.frmAddDealTrackableItem)(lstMessages, Sub(frm)
                                                                                         ' Each pair names a scan box and the number typed
                                                                                         ' into it. The box's KeyUp handler is found by
                                                                                         ' appending _KeyUp to the box's name.
                                                                                         For Each oScan In {New With {.Box = "txtHandsetTrackableItemID", .Number = "350000000004602"}, New With {.Box = "txtSIMTrackableItemID", .Number = "8944000000000004901"}}
                                                                                             Dim txtScan As TextBox = Member(Of TextBox)(frm, oScan.Box)
                                                                                             txtScan.Text = oScan.Number
                                                                                             GetType(callarel.frmAddDealTrackableItem).GetMethod(oScan.Box & "_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {txtScan, New KeyEventArgs(Keys.Enter)})
                                                                                         Next
                                                                                         Member(Of Button)(frm, "btnOK").PerformClick()
                                                                                     End Sub)
        Try
            SignedIn(iPort)
            cSession.dsCache = New DataSet
            ' Copies of the shipped tables that the deal screen reads, placed in a fresh cache. A
            ' table can belong to only one DataSet, so Copy is needed.
            For Each sName As String In {"tblProduct", "tblTrackableItem", "tblProductClassTracking", "tblProductClass", "tblConnectionDefinitionComponent", "tblConnectionDefinitionComponentProductClass"}
                cSession.dsCache.Tables.Add(dsShipped.Tables(sName).Copy())
            Next
            ' Deal 1, read through the proxy from the server.
            Dim dsDeal As DataSet = Common.oWS.DealList("D1", 1)
            Using frmMatrix As New callarel.frmSaleTariffHandsetMatrix(0, False)
                With cSession.dsCache.Tables
                    Using frm As New callarel.frmAddDealTrackableItem(dsDeal, .Item("tblProduct"), .Item("tblTrackableItem"), .Item("tblProductClassTracking"), 1, 1, .Item("tblConnectionDefinitionComponent"), .Item("tblConnectionDefinitionComponentProductClass"), .Item("tblProductClass"))
                        ' The matrix is the owner that receives the scanned items, the tariff and
                        ' the price.
                        frm.CalritroOwner = frmMatrix
                        Assert.Equal(DialogResult.OK, frm.ShowDialog())
                    End Using
                End With
                ' No box was raised.
                Assert.Empty(lstMessages)
                Assert.Equal(45, frmMatrix.TariffID)
                Assert.Equal(48, frmMatrix.HandsetID)
                ' One trackable item: the handset found by its number.
                Assert.Equal({4602}, frmMatrix.TrackableItemIDs)
                Assert.Equal(49D, frmMatrix.HandsetPrice)
                Assert.Equal("8944000000000004901", frmMatrix.SIMSerialNumber)
            End Using
        Finally
            oTimer.Dispose()
            cSession.dsCache = dsCache
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>The session's lists as sign-in loads them from the stand-in's own data (dsShipped): rights, channels, settings, company, site.</summary>
    Private Shared Sub ShippedSession(ByVal dsShipped As DataSet)
        cSession.EmployeeFunction = ShippedList(dsShipped, "tblEmployeeFunction")
        cSession.ChannelList = ShippedList(dsShipped, "tblChannel")
        cSession.SystemSettings = ShippedList(dsShipped, "tblSystemSetting")
        cSession.CompanyData = ShippedList(dsShipped, "tblCompany")
        cSession.dsSiteChannels = ShippedList(dsShipped, "tblSiteChannel")
    End Sub

    ''' <summary>
    ''' Wraps a copy of one shipped table in a new DataSet. A DataTable can belong to only one
    ''' DataSet, so the original cannot be added.
    ''' </summary>
    Private Shared Function ShippedList(ByVal dsShipped As DataSet, ByVal sTable As String) As DataSet
        Dim dsList As New DataSet
        dsList.Tables.Add(dsShipped.Tables(sTable).Copy())
        Return dsList
    End Function

    ''' <summary>
    ''' Invoice search (as the main window's Invoice Search button opens it): the invoice selected in
    ''' the search opens in the invoice screen, whose Export, Save to Computer writes it as a PDF in
    ''' the export folder (setting 1066).
    ''' </summary>
    <Fact>
    Public Sub InvoiceSearch_SelectedInvoiceIsSavedToTheExportFolder()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        ' A random folder under the temp path, removed with its contents in Finally.
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sFolder)
        Dim lstMessages As New List(Of String)
        ' Empty steps: this Drive only answers message boxes and keeps their texts.
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(frm)
                                                          End Sub)
        Try
            SignedIn(iPort)
            TillSession()
            ' The shipped lists replace the ones TillSession set for rights, channels, settings,
            ' company and site channels.
            ShippedSession(ShippedData())
            cSession.CurrencyID = 1
            ' An empty table of custom report templates per channel, so no custom layout applies.
            Table(cSession.dsSiteChannels, "tblCustomizableReportSiteChannel", "ChannelID,CustomizableReportTypeID")
            ' Setting 1066 must exist in the shipped settings. Its value becomes the temp folder.
            cSession.SystemSettings.Tables(0).Select("SystemSettingID=1066")(0)("Value") = sFolder
            Using frmSearch As New callarel.frmInvoiceSearch()
                frmSearch.Show()
                Member(Of Button)(frmSearch, "btnSearch").PerformClick()
                Dim dgvInvoice As DataGridView = Member(Of DataGridView)(frmSearch, "dgvInvoice")
                ' The row of invoice INV71 is made current. Single fails if the search lists that
                ' invoice more or less than once.
                dgvInvoice.CurrentCell = dgvInvoice.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("InvoiceReference").Value) = "INV71").Cells("InvoiceReference")
                ' Select opens the invoice screen as an ordinary window, which outlives the search
                ' disposed at End Using.
                Member(Of Button)(frmSearch, "btnSelect").PerformClick()
                Application.DoEvents()
            End Using
            ' The invoice screen is found among the open forms and must be the only one.
            Using frmInvoice As callarel.frmInvoice = Application.OpenForms.OfType(Of callarel.frmInvoice).Single()
                ' Save to Computer of the Export button's drop-down.
                GetType(callarel.frmInvoice).GetMethod("tsmiSaveToLocalPC_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frmInvoice, {Nothing, EventArgs.Empty})

                ' The only box names the file written: the invoice reference plus .pdf, in the
                ' export folder.
                Assert.Equal({"The invoice is saved as " & Path.Combine(sFolder, "INV71.pdf")}, lstMessages)
                Assert.True(File.Exists(Path.Combine(sFolder, "INV71.pdf")))
                frmInvoice.Close()
            End Using
        Finally
            oTimer.Dispose()
            TillSignedOut(oServer, sDataFile)
            Directory.Delete(sFolder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Invoice search, Export, Save to Computer at a site whose channels are not loaded (the session
    ''' holds no site channel list): the invoice is still written as a PDF in the export folder.
    ''' </summary>
    <Fact>
    Public Sub InvoiceSearch_SavedWithoutSiteChannelsLoaded()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sFolder)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(frm)
                                                          End Sub)
        Try
            SignedIn(iPort)
            TillSession()
            ShippedSession(ShippedData())
            cSession.CurrencyID = 1
            ' The session holds no site channel list at all.
            cSession.dsSiteChannels = Nothing
            cSession.SystemSettings.Tables(0).Select("SystemSettingID=1066")(0)("Value") = sFolder
            Using frmSearch As New callarel.frmInvoiceSearch()
                frmSearch.Show()
                Member(Of Button)(frmSearch, "btnSearch").PerformClick()
                Dim dgvInvoice As DataGridView = Member(Of DataGridView)(frmSearch, "dgvInvoice")
                dgvInvoice.CurrentCell = dgvInvoice.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("InvoiceReference").Value) = "INV71").Cells("InvoiceReference")
                Member(Of Button)(frmSearch, "btnSelect").PerformClick()
                Application.DoEvents()
            End Using
            Using frmInvoice As callarel.frmInvoice = Application.OpenForms.OfType(Of callarel.frmInvoice).Single()
                GetType(callarel.frmInvoice).GetMethod("tsmiSaveToLocalPC_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frmInvoice, {Nothing, EventArgs.Empty})

                Assert.Equal({"The invoice is saved as " & Path.Combine(sFolder, "INV71.pdf")}, lstMessages)
                Assert.True(File.Exists(Path.Combine(sFolder, "INV71.pdf")))
                frmInvoice.Close()
            End Using
        Finally
            oTimer.Dispose()
            TillSignedOut(oServer, sDataFile)
            Directory.Delete(sFolder, True)
        End Try
    End Sub

    ''' <summary>
    ''' The free-text invoice (as the main window's Txt Inv button opens it): each product chosen
    ''' in the product search is a line of its own with its code, name, price and VAT, and the
    ''' totals add them up.
    ''' </summary>
    <Fact>
    Public Sub FreeTextInvoice_EachProductAddedIsALineOfItsOwn()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(frm)
                                                          End Sub)
        Try
            SignedIn(iPort)
            TillSession()
            ShippedSession(ShippedData())
            ' A fresh copy of the shipped products to take rows from.
            Dim tblProduct As DataTable = ShippedData().Tables("tblProduct")
            Using frm As New callarel.frmInvoice()
                frm.Show()
                Application.DoEvents()
                For Each sCode As String In {"CHG1", "CASE1"}
                    ' Setting SelectedProduct, as the product search would, adds one line per
                    ' product.
                    frm.SelectedProduct = tblProduct.Select("ProductCode='" & sCode & "'").Single()
                Next
                Dim dgvDetail As DataGridView = Member(Of DataGridView)(frm, "dgvDetail")
                ' The grid's blank new-row is skipped. Each line joins its code, description,
                ' price and VAT.
                Dim lstLines As List(Of String) = dgvDetail.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("ProductCode").Value & " " & r.Cells("Description").Value & " " & r.Cells("Price").Value & " " & r.Cells("Vat").Value)).ToList()

                ' Each line's VAT is 20% of its price: 2.00 on 10 and 3.00 on 15.
                Assert.Equal({"CHG1 Charger 10 2.00", "CASE1 Phone Case 15 3.00"}, lstLines)
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' Upgrade eligibility (the main window's Retail Upgrade Eligibility): the customer's active
    ''' connections are listed; the one ticked in the grid (its row still being edited) is handed
    ''' on to the upgrade when OK is pressed.
    ''' </summary>
    <Fact>
    Public Sub UpgradeEligibility_HandsOnTheConnectionTickedInTheGrid()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(frm)
                                                          End Sub)
        Try
            SignedIn(iPort)
            Using frm As New Calritro.View.Customer.frmCustomerUpgradeCheckEligibilityStatus()
                ' Customer 2, from the shipped customer search table.
                frm.CustomerDataRow = ShippedData().Tables("tblCustomerSearch4").Select("CustomerID=2").Single()
                frm.Show()
                ' Loads the customer's connections into the grid.
                frm.CustomerConnectionSelect()
                Dim dgvConnections As DataGridView = Member(Of DataGridView)(frm, "dgvConnections")
                ' The tick is written to the cell's value directly, leaving the row in edit, as a
                ' user's click would.
                dgvConnections.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("PhoneNumber").Value) = "07700900123").Cells("bSelect").Value = True
                Member(Of Button)(frm, "btnOK").PerformClick()

                Assert.Empty(lstMessages)
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                ' Exactly one connection is handed on: the one that was ticked.
                Assert.Equal("07700900123", CStr(frm.ConnectionsTobeMade.Rows.Cast(Of DataRow).Single()("PhoneNumber")))
            End Using
        Finally
            oTimer.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' At the till, on the shipped data: a new customer added through the sale's customer search (New, typed
    ''' and saved) stands in the sale with its name, reference and e-mail, its address the sale's invoice and delivery address.
    ''' </summary>
    <Fact>
    Public Sub RetailSale_ANewCustomerFromTheCustomerSearchStandsInTheSale()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Two timers run together: one presses New in the customer search, and the other types
        ' into the customer screen it opens and saves. Controls.Find also searches nested
        ' containers.
        Dim oSearch As Timer = Drive(Of callarel.frmCustomerSearch)(lstMessages, Sub(frm) CType(frm.Controls.Find("btnNew", True)(0), Button).PerformClick())
        Dim oCustomer As Timer = Drive(Of Calritro.View.Customer.frmCustomer)(lstMessages, Sub(frm)
                                                                                             ' Box names and texts for the new customer's name,
                                                                                             ' phone, e-mail and address.
                                                                                             For Each oTyped In {New With {.Box = "txtFirstName", .Text = "Erin"}, New With {.Box = "txtLastName", .Text = "Shaw"},
                                                                                                                 New With {.Box = "txtPhone", .Text = "07700900556"}, New With {.Box = "txtComunicationType2", .Text = "erin.shaw@example.com"},
                                                                                                                 New With {.Box = "txtPostCode", .Text = "LS2 9JT"}, New With {.Box = "txtAddressLine1", .Text = "12 Briggate"}, New With {.Box = "txtCity", .Text = "Leeds"}}
                                                                                                 frm.Controls.Find(oTyped.Box, True)(0).Text = oTyped.Text
                                                                                             Next
                                                                                             CType(frm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                                                                         End Sub)
        Try
            SignedIn(iPort)
            Common.SetBusinessServiceURL(1)
            TillSession()
            ' The customer screen's session: the company, the country and the fields it makes mandatory (names, phone, post code).
            cSession.CompanyData = ShippedList(ShippedData(), "tblCompany")
            cSession.CountryList = New DataSet
            ' One country, with a primary key, whose post code is mandatory.
            With Table(cSession.CountryList, "tblCountry", "CountryID", , "Name", "bPostcodeNotMandatory")
                .PrimaryKey = {.Columns(0)}
                .Rows.Add(1, "United Kingdom", False)
            End With
            cSession.CountryID = 1
            cSession.CustomerMandetoryFields = New DataSet
            Dim tblMandatory As DataTable = Table(cSession.CustomerMandetoryFields, "tblCustomerMandatoryField", "CustomerMandatoryFieldID", , , "bIsMandatory")
            For Each iField As Integer In {1, 2, 3, 13}
                tblMandatory.Rows.Add(iField, True)
            Next
            Using frm As New callarel.frmRetailNew()
                frm.Show()
                Application.DoEvents()
                ' The customer button opens the search. Both timers work through the chain of
                ' screens before this click returns.
                Member(Of ToolStripButton)(frm, "tsbtnCustomer").PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The sale shows the new customer's full name and e-mail.
                Assert.Equal({"Erin Shaw", "erin.shaw@example.com"}, {Member(Of LinkLabel)(frm, "lnklblCustomer").Text, Member(Of TextBox)(frm, "txtEmail").Text})
                ' A customer reference has been filled in.
                Assert.NotEqual("", Member(Of TextBox)(frm, "txtCustomerRef").Text)
                ' The address just saved, the customer's only one, is the sale's invoice and delivery address.
                For Each sAddress As String In {"Invoice", "Delivery"}
                    ' Each address box shows the address lines joined with commas, and each
                    ' address list holds one entry.
                    Assert.Equal({"12 Briggate, Leeds, LS2 9JT", "1"}, {Member(Of TextBox)(frm, "txt" & sAddress & "Address").Text, CStr(Member(Of ComboBox)(frm, "cmb" & sAddress & "Address").Items.Count)})
                Next
                frm.Close()
            End Using
        Finally
            ' Both timers are disposed, and the three extra session lists cleared.
            oSearch.Dispose()
            oCustomer.Dispose()
            cSession.CompanyData = Nothing
            cSession.CountryList = Nothing
            cSession.CustomerMandetoryFields = Nothing
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The till closed with no sale line (Mono validates its price box as the form closes): it
    ''' closes with no error box.
    ''' </summary>
    <Fact>
    Public Sub RetailSale_ClosesWithNoSaleLineAndNoErrorBox()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(TillServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Empty steps. The timer only answers boxes, so any box the closing raises shows up in
        ' lstMessages.
        Dim oTimer As Timer = Drive(Of callarel.frmRetailNew)(lstMessages, Sub(frm)
                                                                           End Sub)
        Try
            SignedIn(iPort)
            Common.SetBusinessServiceURL(1)
            TillSession()
            Using frm As New callarel.frmRetailNew()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' Closing a form that was opened with Show also disposes it.
                frm.Close()
                ' Lets the close finish before the asserts run.
                Application.DoEvents()

                Assert.True(frm.IsDisposed)
                Assert.Empty(lstMessages)
            End Using
        Finally
            oTimer.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A cash sale completed at the till is saved with the time it was completed, not at midnight.
    ''' </summary>
    <Fact>
    Public Sub RetailSale_IsSavedWithTheTimeItWasCompleted()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(TillServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim sTotal As String = Nothing
        ' A minute's margin before the sale, so small clock differences do not fail the range
        ' check.
        Dim dtStart As Date = Now.AddMinutes(-1)
        Try
            SellCaseForCash("12.00", iPort, lstMessages, sTotal)

            Dim iSaleOrderID As Integer = CInt(Common.oWS.SaleOrderDetailList(0, "D1").Tables("tblSaleOrderDetail").Rows.Cast(Of DataRow).Single()("SaleOrderID"))
            Dim drSale As DataRow = Common.oWS.SaleOrderList(0, "D1").Tables("tblSaleOrder").Select("SaleOrderID=" & iSaleOrderID).Single()
            ' A date without its time would fall before dtStart unless the test ran just after
            ' midnight.
            Assert.InRange(CDate(drSale("SaleDate")), dtStart, Now)
        Finally
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A till whose settings hold no VoucherMe setting (1082) opens and sells as usual, with
    ''' voucher redemption off.
    ''' </summary>
    <Fact>
    Public Sub RetailSale_SellsWhereTheSettingsHoldNoVoucherMeSetting()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(TillServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim sTotal As String = Nothing
        Try
            Dim bCompleteStillEnabled As Boolean = SellCase(Sub(frm)
                                                                Member(Of RadioButton)(frm, "btnCash").PerformClick()
                                                                Member(Of callarel.CurrencyTextBox)(frm, "txtCashAmount").Text = "12.00"
                                                                Member(Of Button)(frm, "btnOK").PerformClick()
                                                                Member(Of Button)(frm, "btnSave").PerformClick()
                                                            End Sub, iPort, lstMessages, sTotal, Nothing, Sub() cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1082")(0).Delete())

            Assert.Equal("12.00", sTotal)
            Assert.Empty(lstMessages)
            Assert.False(bCompleteStillEnabled)
            Assert.Contains("SaleOrderRetailSaveAndReturnMinimum", oLog.ToString())
        Finally
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>The till open for a new sale, as the main window's Retail button opens it (signed in), handed to oSteps; its message boxes are answered.</summary>
    Private Shared Sub AtTheTill(ByVal iPort As Integer, ByVal oSteps As Action(Of callarel.frmRetailNew))
        ' Its message list is thrown away: boxes are answered, but their texts are not kept.
        Dim oTimer As Timer = Drive(Of callarel.frmRetailNew)(New List(Of String), Sub(frm)
                                                                                  End Sub)
        Try
            SignedIn(iPort)
            Common.SetBusinessServiceURL(1)
            TillSession()
            Using frm As New callarel.frmRetailNew()
                frm.Show()
                Application.DoEvents()
                ' The steps run while the till is open without a modal loop. The till is disposed
                ' after them.
                oSteps(frm)
            End Using
        Finally
            oTimer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads a non-public field of the till by its exact name. Unlike Member, it tries no
    ''' underscore variant.
    ''' </summary>
    Private Shared Function TillField(Of T)(ByVal frm As callarel.frmRetailNew, ByVal sName As String) As T
        Return CType(GetType(callarel.frmRetailNew).GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), T)
    End Function

    ''' <summary>
    ''' A card payment taken through the FASTOBOX supplier is released with that supplier as the
    ''' sale is saved: the release goes to the supplier's payment service with the payment's
    ''' transaction (the stand-in answers it with no status).
    ''' </summary>
    <Fact>
    Public Sub RetailSale_FastoboxCardPaymentIsReleasedWithTheSupplier()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim dsServer As DataSet = TillServer()
        ' The supplier list carries the payment supplier under its enum value, with account code,
        ' system identifier and service address. The table is tagged with the ExternalSupplierList
        ' call.
        Dim tblSupplier As DataTable = Table(dsServer, "tblExternalSupplier", "ExternalSupplierID", , "AccountCode,SystemIdentifier,ServiceAddress")
        tblSupplier.ExtendedProperties("Methods") = "ExternalSupplierList"
        tblSupplier.Rows.Add(callarel.mCommon.ePaymentSupplier.FASTOBOX, "ACC1", "SYS1", "http://127.0.0.1:8731/calritroservices/wsPayment.asmx")
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Try
            AtTheTill(iPort, Sub(frm)
                                 ' The till's supplier field is set to the same enum value.
                                 GetType(callarel.frmRetailNew).GetField("externalSupplierID", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, CInt(callarel.mCommon.ePaymentSupplier.FASTOBOX))
                                 ' A blank sale whose payment and card rows get negative IDs from
                                 ' SaleSchema's counters.
                                 Dim dsSale As DataSet = SaleSchema()
                                 Dim drPayment As DataRow = dsSale.Tables("tblPayment").Rows.Add()
                                 drPayment("Amount") = 12D
                                 Dim drCard As DataRow = dsSale.Tables("tblPaymentCard").Rows.Add()
                                 ' The card row's transaction fields all hold T1.
                                 For Each sColumn As String In {"SalestarUniqueKey", "PaymentTransactionID", "SecurityKey", "AuthCode"}
                                     drCard(sColumn) = "T1"
                                 Next
                                 ' Record.Exception catches whatever ReleasePayment throws, so
                                 ' only the log below decides the test.
                                 Record.Exception(Sub() GetType(callarel.frmRetailNew).GetMethod("ReleasePayment", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {drPayment, drCard}))
                             End Sub)

            ' 102 is the enum value as logged. The trailing space stops a longer ID from matching.
            Assert.Contains("wsPayment ReleasePayment ExternalSupplierID=102 ", oLog.ToString())
        Finally
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A connection whose prepay credit check holds no network sale is deleted from the sale with
    ''' its credit check.
    ''' </summary>
    <Fact>
    Public Sub RetailSale_DeletesAConnectionWhosePrepayCreditCheckHasNoNetworkSale()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(TillServer(), oLog, sDataFile, iPort)
        Try
            AtTheTill(iPort, Sub(frm)
                                 ' Adds a ConnectionID column to each of these till tables before
                                 ' the deletion runs.
                                 For Each sTable As String In {"dtInsurance", "dtProofConnection"}
                                     TillField(Of DataTable)(frm, sTable).Columns.Add("ConnectionID", GetType(Integer))
                                 Next
                                 Dim dtCreditCheck As DataTable = TillField(Of DataTable)(frm, "dtCreditCheck")
                                 ' A prepay column is added to the credit checks, and one check is
                                 ' marked prepay.
                                 dtCreditCheck.Columns.Add("isPrePay", GetType(Boolean))
                                 ' The new row's CreditCheckID is whatever the table assigns; it
                                 ' is copied into the connection below.
                                 Dim drCheck As DataRow = dtCreditCheck.Rows.Add()
                                 drCheck("isPrePay") = True
                                 Dim dtConnection As DataTable = TillField(Of DataTable)(frm, "dtConnection")
                                 dtConnection.Columns.Add("CreditCheckID", GetType(Integer))
                                 Dim drConnection As DataRow = dtConnection.Rows.Add()
                                 ' Links the connection to the prepay check, which holds no
                                 ' network sale.
                                 drConnection("CreditCheckID") = drCheck("CreditCheckID")

                                 ' The connection's ID comes from its own table, and
                                 ' DeleteConnection is expected to return True.
                                 Assert.True(frm.DeleteConnection(CInt(drConnection("ConnectionID"))))
                                 ' Select returns no rows once the credit check has been deleted
                                 ' with the connection.
                                 Assert.Empty(dtCreditCheck.Select())
                             End Sub)
        Finally
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A deposit item's price is taken with its VAT: 12.00 at 20% is a line of 10.00 net and 12.00
    ''' in all.
    ''' </summary>
    <Fact>
    Public Sub RetailSale_DepositItemPriceIsTakenWithItsVat()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(TillServer(), oLog, sDataFile, iPort)
        Try
            AtTheTill(iPort, Sub(frm)
                                 ' 12.00 is taken as the price with VAT: at 20%, the net is 12 /
                                 ' 1.2 = 10.
                                 frm.AddItemRepairItemCost(102, dPrice:=12D, bDepositItem:=True, TaxRate:=20D)

                                 Dim drLine As DataRow = TillField(Of DataTable)(frm, "dtSaleOrderDetail").Rows.Cast(Of DataRow).Single()
                                 Assert.Equal(10D, CDec(drLine("SellingPrice")))
                                 Assert.Equal(12D, CDec(drLine("Total")))
                             End Sub)
        Finally
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A line that kept the discount of a promotion no longer running loses it as the sale's
    ''' promotions are worked out again: the case is back at 12.00.
    ''' </summary>
    <Fact>
    Public Sub RetailSale_DiscountOfAPromotionNoLongerRunningIsTakenOffTheLine()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(TillServer(), oLog, sDataFile, iPort)
        Try
            AtTheTill(iPort, Sub(frm)
                                 Dim txtScan As TextBox = Member(Of TextBox)(frm, "txtProductScan")
                                 txtScan.Text = "CASE1"
                                 GetType(callarel.frmRetailNew).GetMethod("txtProductScan_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {txtScan, New KeyEventArgs(Keys.Enter)})
                                 ' The case is an item of promotion 9, whose 2.00 off the line still carries.
                                 cSession.dtPromotionItems.Rows.Add(9, 102, 8D)
                                 Dim drLine As DataRow = TillField(Of DataTable)(frm, "dtSaleOrderDetail").Rows.Cast(Of DataRow).Single()
                                 drLine("PromotionID") = 9
                                 drLine("DiscountAmount") = 2D
                                 drLine("PromotionDiscount") = 2D
                                 ' The line as the promotion left it: 10.00 - 2.00 = 8.00 net,
                                 ' which is 9.60 with 20% VAT.
                                 drLine("Total") = 9.6D

                                 ' Invoked by name through reflection, as the method is not
                                 ' public.
                                 GetType(callarel.frmRetailNew).GetMethod("ReCalculateAndApplyPromotions", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)

                                 Assert.Equal(0D, CDec(drLine("DiscountAmount")))
                                 ' Back to 10.00 net, which is 12.00 with VAT.
                                 Assert.Equal(12D, CDec(drLine("Total")))
                             End Sub)
        Finally
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A running fixed-price promotion whose price (15.00) is above the case's (10.00) takes nothing
    ''' off: the line stays at 12.00, and the case's price typed in again finds no discount either.
    ''' </summary>
    <Fact>
    Public Sub RetailSale_FixedPricePromotionAboveTheCasePriceTakesNothingOff()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim dsServer As DataSet = TillServer()
        ' The server now lists promotion 9 as running, with ObjectID text 9.
        dsServer.Tables("tblLoyaltyPromotions").Columns.Add("ObjectID", GetType(String))
        dsServer.Tables("tblLoyaltyPromotions").Rows.Add(9, "Cases at 15.00", "9")
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Try
            AtTheTill(iPort, Sub(frm)
                                 Dim txtScan As TextBox = Member(Of TextBox)(frm, "txtProductScan")
                                 txtScan.Text = "CASE1"
                                 GetType(callarel.frmRetailNew).GetMethod("txtProductScan_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {txtScan, New KeyEventArgs(Keys.Enter)})
                                 ' Promotion 9 (fixed price, type 3) of the case.
                                 cSession.dtPromotionItems.Columns.Remove("PromotionPrice")
                                 cSession.dtPromotionItems.Columns.Add("DiscountTypeID", GetType(Integer))
                                 cSession.dtPromotionItems.Columns.Add("DiscountValue", GetType(Decimal))
                                 ' Case 102 under promotion 9, with a value of 15.00, above the
                                 ' case's net 10.00.
                                 cSession.dtPromotionItems.Rows.Add(9, 102, 3, 15D)
                                 GetType(callarel.frmRetailNew).GetMethod("ReCalculateAndApplyPromotions", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)

                                 Dim drLine As DataRow = TillField(Of DataTable)(frm, "dtSaleOrderDetail").Rows.Cast(Of DataRow).Single()
                                 Assert.Equal(0D, CDec(drLine("DiscountAmount")))
                                 Assert.Equal(12D, CDec(drLine("Total")))
                                 ' Arguments: product 102, price 10, a discount slot to be filled,
                                 ' and 0. Invoke writes ByRef results back into this array.
                                 Dim oArgs() As Object = {102, 10D, 0D, 0}
                                 GetType(callarel.frmRetailNew).GetMethod("GetPromotionDiscount", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, oArgs)
                                 ' The discount slot stays 0, because a fixed price of 15.00 above
                                 ' 10.00 gives nothing off.
                                 Assert.Equal(0D, CDec(oArgs(2)))
                             End Sub)
        Finally
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A cash payment opened in the payment view (frmPaymentView) shows its amount, as a payment of
    ''' any other method does, without an error box.
    ''' </summary>
    <Fact>
    Public Sub PaymentView_ACashPaymentShowsItsAmount()
        Dim dsServer As New DataSet("Server")
        ' Payment 5: method 1 (cash), ledger type 1, customer 7, 25.00, reference PAY5, not a
        ' refund. PaymentDate is added last.
        Dim tblPayment As DataTable = Table(dsServer, "tblPayment", "PaymentID,PaymentMethodID,PaymentLedgerTypeID,CustomerID", "Amount", "Comment,Reference,BatchReference", "IsRefund")
        tblPayment.Columns.Add("PaymentDate", GetType(Date))
        tblPayment.Rows.Add(5, 1, 1, 7, 25D, "", "PAY5", "", False, Date.Today)
        tblPayment.ExtendedProperties("Methods") = "PaymentList"
        ' The card table, left empty, is tagged with the same PaymentList call as the payment
        ' table.
        Table(dsServer, "tblPaymentCard", "PaymentCardID,PaymentID").ExtendedProperties("Methods") = "PaymentList"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Empty steps, so any box the screen raised would land in lstMessages.
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(f)
                                                          End Sub)
        Try
            SignedIn(iPort)
            ' The view opens payment 5.
            Using frm As New callarel.frmPaymentView(5)
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Assert.True(Member(Of Control)(frm, "txtCashAmount").Visible)
                Assert.True(Member(Of Control)(frm, "lblAmount").Visible)
                ' Contains allows other text, such as a symbol, around 25.00.
                Assert.Contains("25.00", Member(Of Control)(frm, "txtCashAmount").Text)
            End Using
        Finally
            oTimer.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' Sale reprint (frmSaleReprint, as the main window's Sale Reprint button opens it): the sale the
    ''' sale search hands back is looked up; with Receipt ticked, Print prints its invoice and
    ''' payments again on the receipt printer.
    ''' </summary>
    <Fact>
    Public Sub SaleReprint_PrintsTheReceiptOfTheSaleChosenInTheSearch()
        Dim dsServer As New DataSet("Server")
        ' Payment 3 of invoice 7: 12.00 in cash.
        Table(dsServer, "tblPayment", "PaymentID,InvoiceID", "Amount", "PaymentMethod").Rows.Add(3, 7, 12D, "Cash")
        Table(dsServer, "tblInvoice", "InvoiceID,Quantity", "Total", "ProductCode,ProductName").Rows.Add(7, 1, 12D, "CASE1", "Nokia 100 Case")
        Dim tblFound As DataTable = Table(dsServer, "tblSaleOrder", "SaleOrderID,InvoiceID,ChannelID,CustomerTypeID", , "SaleOrderRef,CustomerName,DespatchIDs,InvoiceIDs")
        tblFound.Columns.Add("SaleDate", GetType(Date))
        ' Sale 40 (SO40) with invoice 7, no despatch, and invoice list 7. SaleDate is added last.
        tblFound.Rows.Add(40, 7, 1, 1, "SO40", "Ann Smith", "", "7", #12/2/2026 10:30:00 AM#)
        ' An empty mail merge template list.
        Table(dsServer, "tblMailMergeTemplateSearchForChannelCustomerTypeList", "MailMergeTemplateID", , "Name")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The reprint opens the sale search at once; the sale picked there is handed back as the
        ' search hands it back (frmSaleSearchForChannels.btnSelect), and the search closes.
        Dim oTimer As Timer = Drive(Of callarel.frmSaleSearchForChannels)(lstMessages, Sub(frm)
                                                                                          ' The steps write the chosen reference into the
                                                                                          ' owning reprint form and then close the search.
                                                                                          CType(frm.CalritroOwner, callarel.frmSaleReprint).InvoiceReferenceFromSaleSearch = "SO40"
                                                                                          frm.Close()
                                                                                      End Sub)
        Try
            SignedIn(iPort)
            cSession.SystemSettings = New DataSet
            ' One copy of the terms and of the connection list (settings 50, 51).
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value").Rows.Add(50, "0")
            cSession.SystemSettings.Tables(0).Rows.Add(51, "0")
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "EmployeeID,FunctionID")
            cSession.dsSiteChannels = New DataSet
            Table(cSession.dsSiteChannels, "tblSiteChannel", "SiteID,ChannelID", , , "bPrintDespatchLetter").Rows.Add(1, 1, False)
            cSession.CompanyData = New DataSet
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "TradingName,VatRegNumber,ReceiptGreeting").Rows.Add(1, "Calritro Phones", "GB123", "Thank you")
            ' A receipt printer is set, so the reprint asks no printer question.
            cSession.ReceiptPrinter = "Receipt"
            cSession.bIsDirectPrinting = False
            Using frm As New callarel.frmSaleReprint()
                frm.Show()
                Application.DoEvents()
                ' The reprint looked up SO40 and filled its labels before Show returned to the
                ' test.
                Assert.Equal("SO40", Member(Of Label)(frm, "lblSelectedSO").Text)
                Assert.Equal("Ann Smith", Member(Of Label)(frm, "lblCustomerName").Text)
                Member(Of CheckBox)(frm, "chkReceipt").Checked = True
                Member(Of Button)(frm, "btnPrint").PerformClick()

                Assert.Empty(lstMessages)
                ' The sale was looked up by the reference that the search handed back.
                Assert.Contains("SaleOrderSearchForChannelReturnableOnly sSaleOrderRef=SO40", oLog.ToString())
                Assert.Contains("InvoicePrinting iInvoiceID=7", oLog.ToString())
                Assert.Contains("InvoicePayments iInvoiceID=7", oLog.ToString())
                Dim oModule As Type = GetType(callarel.frmSaleReprint).Assembly.GetType("callarel.mInvoicePrinting")
                ' The receipt report is read from mInvoicePrinting's shared g_rptInvoice field.
                Dim oReceipt As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(oModule.GetField("g_rptInvoice").GetValue(Nothing), CrystalDecisions.CrystalReports.Engine.ReportDocument)
                Assert.IsType(Of Calritro.Reports.rptInvoicePrinting)(oReceipt)
                Assert.Equal("Receipt", oReceipt.PrintOptions.PrinterName)
                Assert.Equal("Calritro Phones", CType(oReceipt.ParameterFields("CompanyName").CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            ' Restores the values this test changed.
            cSession.ReceiptPrinter = ""
            cSession.SystemSettings = Nothing
            cSession.dsSiteChannels = Nothing
            cSession.CompanyData = Nothing
            cSession.EmployeeFunction = Nothing
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Sale reprint with Receipt ticked and no receipt printer set up: when the user declines to set
    ''' one up, Receipt is unticked and no receipt is printed.
    ''' </summary>
    <Fact>
    Public Sub SaleReprint_DecliningThePrinterSetupPrintsNoReceipt()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblPayment", "PaymentID,InvoiceID", "Amount", "PaymentMethod").Rows.Add(3, 7, 12D, "Cash")
        Table(dsServer, "tblInvoice", "InvoiceID,Quantity", "Total", "ProductCode,ProductName").Rows.Add(7, 1, 12D, "CASE1", "Nokia 100 Case")
        Dim tblFound As DataTable = Table(dsServer, "tblSaleOrder", "SaleOrderID,InvoiceID,ChannelID,CustomerTypeID", , "SaleOrderRef,CustomerName,DespatchIDs,InvoiceIDs")
        tblFound.Columns.Add("SaleDate", GetType(Date))
        tblFound.Rows.Add(40, 7, 1, 1, "SO40", "Ann Smith", "", "7", #12/2/2026 10:30:00 AM#)
        Table(dsServer, "tblMailMergeTemplateSearchForChannelCustomerTypeList", "MailMergeTemplateID", , "Name")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The sale is picked in the search; the printer question is answered No.
        Dim oTimer As Timer = Drive(Of callarel.frmSaleSearchForChannels)(lstMessages, Sub(frm)
                                                                                          CType(frm.CalritroOwner, callarel.frmSaleReprint).InvoiceReferenceFromSaleSearch = "SO40"
                                                                                          frm.Close()
                                                                                      End Sub, DialogResult.No)
        Try
            SignedIn(iPort)
            cSession.SystemSettings = New DataSet
            Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value").Rows.Add(50, "0")
            cSession.SystemSettings.Tables(0).Rows.Add(51, "0")
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "EmployeeID,FunctionID")
            cSession.dsSiteChannels = New DataSet
            Table(cSession.dsSiteChannels, "tblSiteChannel", "SiteID,ChannelID", , , "bPrintDespatchLetter").Rows.Add(1, 1, False)
            cSession.CompanyData = New DataSet
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "TradingName,VatRegNumber,ReceiptGreeting").Rows.Add(1, "Calritro Phones", "GB123", "Thank you")
            ' No receipt printer is set, so ticking Receipt leads to the printer question.
            cSession.ReceiptPrinter = ""
            cSession.bIsDirectPrinting = False
            Using frm As New callarel.frmSaleReprint()
                frm.Show()
                Application.DoEvents()
                Member(Of CheckBox)(frm, "chkReceipt").Checked = True
                Member(Of Button)(frm, "btnPrint").PerformClick()

                ' One box only: the printer question.
                Assert.Equal(1, lstMessages.Count)
                Assert.False(Member(Of CheckBox)(frm, "chkReceipt").Checked)
                ' No payments were fetched for a receipt.
                Assert.DoesNotContain("InvoicePayments", oLog.ToString())
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.SystemSettings = Nothing
            cSession.dsSiteChannels = Nothing
            cSession.CompanyData = Nothing
            cSession.EmployeeFunction = Nothing
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' Sale reprint, Preview of the invoice (shipped data): a custom invoice row for the channel with
    ''' no template (ID 0) leaves the standard invoice layout, which opens in the report viewer.
    ''' </summary>
    <Fact>
    Public Sub SaleReprint_InvoicePreviewWithoutCustomTemplateShowsTheStandardLayout()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim lstReports As New List(Of Object)
        ' One Drive covers two screens: the sale search gets SO41 handed back, and the report
        ' viewer's report source is kept before the viewer is closed.
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(frm)
                                                          If TypeOf frm Is callarel.frmSaleSearchForChannels Then
                                                              CType(CType(frm, callarel.frmSaleSearchForChannels).CalritroOwner, callarel.frmSaleReprint).InvoiceReferenceFromSaleSearch = "SO41"
                                                              frm.Close()
                                                          ElseIf TypeOf frm Is callarel.frmReportViewer Then
                                                              lstReports.Add(Member(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(frm, "crvReport").ReportSource)
                                                              frm.Close()
                                                          End If
                                                      End Sub)
        Try
            SignedIn(iPort)
            TillSession()
            ShippedSession(ShippedData())
            cSession.CurrencyID = 1
            ' Channel 1, report type 1, template 0: a custom invoice row with no template.
            Table(cSession.dsSiteChannels, "tblCustomizableReportSiteChannel", "ChannelID,CustomizableReportTypeID,CustomizableReportTemplateID").Rows.Add(1, 1, 0)
            Using frm As New callarel.frmSaleReprint()
                frm.Show()
                Application.DoEvents()
                Member(Of CheckBox)(frm, "chkInvoice").Checked = True
                Member(Of Button)(frm, "btnPreview").PerformClick()

                Assert.Empty(lstMessages)
                ' Exactly one report reached the viewer, and it is a report document.
                Assert.IsAssignableFrom(Of CrystalDecisions.CrystalReports.Engine.ReportDocument)(Assert.Single(lstReports))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' Sale reprint with Email Contract Agreement ticked, for a sale whose two connections use
    ''' agreement formats 1 and 2: the agreement of each format is written for the mail, neither
    ''' over the other.
    ''' </summary>
    <Fact>
    Public Sub SaleReprint_EmailContractAgreementKeepsTheAgreementOfEachFormat()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblInvoice", "InvoiceID,Quantity", "Total", "ProductCode,ProductName").Rows.Add(7, 1, 12D, "CASE1", "Nokia 100 Case")
        Dim tblFound As DataTable = Table(dsServer, "tblSaleOrder", "SaleOrderID,InvoiceID,ChannelID,CustomerTypeID,CustomerID", , "SaleOrderRef,CustomerName,DespatchIDs,InvoiceIDs")
        tblFound.Columns.Add("SaleDate", GetType(Date))
        ' CustomerID is left empty for sale 40.
        tblFound.Rows.Add(40, 7, 1, 1, DBNull.Value, "SO40", "Ann Smith", "", "7", #12/2/2026 10:30:00 AM#)
        Table(dsServer, "tblMailMergeTemplateSearchForChannelCustomerTypeList", "MailMergeTemplateID", , "Name")
        ' Credit checks of sale 40, tagged with ConnectionProofApplicationPrintSelect: check 1
        ' uses format 1 and check 2 uses format 2, each with its own account number.
        Dim tblCheck As DataTable = Table(dsServer, "tblCreditCheck", "CreditCheckID,SaleOrderID,ConnectionAgreementFormatID", , "AccountNumber,CurrentAddress,PreviousAddress,Tariff")
        tblCheck.ExtendedProperties("Methods") = "ConnectionProofApplicationPrintSelect"
        tblCheck.Rows.Add(1, 40, 1, "ACC-ONE", "1 High St", DBNull.Value, "Plan A")
        tblCheck.Rows.Add(2, 40, 2, "ACC-TWO", "2 Low Rd", DBNull.Value, "Plan B")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of callarel.frmSaleSearchForChannels)(lstMessages, Sub(frm)
                                                                                          CType(frm.CalritroOwner, callarel.frmSaleReprint).InvoiceReferenceFromSaleSearch = "SO40"
                                                                                          frm.Close()
                                                                                      End Sub)
        ' The files the agreements are written to for the mail, beside the program.
        Dim sFiles() As String = {"", "2", "3", "4"}.Select(Function(s) Application.StartupPath & "\ContratAgreement" & s & ".pdf").ToArray()
        Try
            SignedIn(iPort)
            TillSession()
            ShippedSession(ShippedData())
            Using frm As New callarel.frmSaleReprint()
                frm.Show()
                Application.DoEvents()
                Member(Of CheckBox)(frm, "chkEmailContractAgreement").Checked = True
                Member(Of Button)(frm, "btnPrint").PerformClick()

                Assert.Empty(lstMessages)
                ' The text of whichever files exist is joined. Both account numbers must appear,
                ' so neither agreement replaced the other.
                Dim sWritten As String = String.Concat(sFiles.Where(AddressOf File.Exists).Select(AddressOf File.ReadAllText))
                Assert.Contains("ACC-ONE", sWritten)
                Assert.Contains("ACC-TWO", sWritten)
            End Using
        Finally
            oTimer.Dispose()
            ' File.Delete does nothing for a path that does not exist, so every candidate can be
            ' deleted.
            For Each sFile As String In sFiles
                File.Delete(sFile)
            Next
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' Sale reprint, Preview of the despatch note when the server answers no despatch data: the user
    ''' is told there are no despatch details, rather than shown an error.
    ''' </summary>
    <Fact>
    Public Sub SaleReprint_DespatchNotePreviewWithoutDespatchDataSaysSo()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblInvoice", "InvoiceID,Quantity", "Total", "ProductCode,ProductName").Rows.Add(7, 1, 12D, "CASE1", "Nokia 100 Case")
        Dim tblFound As DataTable = Table(dsServer, "tblSaleOrder", "SaleOrderID,InvoiceID,ChannelID,CustomerTypeID", , "SaleOrderRef,CustomerName,DespatchIDs,InvoiceIDs")
        tblFound.Columns.Add("SaleDate", GetType(Date))
        ' This sale lists despatch 5, so the preview asks the server for despatch data.
        tblFound.Rows.Add(40, 7, 1, 1, "SO40", "Ann Smith", "5", "7", #12/2/2026 10:30:00 AM#)
        Table(dsServer, "tblMailMergeTemplateSearchForChannelCustomerTypeList", "MailMergeTemplateID", , "Name")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of callarel.frmSaleSearchForChannels)(lstMessages, Sub(frm)
                                                                                          CType(frm.CalritroOwner, callarel.frmSaleReprint).InvoiceReferenceFromSaleSearch = "SO40"
                                                                                          frm.Close()
                                                                                      End Sub)
        Try
            SignedIn(iPort)
            TillSession()
            ShippedSession(ShippedData())
            ' The company logo and channel columns the standard despatch note reads.
            cSession.CompanyData.Tables(0).Columns.Add("SiteLogo", GetType(Byte()))
            cSession.CompanyData.Tables(0).Columns.Add("bUseSiteLogo", GetType(Boolean)).DefaultValue = False
            cSession.dsSiteChannels.Tables("tblSiteChannel").Columns.Add("bHideTrackableDataonDespatch", GetType(Boolean))
            Using frm As New callarel.frmSaleReprint()
                frm.Show()
                Application.DoEvents()
                Member(Of CheckBox)(frm, "chkDespatchNote").Checked = True
                Member(Of Button)(frm, "btnPreview").PerformClick()

                ' The despatch data was requested and came back empty.
                Assert.Contains("DespatchPrintSelect", oLog.ToString())
                Assert.Equal({"There's no despatch details to print."}, lstMessages)
            End Using
        Finally
            oTimer.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel Orders (as the main window's Cancel Orders button opens it, on the shipped data): the
    ''' order the server lists is ticked in its Select cell and cancelled with the fulfilment supplier of
    ''' setting 31's process and on the server.
    ''' </summary>
    <Fact>
    Public Sub CancelOrders_TheTickedOrderIsCancelledWithItsSupplier()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(frm)
                                                          End Sub, DialogResult.Yes)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmCancelOrders()
                frm.Show()
                Application.DoEvents()
                Member(Of Button)(frm, "btnSearch").PerformClick()
                ' The order's Select cell ticked.
                Dim dgvResults As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                ' The first cell of the first row is made current and ticked, and EndEdit commits
                ' the edit.
                dgvResults.CurrentCell = dgvResults.Rows(0).Cells(0)
                dgvResults.CurrentCell.Value = True
                dgvResults.EndEdit()
                Member(Of Button)(frm, "btnCancelOrders").PerformClick()

                ' The confirmation question and the success message, in that order.
                Assert.Equal({"Do you want to cancel this order(s)", "Successfully Cancelled"}, lstMessages)
                ' The cancellation reached the fulfilment supplier with the order reference and
                ' the supplier reference.
                Assert.Contains("CancelOrder OrderReference=SO41 OrderType=SaleOrder SupplierOrderRef=FS41 ", oLog.ToString())
                ' The sale order was also cancelled on the server.
                Assert.Contains("SaleOrderCancel iSaleOrderID=41 ", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' Customer Kit Fund Adjustment (as the main window's button opens it, on the shipped data): the
    ''' customer chosen in the customer search, the adjustment typed and saved as a kit fund credit
    ''' note, whose reference the server answers.
    ''' </summary>
    <Fact>
    Public Sub KitFundAdjustment_SavesTheAdjustmentAsACreditNoteOfTheChosenCustomer()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ShippedData(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Drives the customer search: a name search, then the row with reference C000010 made
        ' current and selected.
        Dim oTimer As Timer = Drive(Of callarel.frmCustomerSearchSimple)(lstMessages, Sub(frm)
                                                                                          Member(Of TextBox)(frm, "txtName").Text = "Acme"
                                                                                          Member(Of Button)(frm, "btnSearch").PerformClick()
                                                                                          Dim dgvResults As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                                                                                          dgvResults.CurrentCell = dgvResults.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("CustomerReference").Value) = "C000010").Cells("CustomerReference")
                                                                                          Member(Of Button)(frm, "btnSelect").PerformClick()
                                                                                      End Sub)
        Try
            SignedIn(iPort)
            cSession.CurrencyID = 1
            ' The products and classes sign-in caches, the kit fund product among them.
            Dim dsShipped As DataSet = ShippedData()
            ' A cache of the shipped products plus the product classes.
            cSession.dsCache = ShippedList(dsShipped, "tblProduct")
            cSession.dsCache.Tables.Add(dsShipped.Tables("tblProductClass").Copy())
            Using frm As New callarel.frmCustomerKitFundAdjustment()
                frm.Show()
                Application.DoEvents()
                Member(Of Button)(frm, "btnCustomerSearch").PerformClick()
                Dim txtAdjustment As Control = Member(Of Control)(frm, "txtKitFundAdjustment")
                txtAdjustment.Text = "25.00"
                ' Setting Text raises no Leave event, so the handler is run by reflection, as
                ' leaving the box would run it.
                GetType(callarel.frmCustomerKitFundAdjustment).GetMethod("txtKitFundAdjustment_Leave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {txtAdjustment, EventArgs.Empty})
                Member(Of Button)(frm, "btnSave").PerformClick()

                Assert.Equal({"Successfully saved."}, lstMessages)
                ' One kit fund credit note row was saved.
                Assert.Contains("KitFundCreditNoteSave KitFund=DataSet[tblKitFundCreditNote(1)]", oLog.ToString())
                ' The chosen customer's ID is 10.
                Assert.Contains("CustomerKitFundSummary CustomerID=10 ", oLog.ToString())
                ' The reference the server answered is shown on the form.
                Assert.Equal("KCN1", Member(Of Label)(frm, "lblReference").Text)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A refund (a payment of -20) against a total of 80, shown in the customer's currency at a rate
    ''' of 1, leaves 100 pending, as the base currency shows it.
    ''' </summary>
    <Fact>
    Public Sub CustomerPayment_ARefundShownInTheCustomerCurrencyRaisesThePending()
        ' No server is used: the form's non-public state is set through reflection and one
        ' conversion method is called.
        Using frm As New callarel.frmCustomerPayment()
            Dim eFlags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
            Dim ds As New DataSet
            ' One payment of -20.00 (a refund), exchange amount 0, rate 1; there are no integer
            ' columns.
            Table(ds, "tblPayment", "", "Amount,ExchangeAmount,ExchangeRate").Rows.Add(-20D, 0D, 1D)
            GetType(callarel.frmCustomerPayment).GetField("mdspayments", eFlags).SetValue(frm, ds)
            GetType(callarel.frmCustomerPayment).GetField("mdecTotalAmount", eFlags).SetValue(frm, 80D)
            ' The total is 80.00 in both the shown and the base currency.
            GetType(callarel.frmCustomerPayment).GetField("mdecTotalAmountBase", eFlags).SetValue(frm, 80D)
            Dim dgv As DataGridView = CType(frm.Controls.Find("dgvPayment", True)(0), DataGridView)
            ' The payment grid gets Amount and ExchangeAmount columns before the conversion runs.
            dgv.Columns.Add("Amount", "Amount")
            dgv.Columns.Add("ExchangeAmount", "ExchangeAmount")
            Dim rdoCustomer As RadioButton = CType(frm.Controls.Find("rdoCurrecyCustomer", True)(0), RadioButton)
            ' The customer currency carries its details in the radio button's Tag: rate 1 and its
            ' symbol.
            rdoCustomer.Tag = New callarel.frmCustomerPayment.CurrencyDetails With {.ExchangeRate = 1D, .Symbol = "$"}
            CType(frm.Controls.Find("rdoCurrecyBase", True)(0), RadioButton).Checked = False
            ' Base is cleared before customer is checked, so the customer currency is the one
            ' selected.
            rdoCustomer.Checked = True
            GetType(callarel.frmCustomerPayment).GetMethod("ConvertTOForienCurrency", eFlags).Invoke(frm, Nothing)
            ' Pending is the total less the payments: 80 - (-20) = 100.
            Assert.Equal(100D, CType(frm.Controls.Find("txtAmountPending", True)(0), callarel.CurrencyTextBox).Amount)
        End Using
    End Sub

End Class
