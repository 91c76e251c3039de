' Runs the dealer, account, payment, currency and return screens end to end against a local
' CalritroServices.Server. Each test writes the server's tables to a temporary XML file, starts
' the server on a free loopback port with console output going into a log, and fills the session
' as signed-in user 1 at site 1. It then opens a screen, clicks its buttons, and asserts on what
' the controls show and on the calls the log recorded. Message boxes and dialogs are answered by
' WinForms timers, whose Tick runs inside the modal loops those windows start, so a PerformClick
' can return with its dialog already handled. The session and Common.oWS are shared, so
' StartServer must come before SignedIn, because the URL needs the port, and every test ends in a
' Finally that disposes its timers, clears what it put on the session and calls StopServer; Option
' Compare Text makes VB's own = and <> string comparisons here case-insensitive, while the xUnit
' string checks keep their own case rules.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's dealers and accounts screens against the server stand-in, signed in as frmLogin
''' leaves the session.
''' </summary>
Public Class DealersTests

    ''' <summary>
    ''' Adds a table named sName to ds and builds its columns from three comma lists in a fixed
    ''' order: all integer columns first, then decimal, then string. Positional Rows.Add values must
    ''' follow that order. For example, Table(ds, "tblX", "A,B", "C", "D") gives A and B as Integer,
    ''' C as Decimal and D as String, keyed on A. Either optional list may be omitted and then adds
    ''' nothing, but sIntegers must name at least one column, because the first column becomes the
    ''' primary key.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sDecimals As String = "", Optional ByVal sTexts As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        ' Anonymous objects pair each name list with its column type, so one loop handles all
        ' three kinds; the order of this array is what fixes the column order in every table built
        ' here.
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sDecimals, .Type = GetType(Decimal)}, New With {.Names = sTexts, .Type = GetType(String)}}
            ' Splitting "" yields one empty item, which the Where drops, so an omitted optional
            ' list adds no column and a stray trailing comma is harmless.
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        ' Keying on the first column makes the DataTable refuse a second row with the same first
        ' value and refuse DBNull there. Tables that need repeated or null first values, such as
        ' new payments all carrying -1, set PrimaryKey back to Nothing after calling this.
        tbl.PrimaryKey = {tbl.Columns(0)}
        Return tbl
    End Function

    ''' <summary>
    ''' Finds a control by name anywhere under oForm, including inside panels and other containers,
    ''' and casts it to T. With no match, the (0) index throws IndexOutOfRangeException, and a
    ''' control of another type throws InvalidCastException, so a renamed or retyped control makes
    ''' the test fail at the lookup itself rather than at a later assertion.
    ''' </summary>
    Friend Shared Function Control(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.</summary>
    Friend Shared Sub SignedIn(ByVal iPort As Integer)
        ' D1 is the dealer code every logged call is matched against (strDealerCode=D1) and that
        ' the tests pass to their own read-back calls.
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        ' The password is held as Common.EncodePassword returns it, not as the plain text.
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        ' The employee ID lives in two places, the session and callarel.mCommon; SignedOut puts
        ' this mCommon copy back to 0.
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        ' An empty settings table with SystemSettingID (Integer, the key) and Value (String), so a
        ' test can switch a setting on by adding one row such as (77, "True"); adding the same ID
        ' twice would throw because of the key.
        cSession.SystemSettings = New DataSet
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' The tests' own read-backs, such as Common.oWS.PaymentList, go through this object, which
        ' is built here against this test's port.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    ''' <summary>
    ''' Undoes the parts of SignedIn that point at the server, so that nothing left over from one
    ''' test reaches a server already stopped. The other session values are left as set, and the
    ''' next test's SignedIn overwrites them.
    ''' </summary>
    Friend Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        cSession.SystemSettings = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.</summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        ' GetTempFileName creates an empty file and returns its path; the caller receives it
        ' through ByRef so that StopServer can delete it afterwards.
        sDataFile = Path.GetTempFileName()
        ' WriteSchema writes the column types, keys, nullability, auto-increment settings and each
        ' table's string ExtendedProperties (the "Methods" entries) into the file beside the rows.
        ' The server therefore reads back the tables exactly as the test built them, rather than
        ' untyped text columns.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Return StartOn(sDataFile, oLog, iPort)
    End Function

    ''' <summary>Starts the stand-in on a free port with the data of sDataFile (data.xml: the shipped data); its call log goes to oLog.</summary>
    Friend Shared Function StartOn(ByVal sDataFile As String, ByVal oLog As StringWriter, ByRef iPort As Integer) As CalritroServices.Server
        ' The folder of the Server assembly is found from its CodeBase URI turned into a local
        ' path, and is handed to the server as its only folder.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Binding a listener to port 0 lets the operating system choose a free loopback port; the
        ' port is read from the bound endpoint and then released by Stop so that oServer.Start can
        ' take it.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' Console output is redirected before the server starts, so its first logged call already
        ' lands in oLog. Synchronized wraps the StringWriter in a lock, so writes from the server
        ' and the test's oLog.ToString() reads do not overlap.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    ''' <summary>
    ''' Runs from each test's Finally, so it also runs after a failed assertion. It stops the server
    ''' first, puts Console back on standard output (with AutoFlush, so later writes show at once),
    ''' deletes the data file, then clears the session's link to the server.
    ''' </summary>
    Private Shared Sub StopServer(ByVal oServer As CalritroServices.Server, ByVal sDataFile As String)
        oServer.Stop()
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        File.Delete(sDataFile)
        SignedOut()
    End Sub

    ''' <summary>Answers each message box the screen shows (with OK or the answer given) and keeps its text.</summary>
    Friend Shared Function AnswerMessages(ByVal lstMessages As List(Of String), Optional ByVal eAnswer As DialogResult = DialogResult.OK) As Timer
        ' A WinForms timer ticks on the UI thread, including inside the modal loop that a message
        ' box runs. This handler can therefore act while the screen's code is still waiting for
        ' that box to return. 100 ms is how often open forms are checked.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' Message boxes are picked out of Application.OpenForms by a
                                    ' type name containing "MessageBox". ToList takes a snapshot
                                    ' first, because Close removes forms from OpenForms while the
                                    ' loop runs.
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        ' The box's message is read from a non-public field named
                                        ' msgbox_text when the box's type has one; when it has
                                        ' none, the form's own Text, its caption, is recorded
                                        ' instead.
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        ' Setting DialogResult before Close makes the waiting call
                                        ' return eAnswer. A Yes/No confirmation therefore goes on
                                        ' as though that answer was clicked; OK is the default for
                                        ' plain notices.
                                        oBox.DialogResult = eAnswer
                                        oBox.Close()
                                    Next
                                End Sub
        ' The caller must Dispose this timer in its Finally, or it goes on ticking into later
        ' tests and records their boxes into this list.
        oTimer.Start()
        Return oTimer
    End Function

    <Fact>
    Public Sub AgedDebt_SearchSendsTheAgeAndAmountAndListsTheDebtorsBalances()
        Dim dsServer As New DataSet("Server")
        ' Selecting is the second integer column, and CreditAmount, CreditLimit and
        ' OutstandingAmount are the decimals. Each row below therefore gives two integers, three
        ' amounts and then the name.
        Dim tblAged As DataTable = Table(dsServer, "tblAgedDebt", "CustomerID,Selecting", "CreditAmount,CreditLimit,OutstandingAmount", "CustomerName")
        tblAged.Rows.Add(4, 0, 0D, 1000D, 1250.5D, "Phones Direct")
        tblAged.Rows.Add(9, 0, 20D, 500D, 310D, "Mobile World")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Try
            ' Signed in only now, after StartServer, because the service URL needs iPort.
            SignedIn(iPort)
            ' As the main window's Aged Debt button opens it.
            Using frm As New callarel.frmAgedDebt()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                ' DoEvents lets the form's Load and first layout run before its controls are
                ' filled in.
                Application.DoEvents()
                ' nddDays is looked up as a TextBox. The 30 typed here comes back in the call as a
                ' FromDate 30 days before today.
                Control(Of TextBox)(frm, "nddDays").Text = "30"
                Control(Of TextBox)(frm, "txtAgedDebtOver").Text = "300"
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()

                ' The debts older than 30 days and over 300 are asked for.
                Dim oCall As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(oLog.ToString(), "AgedDebtorGridSelect CustomerID=0 CreditAmount=300 FromDate=(.*) strDealerCode=D1")
                Assert.True(oCall.Success, oLog.ToString())
                ' Only the date part is compared, so the check holds at any time of day; the
                ' expected value is today minus the 30 typed days.
                Assert.Equal(Today.AddDays(-30), Date.Parse(oCall.Groups(1).Value).Date)
                ' The grid's trailing placeholder for a new row is left out, so only rows from the
                ' server are compared.
                Dim rows As DataGridViewRow() = Control(Of DataGridView)(frm, "dgvAgedDebt").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToArray()
                ' Both rows come back in the server's order, with the customer name in the second
                ' cell and the outstanding amount in the fifth.
                Assert.Equal({"Phones Direct", "Mobile World"}, rows.Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
                Assert.Equal({1250.5D, 310D}, rows.Select(Function(r) CDec(r.Cells(4).Value)).ToArray())
                Assert.True(Control(Of LinkLabel)(frm, "lnkSelectAll").Visible)
                frm.Close()
            End Using
        Finally
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub DealerCategory_SavesANewCategoryAsADealerCategory()
        Dim dsServer As New DataSet("Server")
        ' One existing category with CustomerTypeID 6; the save below is expected to send
        ' sCustomertypeID=6, the type this row carries.
        Table(dsServer, "tblCustomerCategory", "CustomerCategoryID,CustomerTypeID", , "Name,Description").Rows.Add(1, 6, "Gold", "Top dealers")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Started before the form is shown, so any box raised while the screen loads is answered
        ' and recorded instead of blocking the test.
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As the main window's Dealer Category button opens it.
            Using frm As New callarel.frmDealerCategory()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.Contains("CustomerCategoryList iID=-1 sCustomerType=Dealer", oLog.ToString())

                ' A row added straight to the screen's dataset does what typing a new line in its
                ' grid would, without driving the grid cell by cell. CustomerCategoryID -1 is a
                ' value no existing row has, so the key accepts it.
                Dim drNew As DataRow = frm.mdsCustomerCategory.Tables("tblCustomerCategory").NewRow()
                drNew("CustomerCategoryID") = -1
                drNew("Name") = "Silver"
                drNew("Description") = "Second tier"
                frm.mdsCustomerCategory.Tables("tblCustomerCategory").Rows.Add(drNew)
                ' The save reports through a message box, which AnswerMessages closes with OK and
                ' keeps in lstMessages.
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()

                Assert.Contains("Saved Successfully", lstMessages)
                ' The stand-in hands its rows back as new ones, so the shown rows go back with the added one.
                Assert.Matches("CustomerCategorySave dsChanges=DataSet\[tblCustomerCategory\(\d\)\] sCustomertypeID=6 ", oLog.ToString())
                ' The list is read back from the server, which checks what it stored and not just
                ' what the screen shows; a row named Silver exists only if the save reached the
                ' server.
                Dim drServer As DataRow = Common.oWS.CustomerCategoryList(-1, "Dealer", "D1").Tables("tblCustomerCategory").Select("Name = 'Silver'")(0)
                Assert.Equal(6, CInt(drServer("CustomerTypeID")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub DistributionSale_RefusesAUserWhoManagesNoDealerAccount()
        Dim dsServer As New DataSet("Server")
        ' The shared account managers of the signed-in employee: none.
        Table(dsServer, "tblCustomerSharedAccountManager", "CustomerSharedAccountManagerID,CustomerID,EmployeeID,EmpID", , "FullName")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' Setting 77: dealers' accounts are shared among account managers.
            cSession.SystemSettings.Tables("tblSystemSetting").Rows.Add(77, "True")
            cSession.EmployeeFunction = New DataSet
            ' An empty rights table: the signed-in user holds no function right at all.
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID")
            ' As the main window's Distribution button opens it.
            Using frm As New callarel.frmSaleDistribution()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' Loading the screen asks for the account managers of employee 1, the signed-in
                ' ID, with iCustomerID=0.
                Assert.Contains("ListCustomerSharedAccountManager iCustomerID=0 iEmployeeID=1 iWithAccountManager=1", oLog.ToString())
                ' & "" turns a Nothing UserFullName into "", so Contains is never given Nothing;
                ' in that case every string contains "", and the check only requires that some
                ' message was shown.
                Assert.Contains(lstMessages, Function(s) s.Contains(cSession.UserFullName & ""))
                ' After refusing, the screen is expected to be no longer visible, so no sale can
                ' be entered on it.
                Assert.False(frm.Visible)
            End Using
        Finally
            oTimer.Dispose()
            ' EmployeeFunction is cleared here because neither SignedIn nor SignedOut touches it.
            cSession.EmployeeFunction = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    <Fact>
    Public Sub PaymentTerms_ANewTermIsSavedAndListed()
        Dim dsServer As New DataSet("Server")
        ' The term row also carries its type's name in PaymentTermType, next to its
        ' PaymentTermTypeID.
        Table(dsServer, "tblPaymentTerm", "PaymentTermID,PaymentTermTypeID", , "Name,Description,PaymentTermType").Rows.Add(1, 1, "30 days", "Net 30 days", "Credit")
        Table(dsServer, "tblPaymentTermType", "PaymentTermTypeID", , "Name").Rows.Add(1, "Credit")
        ' The schedule table is created with its Days and Percentage columns but left empty.
        Table(dsServer, "tblPaymentTermSchedule", "PaymentTermScheduleID,PaymentTermID,Days", "Percentage")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Fills in the new term's dialog once it is open and saves it.
        Dim oDialog As New Timer With {.Interval = 150}
        ' Only visible forms are looked at, so a term dialog still being built is picked up on a
        ' later tick instead.
        AddHandler oDialog.Tick, Sub()
                                     For Each frmTerm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is callarel.frmPaymentTermsSchedule AndAlso f.Visible).ToList()
                                         ' Stopped first, because the save below shows a message
                                         ' box, whose modal loop would let this timer tick again
                                         ' and fill the same dialog a second time.
                                         oDialog.Stop()
                                         Control(Of TextBox)(frmTerm, "txtName").Text = "60 days"
                                         Control(Of TextBox)(frmTerm, "txtDescription").Text = "Net 60 days"
                                         ' The save's notice box is answered by oTimer, which runs
                                         ' separately from this timer.
                                         Control(Of Button)(frmTerm, "btnSave").PerformClick()
                                     Next
                                 End Sub
        Try
            SignedIn(iPort)
            ' As the main window's Payment Terms button opens it.
            Using frm As New callarel.frmPaymentTerms()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvPaymentTerms")
                ' Before anything is added, the grid holds the server's one existing term.
                Assert.Equal({"30 days"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())

                ' Started just before the click, so that it is already ticking while the new
                ' term's dialog is open.
                oDialog.Start()
                Control(Of Button)(frm, "btnNewSite").PerformClick()
                Application.DoEvents()

                Assert.Contains("Saved successfully.", lstMessages)
                ' \d allows any single-digit count of term rows in the save.
                Assert.Matches("PaymentTermsSave dsChanges=DataSet\[tblPaymentTerm\(\d\)\]", oLog.ToString())
                ' The list is read again and shows the new term.
                Assert.Contains("60 days", dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
                frm.Close()
            End Using
        Finally
            oDialog.Dispose()
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the B2B sale's financial detail link opens it for a line that is not connectable: the
    ''' price typed (ex VAT) goes onto the line, whose tax and total follow the B2B channel's tax
    ''' rule (1, UK: the unrounded unit price less discount, plus their tax, times the quantity).
    ''' </summary>
    <Fact>
    Public Sub B2BFinancialDetailEdit_NewPriceRetotalsTheLineByTheChannelsTaxRule()
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' OnValidated is Protected on Control, so it is fetched through reflection in order to
        ' raise a text box's Validated event, which normally runs only when focus leaves the box.
        Dim miValidated As MethodInfo = GetType(Control).GetMethod("OnValidated", BindingFlags.Instance Or BindingFlags.NonPublic)
        Try
            ' No server is started for this test: the screen works on the tables given to its
            ' constructor, and only these session values are set.
            cSession.LogedInEmployeeID = 1
            cSession.CurrencySymbol = "£"
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID")
            cSession.ChannelList = New DataSet
            ' The B2B channel is mapped to TaxRuleID 1, the rule the retotal is expected to
            ' follow.
            Table(cSession.ChannelList, "tblChannel", "ChannelID,TaxRuleID", , "Name").Rows.Add(callarel.mCommon.SaleOrderChannel.B2B, 1, "B2B")
            Dim dsSale As New DataSet
            ' After the four integer columns come SellingPrice, DiscountAmount, CostPrice,
            ' TaxRate, TotalTax, Total, RestockingFee and UnitCashBackRedemptionDiscount, in the
            ' same order as the values below.
            Dim dtDetail As DataTable = Table(dsSale, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity", "SellingPrice,DiscountAmount,CostPrice,TaxRate,TotalTax,Total,RestockingFee,UnitCashBackRedemptionDiscount")
            dtDetail.Rows.Add(5, 1, 9, 2, 10D, 1D, 6D, 20D, 1.8D, 19.6D, 0D, DBNull.Value)
            Dim dtProduct As DataTable = Table(dsSale, "tblProduct", "ProductID,ProductTypeID,ProductCategoryID", "TotalTax", "Name")
            dtProduct.Rows.Add(9, 1, 1, 20D, "Headset")
            Dim dtComponent As DataTable = Table(dsSale, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,MainConnectionID,ConnectionDefinitionID,SaleOrderDetailID,ProductID", "Cost,CashBack,Price")
            ' A bare Form given the name frmSaleB2B is set as the owner, instead of building the
            ' sale screen; Using disposes it after the edit screen.
            Using oOwner As New Form With {.Name = "frmSaleB2B"}
                ' dtDetail, dtComponent and dtProduct are passed in as objects, so the screen
                ' edits these rows in place and the results are read straight from dtDetail.
                Using frm As New callarel.frmB2BFinancialDetailEdit(Nothing, 1, 1, dtDetail, Nothing, dtComponent, Nothing, 0, 0, 5, dtProduct, True, False, False)
                    frm.CalritroOwner = oOwner
                    frm.StartPosition = FormStartPosition.CenterScreen
                    frm.Show()
                    Application.DoEvents()
                    Dim txtPrice As TextBox = Control(Of TextBox)(frm, "txtPrice")
                    ' The price box opens on the line's current SellingPrice of 10.
                    Assert.Equal(10D, CDec(txtPrice.Text))
                    txtPrice.Text = "12.34"
                    ' Raising Validated is what makes the screen take up the typed price, since
                    ' setting Text alone never moves the focus out of the box.
                    miValidated.Invoke(txtPrice, {EventArgs.Empty})
                    Control(Of Button)(frm, "btnOK").PerformClick()
                    Application.DoEvents()

                    ' Any refusal from the screen would show up here as a recorded message.
                    Assert.Empty(lstMessages)
                    Assert.Equal(DialogResult.OK, frm.DialogResult)
                    Dim drLine As DataRow = dtDetail.Rows(0)
                    ' SellingPrice holds the ex-VAT figure exactly as typed.
                    Assert.Equal(12.34D, CDec(drLine("SellingPrice")))
                    ' Tax 12.34 x 20% less 1 x 20% = 2.268; total (12.34 - 1 + 2.268) x 2, unrounded
                    ' (the Melbourne rule would give 2.27 and 27.22).
                    Assert.Equal(2.268D, CDec(drLine("TotalTax")))
                    Assert.Equal(27.216D, CDec(drLine("Total")))
                End Using
            End Using
        Finally
            oTimer.Dispose()
            cSession.EmployeeFunction = Nothing
            cSession.ChannelList = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The same line with VAT unticked: an ex-VAT price that equals the line's with-VAT price (10
    ''' at 20% is 12) is still taken, and the line is retotalled on it.
    ''' </summary>
    <Fact>
    Public Sub B2BFinancialDetailEdit_AnExVatPriceEqualToTheWithVatPriceIsTaken()
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim miValidated As MethodInfo = GetType(Control).GetMethod("OnValidated", BindingFlags.Instance Or BindingFlags.NonPublic)
        Try
            cSession.LogedInEmployeeID = 1
            cSession.CurrencySymbol = "£"
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID")
            cSession.ChannelList = New DataSet
            Table(cSession.ChannelList, "tblChannel", "ChannelID,TaxRuleID", , "Name").Rows.Add(callarel.mCommon.SaleOrderChannel.B2B, 1, "B2B")
            Dim dsSale As New DataSet
            Dim dtDetail As DataTable = Table(dsSale, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity", "SellingPrice,DiscountAmount,CostPrice,TaxRate,TotalTax,Total,RestockingFee,UnitCashBackRedemptionDiscount")
            dtDetail.Rows.Add(5, 1, 9, 2, 10D, 1D, 6D, 20D, 1.8D, 19.6D, 0D, DBNull.Value)
            Dim dtProduct As DataTable = Table(dsSale, "tblProduct", "ProductID,ProductTypeID,ProductCategoryID", "TotalTax", "Name")
            dtProduct.Rows.Add(9, 1, 1, 20D, "Headset")
            Dim dtComponent As DataTable = Table(dsSale, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,MainConnectionID,ConnectionDefinitionID,SaleOrderDetailID,ProductID", "Cost,CashBack,Price")
            Using oOwner As New Form With {.Name = "frmSaleB2B"}
                Using frm As New callarel.frmB2BFinancialDetailEdit(Nothing, 1, 1, dtDetail, Nothing, dtComponent, Nothing, 0, 0, 5, dtProduct, True, False, False)
                    frm.CalritroOwner = oOwner
                    frm.StartPosition = FormStartPosition.CenterScreen
                    frm.Show()
                    Application.DoEvents()
                    Dim txtPrice As TextBox = Control(Of TextBox)(frm, "txtPrice")
                    ' 12 is also what the line's price of 10 comes to with 20% tax added.
                    txtPrice.Text = "12"
                    miValidated.Invoke(txtPrice, {EventArgs.Empty})
                    Control(Of Button)(frm, "btnOK").PerformClick()
                    Application.DoEvents()

                    ' No box: the screen did not treat 12 as the with-VAT figure and refuse it.
                    Assert.Empty(lstMessages)
                    Dim drLine As DataRow = dtDetail.Rows(0)
                    Assert.Equal(12D, CDec(drLine("SellingPrice")))
                    ' Tax 12 x 20% less 1 x 20% = 2.2; total (12 - 1 + 2.2) x 2.
                    Assert.Equal(26.4D, CDec(drLine("Total")))
                End Using
            End Using
        Finally
            oTimer.Dispose()
            cSession.EmployeeFunction = Nothing
            cSession.ChannelList = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' A connectable line (on connection 7, whose table is not loaded), opened by a user without
    ''' right 1140 (cash back): the screen opens on its figures without an error.
    ''' </summary>
    <Fact>
    Public Sub B2BFinancialDetailEdit_AConnectableLineWithoutItsConnectionOpensWithoutAnError()
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            cSession.LogedInEmployeeID = 1
            cSession.CurrencySymbol = "£"
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID")
            cSession.ChannelList = New DataSet
            Table(cSession.ChannelList, "tblChannel", "ChannelID,TaxRuleID", , "Name").Rows.Add(callarel.mCommon.SaleOrderChannel.B2B, 1, "B2B")
            Dim dsSale As New DataSet
            Dim dtDetail As DataTable = Table(dsSale, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity", "SellingPrice,DiscountAmount,CostPrice,TaxRate,TotalTax,Total,RestockingFee,UnitCashBackRedemptionDiscount")
            dtDetail.Rows.Add(5, 1, 9, 2, 10D, 1D, 6D, 20D, 1.8D, 19.6D, 0D, DBNull.Value)
            Dim dtProduct As DataTable = Table(dsSale, "tblProduct", "ProductID,ProductTypeID,ProductCategoryID", "TotalTax", "Name")
            dtProduct.Rows.Add(9, 1, 1, 20D, "Headset")
            ' This component table has an extra CommissionProviderID column, so the row below
            ' carries seven integers before Cost, CashBack and Price.
            Dim dtComponent As DataTable = Table(dsSale, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,MainConnectionID,ConnectionDefinitionID,SaleOrderDetailID,ProductID,CommissionProviderID", "Cost,CashBack,Price")
            dtComponent.Rows.Add(1, 7, 0, 0, 5, 9, 3, 6D, 0D, 10D)
            Using oOwner As New Form With {.Name = "frmSaleB2B"}
                ' The same arguments as the other two edit tests, apart from the last one, which
                ' is True here.
                Using frm As New callarel.frmB2BFinancialDetailEdit(Nothing, 1, 1, dtDetail, Nothing, dtComponent, Nothing, 0, 0, 5, dtProduct, True, False, True)
                    frm.CalritroOwner = oOwner
                    frm.StartPosition = FormStartPosition.CenterScreen
                    frm.Show()
                    Application.DoEvents()
                    ' The price box still shows the line's own selling price of 10, and loading
                    ' raised no error box.
                    Assert.Equal(10D, CDec(Control(Of TextBox)(frm, "txtPrice").Text))
                    Assert.Empty(lstMessages)
                End Using
            End Using
        Finally
            oTimer.Dispose()
            cSession.EmployeeFunction = Nothing
            cSession.ChannelList = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' As the customer history's Sales link opens it (New(customer, All)): a search of the
    ''' customer's orders sends the customer, its note and the all-channels choice, and lists the
    ''' found orders with how many were found and shown.
    ''' </summary>
    <Fact>
    Public Sub SaleSearchForChannels_CustomerSearchSendsTheCustomerAndListsItsOrders()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSalesOrderStatus", "SaleOrderStatusID", , "Name").Rows.Add(3, "Completed")
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
        Table(dsServer, "tblEmployee", "EmployeeID", , "FullName").Rows.Add(1, "Admin User")
        ' The search results: two orders of the same customer, on channels 1 and 3, with the
        ' display texts the grid shows.
        Dim tblSearch As DataTable = Table(dsServer, "tblSaleOrderSearch", "SaleOrderID,SaleOrderStatusID,SaleOrderTypeID,ChannelID", "SaleAmount", "SaleOrderRef,CustomerName,OrderStatus,Channel,UserName,InvoiceReference")
        tblSearch.Rows.Add(11, 3, 1, 1, 99.5D, "SO-11", "Jones", "Completed", "Retail", "Admin User", "INV-11")
        tblSearch.Rows.Add(12, 3, 1, 3, 40D, "SO-12", "Jones", "Completed", "B2B", "Admin User", "INV-12")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.ChannelList = New DataSet
            ' Only channel 1 is in the session's list; the second order's channel 3 is not, yet
            ' both orders are expected in the grid.
            Table(cSession.ChannelList, "tblChannel", "ChannelID", , "Name").Rows.Add(1, "Retail")
            Using frm As New callarel.frmSaleSearchForChannels(7, callarel.mCommon.SaleOrderChannel.All)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.True(Control(Of Panel)(frm, "pnlCustomer").Visible)
                ' The note typed here is sent as Note=delivery.
                Control(Of TextBox)(frm, "txtCustomerNote").Text = "delivery"
                Control(Of Button)(frm, "btnSearchForCustomer").PerformClick()
                Application.DoEvents()

                ' With the All choice and no site or status picked, SiteID, OrderStatusID and
                ' ChannelID all go as 0. The failure text carries the log and any boxes, to show
                ' why no call matched.
                Assert.True(Text.RegularExpressions.Regex.IsMatch(oLog.ToString(), "SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag CustomerID=7 SiteID=0 OrderStatusID=0 .* ChannelID=0 Note=delivery LoginUser=1 bShowAll=False "), oLog.ToString() & " / " & String.Join(" | ", lstMessages))
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvDetails")
                Assert.Equal({"SO-11", "SO-12"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("SaleOrderRef").Value)).ToArray())
                ' StartsWith leaves room for any text the label adds after the two counts.
                Assert.StartsWith("2 sale order(s) found, 2 sale order(s) displayed", Control(Of Label)(frm, "lblSearchResults").Text)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            cSession.ChannelList = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>From an invoice (its sale order search): the customer's orders sorted by reference, newest first; the one picked goes to the invoice.</summary>
    <Fact>
    Public Sub SaleSearchForChannels_TheInvoiceTakesTheOrderPickedInTheSortedGrid()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSalesOrderStatus", "SaleOrderStatusID", , "Name").Rows.Add(3, "Completed")
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
        Table(dsServer, "tblEmployee", "EmployeeID", , "FullName").Rows.Add(1, "Admin User")
        Dim tblSearch As DataTable = Table(dsServer, "tblSaleOrderSearch", "SaleOrderID,SaleOrderStatusID,SaleOrderTypeID,ChannelID", "SaleAmount", "SaleOrderRef,CustomerName,OrderStatus,Channel,UserName,InvoiceReference")
        tblSearch.Rows.Add(11, 3, 1, 1, 99.5D, "SO-11", "Jones", "Completed", "Retail", "Admin User", "INV-11")
        tblSearch.Rows.Add(12, 3, 1, 3, 40D, "SO-12", "Jones", "Completed", "B2B", "Admin User", "INV-12")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.ChannelList = New DataSet
            Table(cSession.ChannelList, "tblChannel", "ChannelID", , "Name").Rows.Add(1, "Retail")
            ' The invoice form is the owner the picked order goes back to; both forms are disposed
            ' when the Using block ends.
            Using oInvoice As New callarel.frmInvoice(), frm As New callarel.frmSaleSearchForChannels(7, callarel.mCommon.SaleOrderChannel.All)
                frm.CalritroOwner = oInvoice
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of Button)(frm, "btnSearchForCustomer").PerformClick()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvDetails")
                ' Sorting by reference in descending order puts SO-12 in grid row 0, while the
                ' underlying table still has SO-11 first, so the pick must follow the grid's row
                ' and not the table's row index.
                dgv.Sort(dgv.Columns("SaleOrderRef"), System.ComponentModel.ListSortDirection.Descending)
                ' Making row 0 the current cell is how the order to select is marked.
                dgv.CurrentCell = dgv.Rows(0).Cells("SaleOrderRef")
                Control(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                ' The invoice's lnkSaleOrderRef is looked up as a TextBox and receives the picked
                ' reference.
                Assert.Equal("SO-12", Control(Of TextBox)(oInvoice, "lnkSaleOrderRef").Text)
            End Using
        Finally
            oTimer.Dispose()
            cSession.ChannelList = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the dealer search's New button opens it: a new dealer whose details are all given but
    ''' its address is refused with that one message, and nothing goes to the server.
    ''' </summary>
    <Fact>
    Public Sub Dealer_ANewDealerWithoutAnAddressIsRefused()
        Dim dsServer As New DataSet("Server")
        ' Send method and file format lists, with one entry each.
        Table(dsServer, "tblSendMethod", "SendMethodID", , "Name").Rows.Add(1, "E-mail")
        Table(dsServer, "tblFileFormat", "FileFormatID", , "Name").Rows.Add(1, "CSV")
        Table(dsServer, "tblEmployee", "EmployeeID,CustomerDataAccessMethodID,DealerCategoryID", , "FullName").Rows.Add(1, 1, 0, "Admin User")
        ' The reference data of the utility service: a currency (44) and a self-bill policy (109).
        Dim tblReference As DataTable = Table(dsServer, "tblReferenceData", "ID,DataType", , "Name")
        ' The key set by Table is removed, so the table puts no uniqueness rule on ID.
        tblReference.PrimaryKey = Nothing
        tblReference.Rows.Add(1, 44, "GBP")
        tblReference.Rows.Add(2, 109, "Monthly")
        Table(dsServer, "tblDealerNetwork", "DealerNetworkID,CustomerID,NetworkID,AcceleratorID,ConnectionTypeID", , "NetworkDealerCode")
        Table(dsServer, "tblAddress", "AddressID,OwnerID,CountryID,PremisesTypeID", "bActive", "AddressLine1,AddressLine4,City,PostCode")
        ' The send address list starts with a blank row.
        Table(dsServer, "tblDealerEmail", "ContactCommunicationID", , "CommunicationData").PrimaryKey = Nothing
        ' A blank row means a DBNull ContactCommunicationID. A key column refuses DBNull, so the
        ' key was removed in the line above, and only then can nulls be allowed.
        dsServer.Tables("tblDealerEmail").Columns(0).AllowDBNull = True
        Table(dsServer, "tblCustomerType", "CustomerTypeID", , "Name")
        Table(dsServer, "tblCustomerContact", "ContactID,CustomerID,TitleID", , "FirstName,LastName")
        ' Left without a key as well, so no uniqueness rule applies to its IDs.
        Table(dsServer, "tblContactCommunication", "ContactCommunicationID,OwnerID,CommunicationTypeID", , "CommunicationData").PrimaryKey = Nothing
        Table(dsServer, "tblCustomerBankAccount", "CustomerBankAccountID,CustomerID", , "AccountName,AccountNumber,SortCode")
        Table(dsServer, "tblProof", "ProofID,ProofTypeID,ProofCategoryID", , "Name,Description")
        Table(dsServer, "tblProofCustomer", "ProofCustomerID,ProofID,CustomerID")
        ' The signed-in user holds each right the screen asks the server about.
        Table(dsServer, "tblEmployeeAccess", "EmployeeID").Columns.Add("AccessPermited", GetType(Boolean))
        dsServer.Tables("tblEmployeeAccess").Rows.Add(1, True)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.EmployeeFunction = New DataSet
            Dim tblRights As DataTable = Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID")
            ' Rights rows are (FunctionID, bIsOverride); both rows below are plain grants, not
            ' overrides.
            tblRights.Columns.Add("bIsOverride", GetType(Boolean))
            ' May view (275) and edit (128) dealers.
            tblRights.Rows.Add(275, False)
            tblRights.Rows.Add(128, False)
            ' The countries the main window keeps for the session.
            cSession.CountryList = New DataSet
            Table(cSession.CountryList, "tblCountry", "CountryID", , "Name").Columns.Add("bPostcodeNotMandatory", GetType(Boolean))
            ' A postcode is required for this country, since bPostcodeNotMandatory is False; the
            ' test types one, so the address is the only gap left.
            cSession.CountryList.Tables("tblCountry").Rows.Add(1, "United Kingdom", False)
            cSession.CompanyData = New DataSet
            ' An empty company table; Finally sets CompanyData back to Nothing.
            Table(cSession.CompanyData, "tblCompany", "CompanyID")
            ' The search form is created only so that it can be set as the dealer form's owner on
            ' the next line.
            Using frmSearch As New callarel.frmDealerSearch(), frm As New callarel.frmDealer(0, True)
                frm.SalestarOwner = frmSearch
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' Nothing may pop up while the screen loads; if something does, the joined
                ' messages become the failure text.
                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))

                ' Everything a dealer needs but its street.
                Control(Of TextBox)(frm, "txtReference").Text = "DL-100"
                Control(Of TextBox)(frm, "txtAlternateRef").Text = "ALT-100"
                Control(Of TextBox)(frm, "txtOrganisationName").Text = "Phones Direct"
                Control(Of TextBox)(frm, "txtFirstName").Text = "Ann"
                Control(Of TextBox)(frm, "txtLastName").Text = "Smith"
                Control(Of TextBox)(frm, "txtPostCode").Text = "AB1 2CD"
                Control(Of TextBox)(frm, "txtCity").Text = "Leeds"
                Control(Of RadioButton)(frm, "RdoNormalDealer").Checked = True
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()

                ' Exactly one message, about the address, since every other required field was
                ' given.
                Assert.Equal({"Please enter Address."}, lstMessages.ToArray())
                ' No logged call name contains "Save", which covers whatever save method the
                ' screen would use.
                Assert.DoesNotContain("Save", oLog.ToString())
                ' The screen stays open, so the missing address can still be added.
                Assert.True(frm.Visible)
                lstMessages.Clear()
            End Using
        Finally
            oTimer.Dispose()
            cSession.EmployeeFunction = Nothing
            cSession.CountryList = Nothing
            cSession.CompanyData = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Dealer Payments button opens it: the dealers owed up to the cut-off
    ''' date are listed, and posting the ticked ones with bank details sends one refund payment
    ''' each (the amount owed, negative, on the dealer ledger) and hands the batch of dealers and
    ''' payments to the server to allocate against their invoices; the remittance advice previews
    ''' the payment ticked in the BACS list.
    ''' </summary>
    <Fact>
    Public Sub DealerPayments_PostingPaysTheTickedDealersAllocatesTheBatchAndShowsTheRemittanceAdvice()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblCompany", "CompanyID")
        ' ToBePaid and CurAccBal are the money columns; the strings after them are the payee, bank
        ' and address details that the payment and the advice read.
        Dim tblOwed As DataTable = Table(dsServer, "tblDealersToBePaid", "DealerID", "ToBePaid,CurAccBal", "Dealer,CustomerReference,AccountNumber,BBMNumber,BankSortCode,ExternalReference,AddressLine1,AddressLine2,AddressLine3,AddressLine4,CustomerFullAddress,State,Country,City,PostCode,AccountCode")
        ' Three Boolean flags are added after the string columns; Selected is the tick and
        ' BankDtlExsist (spelt as the column is) says bank details are held.
        For Each sFlag As String In {"Selected", "BankDtlExsist", "bonstop"}
            tblOwed.Columns.Add(sFlag, GetType(Boolean))
        Next
        tblOwed.Columns.Add("LastAccountStatementPrintDate", GetType(Date))
        ' Three dealers: 4 is owed 150 and 9 is owed 80.5, both with bank details, and 12 is owed
        ' 40 without any.
        For Each oDealer In {New With {.ID = 4, .Name = "Phones Direct", .Owed = 150D, .Bank = True}, New With {.ID = 9, .Name = "Mobile World", .Owed = 80.5D, .Bank = True}, New With {.ID = 12, .Name = "Cell Shop", .Owed = 40D, .Bank = False}}
            Dim dr As DataRow = tblOwed.NewRow()
            dr("DealerID") = oDealer.ID
            dr("Dealer") = oDealer.Name
            dr("ToBePaid") = oDealer.Owed
            ' The account balance is stored as the negative of what is owed, for example -150 for
            ' dealer 4.
            dr("CurAccBal") = -oDealer.Owed
            dr("CustomerReference") = "D" & oDealer.ID
            dr("Selected") = False
            dr("BankDtlExsist") = oDealer.Bank
            dr("bonstop") = False
            tblOwed.Rows.Add(dr)
        Next
        Dim tblPayment As DataTable = Table(dsServer, "tblPayment", "PaymentID,SiteID,WorkstationID,ShiftID,EmployeeID,IsRefund,PaymentMethodID,CurrencyID,CustomerID,CreatedEmployeeID,PaymentTypeID,PaymentLedgerTypeID", "Amount,TotalAmountAllocated", "Reference,ExternalReference,Comment")
        tblPayment.Columns.Add("PaymentDate", GetType(Date))
        ' New payments all go with PaymentID -1.
        tblPayment.PrimaryKey = Nothing
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Answered Yes, because posting first asks for a confirmation.
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmDealerPayments()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' Three days before today, which the call is expected to carry as CutOffDate.
                Control(Of DateTimePicker)(frm, "dtpCutOffDate").Value = Today.AddDays(-3)
                Control(Of Button)(frm, "btnPrevDealerPayments").PerformClick()
                Application.DoEvents()
                Dim oCall As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(oLog.ToString(), "DealersToBePaidPayments CutOffDate=(.*) strDealerCode=D1")
                Assert.True(oCall.Success, oLog.ToString())
                Assert.Equal(Today.AddDays(-3), Date.Parse(oCall.Groups(1).Value).Date)
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvResults")
                Assert.Equal({"Phones Direct", "Mobile World", "Cell Shop"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Dealer").Value)).ToArray())
                ' Only dealers with bank details can be ticked.
                Assert.True(dgv.Rows(2).Cells("Selected").ReadOnly)

                ' Ticks every dealer (the one without bank details too, as the list sends it).
                For Each dr As DataRow In CType(dgv.DataSource, DataTable).Rows
                    dr("Selected") = True
                Next
                Control(Of Button)(frm, "btnPostBACSpayments").PerformClick()
                Application.DoEvents()

                ' The confirmation is the only box: nothing was refused or reported.
                Assert.Equal({"Please confirm posting BACS payments to selected dealer(s)"}, lstMessages.ToArray())
                ' tblPayment(2) means two payments for three ticked dealers, so dealer 12 was
                ' dropped before sending.
                Assert.Matches("PaymentUpdateForDealerPayments \w+=DataSet\[tblPayment\(2\)\]", oLog.ToString())
                ' The batch call gets the same two dealers and their two payments together in one
                ' dataset.
                Assert.Matches("PaymentAllocationForDealerBatch \w+=DataSet\[Dealers\(2\),tblPayment\(2\)\] ", oLog.ToString())
                ' The server holds a refund for each paid dealer, for what was owed, on the dealer
                ' ledger (the stand-in keeps each sending of the new rows), and none for the dealer
                ' without bank details.
                Dim tblPaid As DataTable = Common.oWS.PaymentList(-1, "D1").Tables("tblPayment")
                ' The expected amounts are the owed figures turned negative: 150 becomes -150, and
                ' 80.5 becomes -80.5.
                For Each oPaid In {New With {.ID = 4, .Amount = -150D}, New With {.ID = 9, .Amount = -80.5D}}
                    ' Assert.All checks every row found for the dealer, however many there are.
                    Dim arrPaid As DataRow() = tblPaid.Select("CustomerID = " & oPaid.ID)
                    Assert.NotEmpty(arrPaid)
                    Assert.All(arrPaid, Sub(r)
                                            Assert.Equal(oPaid.Amount, CDec(r("Amount")))
                                            Assert.Equal(2, CInt(r("PaymentLedgerTypeID")))
                                            Assert.Equal(1, CInt(r("IsRefund")))
                                        End Sub)
                Next
                ' Dealer 12 has no payment on the server at all.
                Assert.Empty(tblPaid.Select("CustomerID = 12"))
                ' The BACS list shows the two payments.
                Dim dgvBACS As DataGridView = Control(Of DataGridView)(frm, "dgvBACSpayments")
                ' The BACS grid also keeps a placeholder for a new row, which is skipped.
                Assert.Equal({"Phones Direct", "Mobile World"}, dgvBACS.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Dealer").Value)).ToArray())

                ' The remittance advice (rptRemmitenceAdvice) of the payment ticked in the BACS
                ' list, with the company's logo part (the company the main window keeps).
                cSession.CompanyData = New DataSet
                Table(cSession.CompanyData, "tblCompany", "CompanyID", , "Name").Rows.Add(1, "Calritro Phones")
                ' Row 1 of the BACS list is dealer 9's payment; it is the only one ticked, so the
                ' advice should cover it alone.
                dgvBACS.Rows(1).Cells("Selected").Value = True
                Dim sAdvice As String = Nothing
                ' Like AnswerMessages, this timer ticks while the report viewer is open. It stops
                ' itself first, keeps the text of crvReport's first child control, which holds the
                ' rendered report, and closes the viewer so that the click can return.
                Dim oViewer As New Timer With {.Interval = 150}
                AddHandler oViewer.Tick, Sub()
                                             For Each frmView As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is callarel.frmReportViewer AndAlso f.Visible).ToList()
                                                 oViewer.Stop()
                                                 sAdvice = Control(Of Control)(frmView, "crvReport").Controls(0).Text
                                                 frmView.Close()
                                             Next
                                         End Sub
                oViewer.Start()
                Control(Of Button)(frm, "Button5").PerformClick()
                Application.DoEvents()
                oViewer.Dispose()
                ' Still only the confirmation from posting: the preview raised no box of its own.
                Assert.Equal({"Please confirm posting BACS payments to selected dealer(s)"}, lstMessages.ToArray())
                Assert.NotNull(sAdvice)
                Assert.StartsWith("rptRemmitenceAdvice", sAdvice)
                Assert.Contains("Currency: £", sAdvice)
                ' The advice text has a line that starts with dealer ID 9 and its name and carries
                ' the amount 80.5 further along, with fields separated by two spaces.
                Assert.Matches("\n9  Mobile World  .*  80\.5  ", sAdvice)
                ' Dealer 4's payment was not ticked in the BACS list, so that dealer's name must
                ' not appear.
                Assert.DoesNotContain("Phones Direct", sAdvice)
                Assert.Contains("Calritro Phones", sAdvice)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            cSession.CompanyData = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Self Bill Auto Settle button opens it: the dealers with self-bills
    ''' outstanding at the cut-off are listed; settling the ticked one asks for the allocation
    ''' date, sends that dealer with the cut-off (to the end of its day) and the date to the
    ''' server, and opens the dealer payments for it.
    ''' </summary>
    <Fact>
    Public Sub SelfBillAutoSettle_SettlesTheTickedDealerAtTheChosenAllocationDate()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblCompany", "CompanyID")
        ' SelectDealer is an integer tick, 0 or 1, beside CustomerID; the two decimals are the
        ' self-bill and invoice amounts still outstanding.
        Dim tblList As DataTable = Table(dsServer, "tblSelfBillList", "CustomerID,SelectDealer", "SelfBillOutstandingAmount,InvoiceOutstandingAmount", "DealerCode,DealerName")
        tblList.Columns.Add("bOnStop", GetType(Boolean))
        tblList.Columns.Add("LastAccountStatementPrintDate", GetType(Date))
        ' The server sends it for its auto contra list.
        tblList.ExtendedProperties("Methods") = "SelfBillAutoContraList"
        ' Neither dealer starts ticked; dealer 9 also has 20 of invoices outstanding, and the
        ' print-date column is left null in both rows.
        tblList.Rows.Add(4, 0, 150D, 0D, "D4", "Phones Direct", False)
        tblList.Rows.Add(9, 0, 80.5D, 20D, "D9", "Mobile World", False)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        ' Two days back, so that it cannot be mixed up with the cut-off of yesterday in the logged
        ' call.
        Dim dtAllocation As Date = Today.AddDays(-2)
        ' Filled with the dealer IDs that the dealer payments screen is opened for.
        Dim lstPaymentsFor As New List(Of Object)
        ' Picks the allocation date in its dialog, and closes the dealer payments opened after.
        Dim oDialogs As New Timer With {.Interval = 150}
        ' One timer serves both windows and is not stopped inside the handler, because the
        ' payments screen opens only after the date dialog has closed.
        AddHandler oDialogs.Tick, Sub()
                                      For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList()
                                          If TypeOf frmOpen Is callarel.frmAllocationDate Then
                                              Control(Of DateTimePicker)(frmOpen, "dtpDate").Value = dtAllocation
                                              Control(Of Button)(frmOpen, "btnok").PerformClick()
                                          ElseIf TypeOf frmOpen Is callarel.frmDealerPayments Then
                                              ' SelectedDealers is copied before Close, because
                                              ' closing disposes the form.
                                              lstPaymentsFor.AddRange(CType(frmOpen, callarel.frmDealerPayments).SelectedDealers.ToArray())
                                              frmOpen.Close()
                                          End If
                                      Next
                                  End Sub
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmSelfBillAutoSettle()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' Yesterday at 10:00; the time part shows whether the screen widens the cut-off to
                ' the end of that day.
                Dim dtCutOff As Date = Today.AddDays(-1).AddHours(10)
                Control(Of DateTimePicker)(frm, "dtpCutOffDate").Value = dtCutOff
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Matches("SelfBillAutoContraList strDealerCode=D1 DealerId=0 CutOffDate=", oLog.ToString())
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvResults")
                Assert.Equal({"Phones Direct", "Mobile World"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("DealerName").Value)).ToArray())

                ' Tick Mobile World only.
                CType(dgv.Rows(1).DataBoundItem, DataRowView)("SelectDealer") = 1
                oDialogs.Start()
                Control(Of Button)(frm, "btnFineshSend").PerformClick()
                Application.DoEvents()

                ' Only the confirmation appeared, and it was answered Yes.
                Assert.Equal({"Are you sure to continue with this process?"}, lstMessages.ToArray())
                ' tblSelfBillList(1): of the two dealers listed, only the ticked row is sent.
                Dim oCall As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(oLog.ToString(), "SelfBillAutoSettle strDealerCode=D1 Dealer=DataSet\[tblSelfBillList\(1\)\] SiteID=1 EmpID=1 CutOffDate=(.*) AllocationDate=(.*)")
                Assert.True(oCall.Success, oLog.ToString())
                ' The whole cut-off day, and the chosen allocation day.
                Assert.Equal(dtCutOff.Date.AddDays(1).AddSeconds(-1), Date.Parse(oCall.Groups(1).Value))
                Assert.Equal(dtAllocation, Date.Parse(oCall.Groups(2).Value).Date)
                ' The server got Mobile World as the dealer to settle.
                Dim tblHeld As DataTable = Common.oWS.SelfBillAutoContraList("D1", 0, dtCutOff).Tables("tblSelfBillList")
                Assert.Equal({9}, tblHeld.Select("SelectDealer = 1").Select(Function(r) CInt(r("CustomerID"))).ToArray())
                ' The dealer payments open for it, and the list is cleared.
                Assert.Equal({CObj(9)}, lstPaymentsFor.ToArray())
                ' The grid is left empty after settling.
                Assert.Equal(0, dgv.Rows.Count)
                frm.Close()
            End Using
        Finally
            oDialogs.Dispose()
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' Self Bill Auto Settle: Print Statement with the first dealer (never sent a statement) the
    ''' current row asks for the statement of the ticked dealer, with no error.
    ''' </summary>
    <Fact>
    Public Sub SelfBillAutoSettle_PrintStatementAsksForTheTickedDealersStatement()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblCompany", "CompanyID")
        Dim tblList As DataTable = Table(dsServer, "tblSelfBillList", "CustomerID,SelectDealer", "SelfBillOutstandingAmount,InvoiceOutstandingAmount", "DealerCode,DealerName")
        tblList.Columns.Add("bOnStop", GetType(Boolean))
        tblList.Columns.Add("LastAccountStatementPrintDate", GetType(Date))
        tblList.ExtendedProperties("Methods") = "SelfBillAutoContraList"
        tblList.Rows.Add(4, 0, 150D, 0D, "D4", "Phones Direct", False)
        ' Only dealer 9 has a LastAccountStatementPrintDate, thirty days back; dealer 4's stays
        ' null.
        tblList.Rows.Add(9, 0, 80.5D, 20D, "D9", "Mobile World", False, Today.AddDays(-30))
        ' No account rows: the call is still expected, even though it returns nothing to print.
        Table(dsServer, "tblCustomerAccountDetail", "CustomerID,PaymentTypeID").ExtendedProperties("Methods") = "CustomerAccountDetailSelect"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmSelfBillAutoSettle()
                frm.Show()
                Application.DoEvents()
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                ' Dealer 9, in row 1, is ticked, while row 0, the dealer with no print date, stays
                ' the current row.
                CType(Control(Of DataGridView)(frm, "dgvResults").Rows(1).DataBoundItem, DataRowView)("SelectDealer") = 1
                ' The button the screen keeps hidden, clicked.
                GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Control(Of Button)(frm, "btnPrintStatment"), {EventArgs.Empty})
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' CustomerID=9 shows the statement was asked for the ticked dealer, not for dealer
                ' 4 in the current row.
                Assert.Contains("CustomerAccountDetailSelect CustomerID=9 ", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the customer history opens it for a card payment: the payment's history from the
    ''' server is listed, the card number shows masked to its last five digits, and with setting
    ''' 106 and right 1117 the full number can be shown, which the server logs for the customer.
    ''' </summary>
    <Fact>
    Public Sub AccountHistory_ShowsTheMaskedCardAndLogsTheFullView()
        Dim dsServer As New DataSet("Server")
        ' The history text is kept in a column named literally "string".
        Dim tblHistory As DataTable = Table(dsServer, "tblHistory", "HistoryID", , "string")
        tblHistory.Rows.Add(1, "Payment PAY-7 taken by card")
        tblHistory.Rows.Add(2, "Allocated to INV-3")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' Setting 106: card numbers are kept; the user may see them in full (1117).
            cSession.SystemSettings.Tables("tblSystemSetting").Rows.Add(106, "True")
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID").Rows.Add(1117)
            ' A transaction row built apart from the server; Rows.Add returns the row it created,
            ' which becomes the form's SelectedRow.
            Dim drPayment As DataRow = Table(New DataSet, "tblCustomerTransaction", "PaymentID", , "PaymentType,Reference,Details,CardNumber,DetailsRef").Rows.Add(7, "Customer Payment", "PAY-7", "Visa", "4111111111111111", "")
            Using oHistory As New Form, frmHistory As New callarel.frmAccountHistory
                ' The history is fetched with the service call itself and handed to the form; the
                ' 7 matches drPayment's PaymentID.
                Dim ds As DataSet = Common.oWS.ShowHistory(7, 2, cSession.DealerCode)
                frmHistory.SalestarOwner = oHistory
                ' Customer 12 is the ID the access log is later expected to record.
                frmHistory.intCustomerID = 12
                frmHistory.StartPosition = FormStartPosition.CenterScreen
                frmHistory.History = ds
                frmHistory.SelectedRow = drPayment
                frmHistory.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Dim dgv As DataGridView = Control(Of DataGridView)(frmHistory, "dgvHistory")
                Assert.Equal({"Payment PAY-7 taken by card", "Allocated to INV-3"}, dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
                ' The 16-digit number shows as 11 asterisks followed by its last five digits,
                ' 11111.
                Assert.Equal({"Customer Payment", "PAY-7", "Visa", "***********11111"}, {"lblTransactionType", "lblTransactionref", "lblTRmethod", "lblPaymentRef"}.Select(Function(s) Control(Of Label)(frmHistory, s).Text).ToArray())
                Dim btnView As Button = Control(Of Button)(frmHistory, "btnViewFullRef")
                ' Shown because setting 106 is True and the user holds right 1117.
                Assert.True(btnView.Visible)

                btnView.PerformClick()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Assert.Equal("4111111111111111", Control(Of Label)(frmHistory, "lblPaymentRef").Text)
                ' \w+= skips each parameter name. The values are -1, customer 12, any non-space
                ' value, the screen's name, employee 1 and dealer code D1.
                Assert.Matches("SaveCardNumberAccessLog \w+=-1 \w+=12 \w+=\S+ \w+=Account History \w+=1 \w+=D1", oLog.ToString())
                frmHistory.Close()
            End Using
        Finally
            oTimer.Dispose()
            cSession.EmployeeFunction = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A customer transaction that has no reference: the history shows its type, and the
    ''' reference is left empty.
    ''' </summary>
    <Fact>
    Public Sub AccountHistory_ATransactionWithNoReferenceShowsItsType()
        ' The Reference is DBNull and the other texts are empty.
        Dim drPayment As DataRow = Table(New DataSet, "tblCustomerTransaction", "PaymentID", , "PaymentType,Reference,Details,CardNumber,DetailsRef").Rows.Add(8, "Customer Payment", DBNull.Value, "", "", "")
        Using frmHistory As New callarel.frmAccountHistory
            ' The form is never shown: setting SelectedRow fills the labels by itself.
            frmHistory.SelectedRow = drPayment
            Assert.Equal({"Customer Payment", ""}, {"lblTransactionType", "lblTransactionref"}.Select(Function(s) Control(Of Label)(frmHistory, s).Text).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' As the main window's Currency button opens it: the currencies are listed with their bank
    ''' codes; a new one without its symbol is refused, and with it saved to the server and shown.
    ''' </summary>
    <Fact>
    Public Sub CurrencySetup_ANewCurrencyNeedsItsSymbolAndIsSaved()
        Dim dsServer As New DataSet("Server")
        Dim tblCurrency As DataTable = Table(dsServer, "tblCurrency", "CurrencyID,SLBankAccountCodeID,PLBankAccountCodeID", , "Name,Symbol,Description,ISOCurrencyCode")
        tblCurrency.Columns.Add("bBaseCurrency", GetType(Boolean))
        ' New rows added without an ID take -1, -2 and so on, so they cannot clash with the
        ' existing ID 1 under the key.
        tblCurrency.Columns("CurrencyID").AutoIncrement = True
        tblCurrency.Columns("CurrencyID").AutoIncrementSeed = -1
        tblCurrency.Columns("CurrencyID").AutoIncrementStep = -1
        ' The Pound row: sales-ledger bank code 3, purchase-ledger code DBNull, marked as the base
        ' currency.
        tblCurrency.Rows.Add(1, 3, DBNull.Value, "Pound", "£", "Sterling", "GBP", True)
        For Each sCodes As String In {"tblSLBankCode", "tblPLBankCode"}
            Dim tblCodes As DataTable = Table(dsServer, sCodes, "AccountCodeID", , "AccountCode")
            ' Both code tables are tagged as returned by CurrencyLookUpList.
            tblCodes.ExtendedProperties("Methods") = "CurrencyLookUpList"
            tblCodes.Rows.Add(3, "1200 Bank")
            tblCodes.Rows.Add(4, "1210 Euro bank")
        Next
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCurrencySetup
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.WindowState = FormWindowState.Normal
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvCurrency")
                Assert.Equal("Pound", CStr(dgv.Rows(0).Cells(0).Value))
                ' The unset purchase ledger bank code is shown as the not defined entry (0).
                Assert.Equal({3, 0}, {CInt(dgv.Rows(0).Cells(4).Value), CInt(dgv.Rows(0).Cells(5).Value)})
                ' The purchase-ledger column's combo list is a DataView whose AccountCode texts
                ' include the not-defined entry.
                Assert.Contains("<<Not Defined>>", CType(CType(dgv.Columns(5), DataGridViewComboBoxColumn).DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CStr(r("AccountCode"))))

                ' A new currency typed in the grid's new row, without its symbol.
                Dim drNew As DataRow = frm.mdsCurrency.Tables("tblCurrency").NewRow()
                drNew("Name") = "Euro"
                drNew("ISOCurrencyCode") = "EUR"
                drNew("SLBankAccountCodeID") = 4
                ' 0 picks the not-defined purchase-ledger code.
                drNew("PLBankAccountCodeID") = 0
                frm.mdsCurrency.Tables("tblCurrency").Rows.Add(drNew)
                ' DoEvents lets the grid take up the added row before Save is pressed.
                Application.DoEvents()
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Symbol cannot be blank."}, lstMessages.ToArray())
                ' No CurrencySave call was logged, so the refusal came before any call to the
                ' server.
                Assert.DoesNotContain("CurrencySave", oLog.ToString())

                lstMessages.Clear()
                ' The same row is completed and then saved again.
                drNew("Symbol") = "€"
                Application.DoEvents()
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
                Assert.Matches("CurrencySave dsChanges=DataSet\[tblCurrency\(\d\)\] strDealerCode=D1", oLog.ToString())
                ' Read back from the server, the Euro row must carry what was typed in.
                Dim drSaved As DataRow = Common.oWS.CurrencyList("D1").Tables("tblCurrency").Select("Name = 'Euro'")(0)
                Assert.Equal({"€", "EUR"}, {CStr(drSaved("Symbol")), CStr(drSaved("ISOCurrencyCode"))})
                Assert.Equal(4, CInt(drSaved("SLBankAccountCodeID")))
                ' The list is read again and shows it.
                Assert.Contains("Euro", dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the dealer screen's account link opens it: the dealer's unallocated entries are listed
    ''' with credits (payments) as negative amounts; the ticked invoice and payment are allocated
    ''' at the date chosen, and go to the server with the payment's amount as the account gives it.
    ''' </summary>
    <Fact>
    Public Sub CustomerAccount_AllocatesTheTickedPaymentToTheTickedInvoice()
        Dim dsServer As New DataSet("Server")
        Dim tblDealer As DataTable = Table(dsServer, "tblCustomerSearch", "CustomerID", , "OrganisationName")
        ' This table answers DealerListForSale, which the test calls itself to get the Customer
        ' row for the screen.
        tblDealer.ExtendedProperties("Methods") = "DealerListForSale"
        tblDealer.Rows.Add(4, "Phones Direct")
        Dim tblAccount As DataTable = Table(dsServer, "tblCustomerAccountDetail", "RowID,PaymentTypeID,InvoiceID,PaymentID", "CreditAmount,DebitAmount,OutstandingAmount", "Reference,PaymentType")
        tblAccount.Columns.Add("Date", GetType(Date))
        tblAccount.Rows.Add(1, 1, 31, DBNull.Value, 100D, 0D, 100D, "INV-31", "Invoice", Today.AddDays(-20))
        ' The payment keeps its 60 in DebitAmount with a positive outstanding 60; the grid is
        ' expected to show it as -60.
        tblAccount.Rows.Add(2, 2, DBNull.Value, 57, 0D, 60D, 60D, "PAY-57", "Customer Payment", Today.AddDays(-5))
        tblAccount.Rows.Add(3, 1, 32, DBNull.Value, 40D, 0D, 40D, "INV-32", "Invoice", Today.AddDays(-2))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim dtAllocation As Date = Today.AddDays(-1)
        Dim oDialog As New Timer With {.Interval = 150}
        AddHandler oDialog.Tick, Sub()
                                     For Each frmDate As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is callarel.frmAllocationDate AndAlso f.Visible).ToList()
                                         oDialog.Stop()
                                         Control(Of DateTimePicker)(frmDate, "dtpDate").Value = dtAllocation
                                         Control(Of Button)(frmDate, "btnok").PerformClick()
                                     Next
                                 End Sub
        Try
            SignedIn(iPort)
            Using oDealer As New Form, frmSettle As New callarel.frmSettleStandedInvoice
                frmSettle.CalritroOwner = oDealer
                ' Set before Show, so the screen opens on dealer 4's account.
                frmSettle.FromCustomerScreen = True
                ' The dealer row comes from the server, which is why SignedIn must already have
                ' built Common.oWS.
                frmSettle.Customer = Common.oWS.DealerListForSale(4, "D1").Tables("tblCustomerSearch").Rows(0)
                frmSettle.SetCustomerAccount = 4
                frmSettle.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' On opening, only unallocated sales-ledger entries are asked for.
                Assert.Matches("CustomerAccountDetailSelect CustomerID=4 .* bOnlyUnallocated=True bOnlyPurchaseLedger=False bOnlySalesLedger=True strDealerCode=D1", oLog.ToString())
                Assert.Equal("Phones Direct", Control(Of LinkLabel)(frmSettle, "lnkCustomer").Text)
                Dim dgv As DataGridView = Control(Of DataGridView)(frmSettle, "dgvAccount")
                ' The sixth grid cell holds the amount: the payment's 60 is shown as -60, while
                ' the invoices stay positive.
                Assert.Equal({100D, -60D, 40D}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDec(r.Cells(6).Value)).ToArray())

                ' Tick the first invoice and the payment.
                dgv.Rows(0).Cells(0).Value = True
                dgv.Rows(1).Cells(0).Value = True
                ' The selected debit is the ticked invoice's 100 and the selected credit is the
                ' ticked payment's 60, both shown with the session's £ symbol.
                Assert.EndsWith("£100.00", Control(Of Label)(frmSettle, "lblSelectedDebit").Text)
                Assert.EndsWith("£60.00", Control(Of Label)(frmSettle, "lblSelectedCredit").Text)
                ' The date dialog opens from the Allocate click, so the timer must already be
                ' running at that point.
                oDialog.Start()
                Control(Of Button)(frmSettle, "btnAllocate").PerformClick()
                Application.DoEvents()

                Assert.Empty(lstMessages)
                ' tblCustomerAccountDetail(2): only the two ticked rows are sent, and the group
                ' captures nDate so it can be checked below.
                Dim oCall As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(oLog.ToString(), "PaymentAllocation dsAllocations=DataSet\[tblCustomerAccountDetail\(2\)\] SiteID=1 EmployeeID=1 CustomerID=4 .* bUnallocated=True bPerchesL=False bSalesL=True bEditPayment=False nDate=(.*) strDealerCode=D1")
                Assert.True(oCall.Success, oLog.ToString())
                Assert.Equal(dtAllocation, Date.Parse(oCall.Groups(1).Value).Date)
                ' The server holds the payment's amount as the account gives it (the stand-in keeps
                ' what is sent), not as shown.
                Dim tblHeld As DataTable = Common.oWS.CustomerAccountDetailSelect(4, Today, Today, True, False, True, "D1").Tables("tblCustomerAccountDetail")
                Assert.Equal({100D, 60D, 40D}, tblHeld.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("OutstandingAmount"))).ToArray())
                frmSettle.Close()
            End Using
        Finally
            oDialog.Dispose()
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Fulfilment Sale Rule button opens it: the rules are listed with their
    ''' suppliers; ticking the call centre's by-site rule unticks its other call centre rule, and
    ''' saving sends the rules with which one of each channel is active.
    ''' </summary>
    <Fact>
    Public Sub FulfilmentSaleRule_OneActiveRulePerChannelIsSaved()
        Dim dsServer As New DataSet("Server")
        Dim tblRule As DataTable = Table(dsServer, "tblFulfilmentSaleRule", "FulfilmentSaleRuleID", , "Name")
        tblRule.Columns.Add("bActive", GetType(Boolean))
        ' Rules 1 and 2 belong to the internet channel and 3 and 4 to the call centre; 1 and 3
        ' start active.
        tblRule.Rows.Add(1, "Internet orders to one supplier", True)
        tblRule.Rows.Add(2, "Internet orders by manufacturer", False)
        tblRule.Rows.Add(3, "Call centre orders to one supplier", True)
        tblRule.Rows.Add(4, "Call centre orders by site", False)
        Dim tblDetail As DataTable = Table(dsServer, "tblFulfilmentSaleRuleDetail", "FulfilmentSaleRuleDetailID,FulfilmentSaleRuleID,SupplierID,ManufacturerID,SiteID,ChannelID,CreatedEmployeeID,UpdatedEmployeeID")
        tblDetail.ExtendedProperties("Methods") = "FulfilmentSaleRuleList"
        ' Rows.Add fills only the first three integers here (detail ID, rule ID and supplier 9),
        ' leaving the rest DBNull.
        tblDetail.Rows.Add(1, 1, 9)
        tblDetail.Rows.Add(2, 3, 9)
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(9, "Fulfil Ltd")
        ' The supplier appears both in the supplier list and among the search results.
        Table(dsServer, "tblSupplierSearch", "SupplierID", , "Name").Rows.Add(9, "Fulfil Ltd")
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
        Table(dsServer, "tblManufacturer", "ManufacturerID", , "Name").Rows.Add(1, "Nokia")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmFulfilmentSaleRule
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Dim lst As ListView = Control(Of ListView)(frm, "lstRules")
                ' One list item per rule, in rule order, each ticked according to its bActive
                ' value.
                Assert.Equal({True, False, True, False}, lst.Items.Cast(Of ListViewItem).Select(Function(i) i.Checked).ToArray())
                ' Supplier link 1 ends with the name of supplier 9.
                Assert.EndsWith("Fulfil Ltd", Control(Of LinkLabel)(frm, "lnkSupplier1").Text)

                ' The call centre's orders go by site from now on.
                lst.Items(3).Checked = True
                ' Item 3 is rule 4.
                Application.DoEvents()
                ' Rule 3 was unticked and rule 1 left alone: only the other rule of the same
                ' channel changed.
                Assert.Equal({True, False, False, True}, lst.Items.Cast(Of ListViewItem).Select(Function(i) i.Checked).ToArray())
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()

                ' Two boxes, in this order: the save notice, then the request to log in again.
                Assert.Equal({"Successfully saved.", "Please re-login to the application to affect the changes."}, lstMessages.ToArray())
                Assert.Matches("FulfilmentSaleRuleDatailInsert \w+=DataSet\[tblFulfilmentSaleRule\(\d\),tblFulfilmentSaleRuleDetail\(\d\)\] strDealerCode=D1", oLog.ToString())
                Dim tblHeld As DataTable = Common.oWS.FulfilmentSaleRuleList(0, "D1").Tables("tblFulfilmentSaleRule")
                ' On the server, the active rules ordered by ID are 1 and 4.
                Assert.Equal({1, 4}, tblHeld.Select("bActive = True", "FulfilmentSaleRuleID").Select(Function(r) CInt(r("FulfilmentSaleRuleID"))).ToArray())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Fulfilment Sale Rule button opens it: rule 1's supplier search, closed
    ''' without a pick, leaves the rule's supplier, and Save keeps it.
    ''' </summary>
    <Fact>
    Public Sub FulfilmentSaleRule_AClosedSupplierSearchKeepsTheSupplier()
        Dim dsServer As New DataSet("Server")
        Dim tblRule As DataTable = Table(dsServer, "tblFulfilmentSaleRule", "FulfilmentSaleRuleID", , "Name")
        tblRule.Columns.Add("bActive", GetType(Boolean))
        tblRule.Rows.Add(1, "Internet orders to one supplier", True)
        tblRule.Rows.Add(2, "Internet orders by manufacturer", False)
        tblRule.Rows.Add(3, "Call centre orders to one supplier", True)
        tblRule.Rows.Add(4, "Call centre orders by site", False)
        Dim tblDetail As DataTable = Table(dsServer, "tblFulfilmentSaleRuleDetail", "FulfilmentSaleRuleDetailID,FulfilmentSaleRuleID,SupplierID,ManufacturerID,SiteID,ChannelID,CreatedEmployeeID,UpdatedEmployeeID")
        tblDetail.ExtendedProperties("Methods") = "FulfilmentSaleRuleList"
        tblDetail.Rows.Add(1, 1, 9)
        tblDetail.Rows.Add(2, 3, 9)
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(9, "Fulfil Ltd")
        Table(dsServer, "tblSupplierSearch", "SupplierID", , "Name").Rows.Add(9, "Fulfil Ltd")
        Table(dsServer, "tblSupplierType", "SupplierTypeID", , "Name").Rows.Add(2, "fulfillment supplier")
        Table(dsServer, "tblSite", "SiteID", , "Name").Rows.Add(1, "Head Office")
        Table(dsServer, "tblManufacturer", "ManufacturerID", , "Name").Rows.Add(1, "Nokia")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Set up before the form opens: WhenOpen is given the supplier search's form name and a
        ' handler that closes whatever form it receives. Finally disposes it along with the other
        ' timers.
        Dim oSearch As Timer = WhenOpen("frmSupplierSearchNew", Sub(f) f.Close())
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmFulfilmentSaleRule
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                Dim lnk As LinkLabel = Control(Of LinkLabel)(frm, "lnkSupplier1")
                ' OnLinkClicked is Protected, so it is invoked for the label's first link to raise
                ' LinkClicked as a click would.
                GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lnk, {New LinkLabelLinkClickedEventArgs(lnk.Links(0))})
                ' With the search closed and nothing picked, the link still ends with the same
                ' supplier's name.
                Assert.EndsWith("Fulfil Ltd", lnk.Text)
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Successfully saved.", "Please re-login to the application to affect the changes."}, lstMessages.ToArray())
                ' Detail row 0, which belongs to rule 1, still holds supplier 9 on the server.
                Assert.Equal(9, CInt(Common.oWS.FulfilmentSaleRuleList(0, "D1").Tables("tblFulfilmentSaleRuleDetail").Rows(0)("SupplierID")))
                frm.Close()
            End Using
        Finally
            oSearch.Dispose()
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Contra button opens it, with the dealer the dealer search hands back:
    ''' its sales and purchase ledger entries are listed apart; ticking an invoice and a self-bill
    ''' gives the contra value, and the contra goes to the server at the chosen date with the
    ''' self-bill's amount as the ledger gives it.
    ''' </summary>
    <Fact>
    Public Sub Contra_SettlesTheTickedInvoiceAgainstTheTickedSelfBill()
        Dim dsServer As New DataSet("Server")
        ' The dealer carries CustomerTypeID 6 and CurrencyID 1; the CurrencyID matches
        ' cSession.CurrencyID, which is set below.
        Dim tblDealer As DataTable = Table(dsServer, "tblCustomerSearch", "CustomerID,CustomerTypeID,CurrencyID", , "OrganisationName")
        tblDealer.Columns.Add("LastAccountStatementPrintDate", GetType(Date))
        tblDealer.ExtendedProperties("Methods") = "DealerListForSale"
        tblDealer.Rows.Add(4, 6, 1, "Phones Direct")
        ' Rows with Ledger 1 are expected in the sales-ledger grid and rows with Ledger 2 in the
        ' purchase-ledger grid, as the assertions below show.
        Dim tblLedger As DataTable = Table(dsServer, "tblCustomerAccountDetail", "RowID,Ledger,PaymentTypeID,Selecting", "CreditAmount,DebitAmount,OutstandingAmount,WROutstandingAmount,FCROutstandingAmount", "Reference,PaymentType,AdjustmentReason")
        tblLedger.Columns.Add("Date", GetType(Date))
        tblLedger.ExtendedProperties("Methods") = "GetContraDetails"
        ' The invoice: a credit of 100, with 100 in all three outstanding columns.
        tblLedger.Rows.Add(1, 1, 1, 0, 100D, 0D, 100D, 100D, 100D, "INV-31", "Invoice", "", Today.AddDays(-20))
        ' Two self-bills of 80 and 15, whose amounts sit in DebitAmount with positive outstanding
        ' values.
        tblLedger.Rows.Add(2, 2, 7, 0, 0D, 80D, 80D, 80D, 80D, "SB-8", "Self Bill", "", Today.AddDays(-10))
        tblLedger.Rows.Add(3, 2, 7, 0, 0D, 15D, 15D, 15D, 15D, "SB-9", "Self Bill", "", Today.AddDays(-3))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            ' Matches the dealer's CurrencyID of 1; Finally sets it back to 0.
            cSession.CurrencyID = 1
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID")
            Using oMain As New Form, frm As New callarel.frmContra
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' Customer is set after Show, as the dealer search hands it back; setting it is
                ' what loads the ledgers.
                frm.Customer = Common.oWS.DealerListForSale(4, True, "D1").Tables("tblCustomerSearch").Rows(0)
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Assert.Matches("GetContraDetails CustomerID=4 .* bOnlyUnallocated=True strDealerCode=D1", oLog.ToString())
                Dim dgvSL As DataGridView = Control(Of DataGridView)(frm, "dgvSL")
                Dim dgvPL As DataGridView = Control(Of DataGridView)(frm, "dgvPL")
                Assert.Equal({"INV-31"}, dgvSL.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Reference").Value)).ToArray())
                ' Self-bills are credits to the dealer: shown negative.
                Assert.Equal({-80D, -15D}, dgvPL.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDec(r.Cells("OutstandingAmount").Value)).ToArray())

                ' Ticks the invoice and the first self-bill, SB-8.
                dgvSL.Rows(0).Cells("Selecting").Value = True
                dgvPL.Rows(0).Cells("Selecting").Value = True
                Application.DoEvents()
                ' txtContravalue is fetched as a plain Control, so its Amount property is reached
                ' by reflection; the expected 80 is the smaller of the ticked 100 and 80.
                Assert.Equal(80D, CDec(Control(Of Control)(frm, "txtContravalue").GetType().GetProperty("Amount").GetValue(Control(Of Control)(frm, "txtContravalue"))))
                Control(Of Button)(frm, "btnFineshSend").PerformClick()
                Application.DoEvents()

                ' A single confirmation, answered Yes, which states the contra total after the £
                ' sign.
                Assert.Single(lstMessages)
                Assert.StartsWith("You have selected to contra a total of £ ", lstMessages(0))
                Dim oCall As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(oLog.ToString(), "PaymentAllocationForContra dsAllocations=DataSet\[tblCustomerAccountDetail\(2\)\] SiteID=1 EmployeeID=1 CustomerID=4 .* nDate=(.*) strDealerCode=D1")
                Assert.True(oCall.Success, oLog.ToString())
                ' No date dialog is answered in this test, and the contra is sent dated today.
                Assert.Equal(Today, Date.Parse(oCall.Groups(1).Value).Date)
                ' The server holds the self-bill's amount as the ledger gives it (the stand-in
                ' keeps what is sent), not as shown.
                Dim tblHeld As DataTable = Common.oWS.GetContraDetails(4, Today, Today, True, "D1").Tables("tblCustomerAccountDetail")
                Assert.Equal({100D, 80D, 15D}, tblHeld.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("OutstandingAmount"))).ToArray())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            cSession.EmployeeFunction = Nothing
            cSession.CurrencyID = 0
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The Contra screen's reference search, for a reference that holds an apostrophe: only the
    ''' entry of that reference stays listed in its ledger.
    ''' </summary>
    <Fact>
    Public Sub Contra_AReferenceWithAnApostropheFiltersItsLedger()
        Dim dsServer As New DataSet("Server")
        Dim tblDealer As DataTable = Table(dsServer, "tblCustomerSearch", "CustomerID,CustomerTypeID,CurrencyID", , "OrganisationName")
        tblDealer.Columns.Add("LastAccountStatementPrintDate", GetType(Date))
        tblDealer.ExtendedProperties("Methods") = "DealerListForSale"
        tblDealer.Rows.Add(4, 6, 1, "Phones Direct")
        Dim tblLedger As DataTable = Table(dsServer, "tblCustomerAccountDetail", "RowID,Ledger,PaymentTypeID,Selecting", "CreditAmount,DebitAmount,OutstandingAmount,WROutstandingAmount,FCROutstandingAmount", "Reference,PaymentType,AdjustmentReason")
        tblLedger.Columns.Add("Date", GetType(Date))
        tblLedger.ExtendedProperties("Methods") = "GetContraDetails"
        tblLedger.Rows.Add(1, 1, 1, 0, 100D, 0D, 100D, 100D, 100D, "INV-31", "Invoice", "", Today.AddDays(-20))
        ' A second invoice whose reference contains an apostrophe.
        tblLedger.Rows.Add(2, 1, 1, 0, 40D, 0D, 40D, 40D, 40D, "O'NEIL-2", "Invoice", "", Today.AddDays(-10))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.CurrencyID = 1
            cSession.EmployeeFunction = New DataSet
            Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID")
            Using oMain As New Form, frm As New callarel.frmContra
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                frm.Customer = Common.oWS.DealerListForSale(4, True, "D1").Tables("tblCustomerSearch").Rows(0)
                Application.DoEvents()
                Dim dgvSL As DataGridView = Control(Of DataGridView)(frm, "dgvSL")
                ' Both invoices are listed before filtering.
                Assert.Equal(2, dgvSL.Rows.Count)
                ' In a DataTable filter expression an apostrophe ends a string literal unless it
                ' is doubled, so this value tests how the screen builds its filter.
                Control(Of TextBox)(frm, "txtTransReference").Text = "O'NEIL-2"
                Control(Of Button)(frm, "btnSearchReference").PerformClick()
                Application.DoEvents()
                ' No error box was shown.
                Assert.Empty(lstMessages)
                ' Only the matching invoice is left in the sales-ledger grid.
                Assert.Equal({"O'NEIL-2"}, dgvSL.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Reference").Value)).ToArray())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            cSession.EmployeeFunction = Nothing
            cSession.CurrencyID = 0
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' Match by value (as the Contra screen opens it for one ticked entry), with an adjustment for
    ''' the difference and an allocation date before the oldest entry: the date is refused and no
    ''' adjustment payment is saved on the server.
    ''' </summary>
    <Fact>
    Public Sub MatchByValue_ADateBeforeTheOldestEntrySavesNoAdjustment()
        Dim dsServer As New DataSet("Server")
        ' The server's payment table has no key and a nullable PaymentID, so a payment could be
        ' stored without an ID; the test expects it to stay empty.
        Dim tblPayment As DataTable = Table(dsServer, "tblPayment", "PaymentID,PaymentMethodID,PaymentTypeID,SiteID,WorkstationID,ShiftID,EmployeeID,CurrencyID,CreatedEmployeeID,AdjustmentLedgerTypeID,AdjustmentCategoryID,CustomerID", "Amount,TotalAmountAllocated,ExchangeRate", "PaymentMethod,Reference,Comment,CurrencySymbol,AdjustmentReason")
        tblPayment.Columns.Add("PaymentDate", GetType(Date))
        tblPayment.PrimaryKey = Nothing
        tblPayment.Columns("PaymentID").AllowDBNull = True
        ' The table is tagged for two calls, the payment list and the update without allocation.
        tblPayment.ExtendedProperties("Methods") = "PaymentList,PaymentUpdateWithOutAllocation"
        ' An empty rate table answered for CurrencyRatelist.
        Table(dsServer, "tblCurrencyExchangeRates", "CurrencyID", "Rate").ExtendedProperties("Methods") = "CurrencyRatelist"
        Table(dsServer, "tblAdjustmentCategory", "AdjustmentCategoryID", , "Name").Rows.Add(1, "Rounding")
        dsServer.Tables("tblAdjustmentCategory").ExtendedProperties("Methods") = "ListAdjustmentCategoryForMatch"
        Dim dsLedger As New DataSet
        ' The ledger handed to the screen; its decimals are CreditAmount, DebitAmount,
        ' OutstandingAmount, SelectedOutstandingAmount and ExchangeRate.
        Dim tblLedger As DataTable = Table(dsLedger, "tblCustomerAccountDetail", "RowID,DocID,Ledger,PaymentTypeID,Selecting,CurrencyID,PaymentID,adjustmentLedgerTypeID", "CreditAmount,DebitAmount,OutstandingAmount,SelectedOutstandingAmount,ExchangeRate", "Reference,PaymentType,AdjustmentReason")
        tblLedger.Columns.Add("Date", GetType(Date))
        ' Invoice 31 with 100 outstanding, dated twenty days back, which makes it the oldest
        ' entry.
        tblLedger.Rows.Add(1, 31, 1, 1, 0, 1, DBNull.Value, DBNull.Value, 100D, 0D, 100D, DBNull.Value, DBNull.Value, "INV-31", "Invoice", "", Today.AddDays(-20))
        ' Payment 7 with -60 outstanding, dated ten days back.
        tblLedger.Rows.Add(2, 7, 1, 2, 0, 1, DBNull.Value, DBNull.Value, 0D, 60D, -60D, DBNull.Value, DBNull.Value, "PAY-7", "Payment", "", Today.AddDays(-10))
        ' No key, and RowID is allowed to be null.
        tblLedger.PrimaryKey = Nothing
        tblLedger.Columns("RowID").AllowDBNull = True
        ' AcceptChanges marks every row Unchanged, so only edits made after this line count as
        ' changes.
        dsLedger.AcceptChanges()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Try
            SignedIn(iPort)
            cSession.CurrencyID = 1
            cSession.PaymentMethod = New DataSet
            Table(cSession.PaymentMethod, "tblPaymentMethod", "PaymentMethodID", , "Name").Rows.Add(1, "Cash")
            Using oMain As New Form, frm As New callarel.frmMatchByvalue
                frm.SelectedDS(1, 31, True, 1) = dsLedger
                frm.CustomerID = 4
                ' A cut-off earlier than every date in the test, so the cut-off is not what the
                ' chosen date falls below.
                frm.CutOffDate = #1/1/1800#
                frm.StartDate = Today
                frm.CurrencySymbol = "£"
                frm.CalritroOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' The payment's 60 selected against the invoice's 100, the rest as an adjustment.
                tblLedger.Rows(1)("SelectedOutstandingAmount") = 60D
                Control(Of CheckBox)(frm, "chkAddAdjustmentForDifference").Checked = True
                ' Thirty days back, ten days before the oldest entry, which is twenty days back.
                Control(Of DateTimePicker)(frm, "dtpDate").Value = Today.AddDays(-30)
                Control(Of Button)(frm, "btnFineshSend").PerformClick()
                Application.DoEvents()

                ' The refusal names the oldest transaction date.
                Assert.Contains(lstMessages, Function(s) s.StartsWith("Oldest transaction date is "))
                ' Neither the adjustment payment nor any allocation reaches the server.
                Assert.DoesNotContain("PaymentUpdateWithOutAllocation", oLog.ToString())
                Assert.DoesNotContain("PaymentAllocation ", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            cSession.PaymentMethod = Nothing
            cSession.CurrencyID = 0
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The customer account's statement (as the dealer screen's account link opens the account):
    ''' the statement layouts of the server are offered with the default one chosen, and the
    ''' statement shows in that layout with the customer, cut-off date and its entries.
    ''' </summary>
    <Fact>
    Public Sub AccountStatement_ShowsTheAccountInTheDefaultLayout()
        Dim dsServer As New DataSet("Server")
        Dim tblDealer As DataTable = Table(dsServer, "tblCustomerSearch", "CustomerID", , "OrganisationName")
        tblDealer.ExtendedProperties("Methods") = "DealerListForSale"
        tblDealer.Rows.Add(4, "Phones Direct")
        Dim tblAccount As DataTable = Table(dsServer, "tblCustomerAccountDetail", "RowID,PaymentTypeID", "OutstandingAmount", "Reference")
        tblAccount.Rows.Add(1, 1, 100D, "INV-31")
        Dim tblLayouts As DataTable = Table(dsServer, "tblCustomizableReportTemplate", "CustomizableReportTemplateID,CustomizableReportTypeID,bDefault", , "Name")
        ' Two layouts of report type 4; bDefault 1 marks Alternate as the default one.
        tblLayouts.Rows.Add(1, 4, 0, "Standard")
        tblLayouts.Rows.Add(2, 4, 1, "Alternate")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Dim sLayout As String = Nothing
        Dim sStatement As String = Nothing
        Dim oDialogs As New Timer With {.Interval = 150}
        ' A single timer serves both windows and is not stopped in between: it reads the layout
        ' combo and presses OK on the selection dialog, then keeps the report text and closes the
        ' viewer.
        AddHandler oDialogs.Tick, Sub()
                                      For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList()
                                          If TypeOf frmOpen Is callarel.frmAccountStatementSelection Then
                                              ' The combo's text as the dialog opens is the layout
                                              ' the screen chose in advance.
                                              sLayout = Control(Of ComboBox)(frmOpen, "cmbStatementFormat").Text
                                              Control(Of Button)(frmOpen, "btnOK").PerformClick()
                                          ElseIf TypeOf frmOpen Is callarel.frmReportViewer Then
                                              sStatement = Control(Of Control)(frmOpen, "crvReport").Controls(0).Text
                                              frmOpen.Close()
                                          End If
                                      Next
                                  End Sub
        Try
            SignedIn(iPort)
            ' The site's channels the session keeps: no statement layout of its own.
            cSession.dsSiteChannels = New DataSet
            Table(cSession.dsSiteChannels, "tblCustomizableReportSiteChannel", "CustomizableReportSiteChannelID,CustomizableReportTypeID,CustomizableReportTemplateID")
            Using oDealer As New Form, frmSettle As New callarel.frmSettleStandedInvoice
                frmSettle.CalritroOwner = oDealer
                frmSettle.FromCustomerScreen = True
                frmSettle.Customer = Common.oWS.DealerListForSale(4, "D1").Tables("tblCustomerSearch").Rows(0)
                frmSettle.SetCustomerAccount = 4
                frmSettle.Show()
                Application.DoEvents()
                oDialogs.Start()
                Control(Of Button)(frmSettle, "btnStatement").PerformClick()
                Application.DoEvents()

                Assert.Empty(lstMessages)
                ' The layouts were requested with this call.
                Assert.Contains("CustomizableReportTemplateByCustomizableReportTypeList", oLog.ToString())
                Assert.Equal("Alternate", sLayout)
                Assert.NotNull(sStatement)
                ' The report's name comes first in the text, and the Alternate layout gives this
                ' report.
                Assert.StartsWith("rptAccountStatmentAternateFormat1", sStatement)
                Assert.Contains("Customer: Phones Direct", sStatement)
                ' The cut-off is today, written as day, short month name and year.
                Assert.Contains("CutOffDate: " & Format(Today, "dd/MMM/yyyy"), sStatement)
                Assert.Contains("INV-31", sStatement)
                frmSettle.Close()
            End Using
        Finally
            oDialogs.Dispose()
            oTimer.Dispose()
            cSession.dsSiteChannels = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Dealer Return button opens it: a completed return (GRA issued) found
    ''' by its reference in the open dialog is shown with its dealer and items, an item sold
    ''' longer ago than its refund period in red; cancelling its GRA saves the return cancelled.
    ''' </summary>
    <Fact>
    Public Sub DealerReturn_AnOpenedGRAIsCancelled()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblDespatchMethod", "DispatchMethodID", , "Name").Rows.Add(1, "Courier")
        Table(dsServer, "tblCourier", "SupplierID", , "Name").Rows.Add(5, "Parcel Co")
        Table(dsServer, "tblDealerReturnDetailStatus", "DealerReturnDetailStatusID", , "Name").Rows.Add(1, "Authorised")
        Table(dsServer, "tblReturnReason", "ReturnReasonID", , "ReturnReason").Rows.Add(1, "Faulty")
        Table(dsServer, "tblDealerReturnStatus", "DealerReturnStatusID", , "Name").Rows.Add(2, "GRA issued")
        ' The open dialog's search result: return 12 for dealer 4, status 2, reference GRA-12.
        Table(dsServer, "tblDealerReturnSearchForOpen", "DealerReturnID,DealerID,DealerReturnStatusID", , "Reference,DealerName").Rows.Add(12, 4, 2, "GRA-12", "Phones Direct")
        Dim tblReturn As DataTable = Table(dsServer, "tblDealerReturn", "DealerReturnID,DealerID,DispatchMethodID,CourierID,DealerReturnStatusID,CreatedEmployeeID,UpdatedEmployeeID,Received", , "Reference,CourierName,RequestSubmittedBy,Notes")
        For Each sDate As String In {"AuthorizationIssuedDate", "RequestSubmittedDate", "CreatedDate", "UpdatedDate"}
            tblReturn.Columns.Add(sDate, GetType(Date))
        Next
        tblReturn.Columns.Add("bCreditNoteRaised", GetType(Boolean))
        ' Return 12: dispatch method 1, courier 5, status 2, created and updated by employee 1,
        ' Received null; the date columns are filled in just below.
        Dim drReturn As DataRow = tblReturn.Rows.Add(12, 4, 1, 5, 2, 1, 1, DBNull.Value, "GRA-12", "", "Ann Smith", "")
        For Each sDate As String In {"AuthorizationIssuedDate", "RequestSubmittedDate", "CreatedDate", "UpdatedDate"}
            drReturn(sDate) = Today.AddDays(-2)
        Next
        Dim tblItems As DataTable = Table(dsServer, "tblDealerReturnDetail", "DealerReturnDetailID,DealerReturnID,SaleOrderDetailID,ProductID,Quantity,DealerReturnDetailStatusID,ReturnReasonID,RefundReturnPeriod", , "Name,InvoiceReference,RANumber,TrackableDetail")
        tblItems.Columns.Add("SoldDate", GetType(Date))
        tblItems.ExtendedProperties("Methods") = "DealerReturnSelect,ListDealerReturnItems"
        tblItems.Rows.Add(31, 12, 77, 9, 1, 1, 1, 30, "Handset", "INV-5", "RA-1", "IMEI 3544", Today.AddDays(-40))
        ' The dealer: its name is the list's 19th column.
        Dim tblCustomer As DataTable = Table(dsServer, "tblCustomer", "CustomerID")
        ' Seventeen filler columns after CustomerID put OrganisationName at index 18.
        For i As Integer = 1 To 17
            tblCustomer.Columns.Add("Column" & i, GetType(String))
        Next
        tblCustomer.Columns.Add("OrganisationName", GetType(String))
        ' Rows.Add(4) fills only CustomerID, and the name is then set on the row it returns.
        tblCustomer.Rows.Add(4)("OrganisationName") = "Phones Direct"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Finds the return by its reference in the open dialog and picks it.
        Dim oDialog As New Timer With {.Interval = 150}
        AddHandler oDialog.Tick, Sub()
                                     For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is callarel.frmDealerReturnSearch AndAlso f.Visible).ToList()
                                         oDialog.Stop()
                                         Control(Of TextBox)(frmOpen, "txtReference").Text = "GRA-12"
                                         ' Search and Select are pressed in the same tick, with
                                         ' the search filling the list that Select picks from.
                                         Control(Of Button)(frmOpen, "btnSearch").PerformClick()
                                         Control(Of Button)(frmOpen, "btnSelect").PerformClick()
                                     Next
                                 End Sub
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmDealerReturnNew
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                oDialog.Start()
                ' This click opens the return search that oDialog answers.
                Control(Of Button)(frm, "btnOpen").PerformClick()
                Application.DoEvents()

                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                ' \w+= stands for the name of the parameter carrying the typed reference.
                Assert.Matches("DealerReturnSearchForOpen \w+=GRA-12 ", oLog.ToString())
                Assert.Contains("DealerReturnSelect strDealerCode=D1 DealerReturnID=12 ", oLog.ToString())
                Assert.Equal("GRA-12", Control(Of TextBox)(frm, "txtGRANo").Text)
                Assert.Equal("Phones Direct", Control(Of LinkLabel)(frm, "lnklblDealer").Text)
                ' Status 2 is shown as mCommon's complete text.
                Assert.Equal(callarel.mCommon.mstrCompleteText, Control(Of Label)(frm, "lblDealerReturnStatus").Text)
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvAuthorize")
                Assert.Equal({"Handset"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
                ' Sold 40 days ago with a 30-day refund period.
                Assert.Equal(Drawing.Color.Red, dgv.Rows(0).DefaultCellStyle.ForeColor)
                Dim btnCancelGRA As Button = Control(Of Button)(frm, "btnCancelGRA")
                Assert.True(btnCancelGRA.Enabled)

                btnCancelGRA.PerformClick()
                Application.DoEvents()
                Assert.Equal({"Saved successfully."}, lstMessages.ToArray())
                ' One header row and one line row go to SaveDealerReturn.
                Assert.Matches("SaveDealerReturn DealerReturn=DataSet\[tblDealerReturn\(1\),tblDealerReturnDetail\(1\)\] strDealerCode=D1", oLog.ToString())
                Dim drSaved As DataRow = Common.oWS.DealerReturnSelect("D1", 12, 0).Tables("tblDealerReturn").Rows(0)
                ' Cancelling leaves the return with status 3 on the server.
                Assert.Equal(3, CInt(drSaved("DealerReturnStatusID")))
                ' The change is stamped with the signed-in employee, 1.
                Assert.Equal(1, CInt(drSaved("UpdatedEmployeeID")))
                Assert.Equal(callarel.mCommon.mstrConcelText, Control(Of Label)(frm, "lblDealerReturnStatus").Text)
                Assert.False(btnCancelGRA.Enabled)
                frm.Close()
            End Using
        Finally
            oDialog.Dispose()
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A return opened in the dealer return screen whose header holds no note and no despatch
    ''' method prints: the report opens with the return's details, with no error box.
    ''' </summary>
    <Fact>
    Public Sub DealerReturnNew_AnOpenedReturnWithoutANoteIsPrinted()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblDespatchMethod", "DispatchMethodID", , "Name").Rows.Add(1, "Courier")
        Table(dsServer, "tblCourier", "SupplierID", , "Name").Rows.Add(5, "Parcel Co")
        Table(dsServer, "tblDealerReturnDetailStatus", "DealerReturnDetailStatusID", , "Name").Rows.Add(1, "Authorised")
        Table(dsServer, "tblReturnReason", "ReturnReasonID", , "ReturnReason").Rows.Add(1, "Faulty")
        Table(dsServer, "tblDealerReturnStatus", "DealerReturnStatusID", , "Name").Rows.Add(2, "GRA issued")
        ' This header table also carries the Dealer and DespatchMethod texts.
        Dim tblReturn As DataTable = Table(dsServer, "tblDealerReturn", "DealerReturnID,DealerID,DispatchMethodID,CourierID,DealerReturnStatusID,CreatedEmployeeID,UpdatedEmployeeID,Received", , "Reference,CourierName,RequestSubmittedBy,Notes,Dealer,DespatchMethod")
        For Each sDate As String In {"AuthorizationIssuedDate", "RequestSubmittedDate", "CreatedDate", "UpdatedDate"}
            tblReturn.Columns.Add(sDate, GetType(Date))
        Next
        tblReturn.Columns.Add("bCreditNoteRaised", GetType(Boolean))
        ' Notes and DespatchMethod are DBNull, and CourierName is empty.
        Dim drReturn As DataRow = tblReturn.Rows.Add(12, 4, 1, 5, 2, 1, 1, DBNull.Value, "GRA-12", "", "Ann Smith", DBNull.Value, "Phones Direct", DBNull.Value)
        For Each sDate As String In {"AuthorizationIssuedDate", "RequestSubmittedDate", "CreatedDate", "UpdatedDate"}
            drReturn(sDate) = Today.AddDays(-2)
        Next
        Dim tblItems As DataTable = Table(dsServer, "tblDealerReturnDetail", "DealerReturnDetailID,DealerReturnID,SaleOrderDetailID,ProductID,Quantity,DealerReturnDetailStatusID,ReturnReasonID,RefundReturnPeriod", , "Name,InvoiceReference,RANumber,TrackableDetail")
        tblItems.Columns.Add("SoldDate", GetType(Date))
        tblItems.ExtendedProperties("Methods") = "DealerReturnSelect,ListDealerReturnItems"
        ' Sold ten days ago, inside the 30-day period.
        tblItems.Rows.Add(31, 12, 77, 9, 1, 1, 1, 30, "Handset", "INV-5", "RA-1", "IMEI 3544", Today.AddDays(-10))
        ' A company row with trading name, full address and registered name.
        Table(dsServer, "tblCompany", "CompanyID", , "TradingName,FullAddress,RegisteredName").Rows.Add(1, "Calritro Ltd", "1 High St", "Calritro Ltd")
        Dim tblCustomer As DataTable = Table(dsServer, "tblCustomer", "CustomerID")
        For i As Integer = 1 To 17
            tblCustomer.Columns.Add("Column" & i, GetType(String))
        Next
        tblCustomer.Columns.Add("OrganisationName", GetType(String))
        tblCustomer.Rows.Add(4)("OrganisationName") = "Phones Direct"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmDealerReturnNew
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' As the open dialog hands the picked return over.
                frm.DealerReturnID = 12
                Application.DoEvents()
                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                Assert.Equal("GRA-12", Control(Of TextBox)(frm, "txtGRANo").Text)

                Dim sReport As String = Nothing
                ' Using disposes this timer once the print click has returned.
                Using oViewer As Timer = WhenOpen("frmReportViewer", Sub(frmViewer)
                                                                        sReport = Control(Of Control)(frmViewer, "crvReport").Controls(0).Text
                                                                        frmViewer.Close()
                                                                    End Sub)
                    Control(Of Button)(frm, "btnPrint").PerformClick()
                    Application.DoEvents()
                End Using
                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                Assert.NotNull(sReport)
                ' The report text carries both the reference and the submitter's name.
                Assert.Contains("GRA-12", sReport)
                Assert.Contains("Ann Smith", sReport)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A draft return opened again whose line, not trackable, has no RA number and no status
    ''' yet (as a draft save leaves an undecided line) is saved again, with no error box.
    ''' </summary>
    <Fact>
    Public Sub DealerReturnNew_ADraftWithAnUndecidedLineIsSavedAgain()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblDespatchMethod", "DispatchMethodID", , "Name").Rows.Add(1, "Courier")
        Table(dsServer, "tblCourier", "SupplierID", , "Name").Rows.Add(5, "Parcel Co")
        Table(dsServer, "tblDealerReturnDetailStatus", "DealerReturnDetailStatusID", , "Name").Rows.Add(1, "Authorised")
        Table(dsServer, "tblReturnReason", "ReturnReasonID", , "ReturnReason").Rows.Add(1, "Faulty")
        ' The only status listed is 1, Incomplete.
        Table(dsServer, "tblDealerReturnStatus", "DealerReturnStatusID", , "Name").Rows.Add(1, "Incomplete")
        Dim tblReturn As DataTable = Table(dsServer, "tblDealerReturn", "DealerReturnID,DealerID,DispatchMethodID,CourierID,DealerReturnStatusID,CreatedEmployeeID,UpdatedEmployeeID,Received", , "Reference,CourierName,RequestSubmittedBy,Notes")
        For Each sDate As String In {"AuthorizationIssuedDate", "RequestSubmittedDate", "CreatedDate", "UpdatedDate"}
            tblReturn.Columns.Add(sDate, GetType(Date))
        Next
        tblReturn.Columns.Add("bCreditNoteRaised", GetType(Boolean))
        Dim drReturn As DataRow = tblReturn.Rows.Add(12, 4, 1, 5, 1, 1, 1, DBNull.Value, "GRA-12", "", "Ann Smith", "")
        For Each sDate As String In {"AuthorizationIssuedDate", "RequestSubmittedDate", "CreatedDate", "UpdatedDate"}
            drReturn(sDate) = Today.AddDays(-2)
        Next
        Dim tblItems As DataTable = Table(dsServer, "tblDealerReturnDetail", "DealerReturnDetailID,DealerReturnID,SaleOrderDetailID,ProductID,Quantity,DealerReturnDetailStatusID,ReturnReasonID,RefundReturnPeriod", , "Name,InvoiceReference,RANumber,TrackableDetail")
        tblItems.Columns.Add("SoldDate", GetType(Date))
        tblItems.ExtendedProperties("Methods") = "DealerReturnSelect,ListDealerReturnItems"
        ' The line has quantity 2, a DBNull status, and empty RA number and trackable detail.
        tblItems.Rows.Add(31, 12, 77, 9, 2, DBNull.Value, 1, 30, "Charger", "INV-5", "", "", Today.AddDays(-10))
        Dim tblCustomer As DataTable = Table(dsServer, "tblCustomer", "CustomerID")
        For i As Integer = 1 To 17
            tblCustomer.Columns.Add("Column" & i, GetType(String))
        Next
        tblCustomer.Columns.Add("OrganisationName", GetType(String))
        tblCustomer.Rows.Add(4)("OrganisationName") = "Phones Direct"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmDealerReturnNew
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' As the open dialog hands the picked return over.
                frm.DealerReturnID = 12
                Application.DoEvents()
                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                Assert.Equal(callarel.mCommon.mstrIncompleteText, Control(Of Label)(frm, "lblDealerReturnStatus").Text)

                ' The despatch method picked again, then saved.
                Control(Of ComboBox)(frm, "cmbDespatchMethod").SelectedValue = 1
                Control(Of Button)(frm, "btnSaveNew").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Saved successfully."}, lstMessages.ToArray())
                Assert.Matches("SaveDealerReturn DealerReturn=DataSet\[tblDealerReturn\(1\),tblDealerReturnDetail\(1\)\] strDealerCode=D1", oLog.ToString())
                Dim drSavedLine As DataRow = Common.oWS.DealerReturnSelect("D1", 12, 0).Tables("tblDealerReturnDetail").Rows(0)
                ' Name and quantity come back as saved, with the quantity compared as text.
                Assert.Equal({"Charger", "2"}, {CStr(drSavedLine("Name")), CStr(drSavedLine("Quantity"))})
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Dealer Return button opens it: New picks the dealer in the dealer
    ''' search; a scanned serial number is looked up among the dealer's items and listed once with
    ''' quantity 1; with its RA number and reason the return is saved with its item, and shown again
    ''' as an incomplete return.
    ''' </summary>
    <Fact>
    Public Sub DealerReturnNew_AScannedItemIsListedOnceAndSavedWithTheNewReturn()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblDespatchMethod", "DispatchMethodID", , "Name").Rows.Add(1, "Courier")
        Table(dsServer, "tblCourier", "SupplierID", , "Name").Rows.Add(5, "Parcel Co")
        Table(dsServer, "tblDealerReturnDetailStatus", "DealerReturnDetailStatusID", , "Name").Rows.Add(1, "Authorised")
        Table(dsServer, "tblReturnReason", "ReturnReasonID", , "ReturnReason").Rows.Add(1, "Faulty")
        Table(dsServer, "tblEmployee", "EmployeeID", , "FirstName,LastName").Rows.Add(1, "Ann", "Smith")
        ' The items sold to dealers, as the scan finds them: a new return line each (ID 0).
        Dim sItemColumns As String = "DealerReturnDetailID,DealerReturnID,TrackableItemID,ProductID,Quantity,DealerReturnDetailStatusID,ReturnReasonID,RefundReturnPeriod"
        Dim tblSold As DataTable = Table(dsServer, "tblDealerReturnItems", sItemColumns, , "Name,InvoiceReference,RANumber,TrackableDetail")
        tblSold.PrimaryKey = Nothing
        tblSold.Columns.Add("SoldDate", GetType(Date))
        ' Item 88, product 9, quantity 3 on the server, with status and reason DBNull.
        tblSold.Rows.Add(0, 0, 88, 9, 3, DBNull.Value, DBNull.Value, 30, "Handset", "INV-5", "", "IMEI 3544", Today.AddDays(-10))
        Dim tblReturn As DataTable = Table(dsServer, "tblDealerReturn", "DealerReturnID,DealerID,DispatchMethodID,CourierID,DealerReturnStatusID,CreatedEmployeeID,UpdatedEmployeeID,Received", , "Reference,CourierName,RequestSubmittedBy,Notes")
        For Each sDate As String In {"AuthorizationIssuedDate", "RequestSubmittedDate", "CreatedDate", "UpdatedDate"}
            tblReturn.Columns.Add(sDate, GetType(Date))
        Next
        tblReturn.Columns.Add("bCreditNoteRaised", GetType(Boolean))
        ' No key, as the server sends it: a new return's row is added before its ID is set.
        tblReturn.PrimaryKey = Nothing
        tblReturn.Columns("DealerReturnID").AllowDBNull = True
        Dim tblItems As DataTable = Table(dsServer, "tblDealerReturnDetail", sItemColumns, , "Name,InvoiceReference,RANumber,TrackableDetail")
        tblItems.Columns.Add("SoldDate", GetType(Date))
        tblItems.ExtendedProperties("Methods") = "DealerReturnSelect,ListDealerReturnItems"
        ' The dealer: its name is the list's 19th column.
        Dim tblCustomer As DataTable = Table(dsServer, "tblCustomer", "CustomerID")
        For i As Integer = 1 To 17
            tblCustomer.Columns.Add("Column" & i, GetType(String))
        Next
        tblCustomer.Columns.Add("OrganisationName", GetType(String))
        tblCustomer.Rows.Add(4)("OrganisationName") = "Phones Direct"
        ' The dealer search's result rows, returned both by the search and by DealerListForSale.
        Dim tblFound As DataTable = Table(dsServer, "tblCustomerSearch", "CustomerID", , "OrganisationName,CustomerReference")
        For Each sFlag As String In {"IsApproved", "bActive", "bDeleted", "bOnStop"}
            tblFound.Columns.Add(sFlag, GetType(Boolean))
        Next
        tblFound.ExtendedProperties("Methods") = "DealerSearchWithVatNumberForDisplay,DealerListForSale"
        tblFound.Rows.Add(4, "Phones Direct", "DL-4", True, True, False, False)
        ' The count table the search also returns: one record.
        Dim tblCount As DataTable = Table(dsServer, "tblCustomerSearch1", "RecordsCount")
        tblCount.ExtendedProperties("Methods") = "DealerSearchWithVatNumberForDisplay"
        tblCount.Rows.Add(1)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Finds the dealer by its name in the dealer search and picks it.
        Dim oDialog As New Timer With {.Interval = 150}
        AddHandler oDialog.Tick, Sub()
                                     For Each frmSearch As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is callarel.frmDealerSearch AndAlso f.Visible).ToList()
                                         oDialog.Stop()
                                         ' Only part of the name is typed; Search and Select run
                                         ' in the same tick.
                                         Control(Of TextBox)(frmSearch, "txtName").Text = "Phones"
                                         Control(Of Button)(frmSearch, "btnSearch").PerformClick()
                                         Control(Of Button)(frmSearch, "btnSelect").PerformClick()
                                     Next
                                 End Sub
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmDealerReturnNew
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                oDialog.Start()
                ' The click opens the dealer search that oDialog answers.
                Control(Of Button)(frm, "btnNew").PerformClick()
                Application.DoEvents()
                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                Assert.Equal("Phones Direct", Control(Of LinkLabel)(frm, "lnklblDealer").Text)
                ' Filled from employee 1's first and last names.
                Assert.Equal("Ann Smith", Control(Of TextBox)(frm, "txtRequestSubmittedBy").Text)

                ' The serial number scanned twice: listed once, at quantity 1.
                Dim txtScan As TextBox = Control(Of TextBox)(frm, "txtScanItem")
                ' The key handler is private, so it is called by reflection with an Enter key.
                Dim miScan As MethodInfo = frm.GetType().GetMethod("txtScanItem_KeyUp", BindingFlags.Instance Or BindingFlags.NonPublic)
                ' The messages expected after each scan, joined: none after the first, one after
                ' the second.
                For Each sExpected As String In {"", "This item has been added already."}
                    txtScan.Text = "IMEI 3544"
                    miScan.Invoke(frm, {txtScan, New KeyEventArgs(Keys.Enter)})
                    Application.DoEvents()
                    Assert.Equal(sExpected, String.Join(" | ", lstMessages))
                Next
                lstMessages.Clear()
                ' The lookup goes to the server with dealer 4 and the scanned number.
                Assert.Contains("ListDealerReturnItems iDealerID=4 iDepartmentID=0 sTrackableNumber=IMEI 3544 ", oLog.ToString())
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvAuthorize")
                Assert.Equal({"Handset"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value)).ToArray())
                ' Quantity 1, even though the server's item says 3.
                Assert.Equal(1, CInt(dgv.Rows(0).Cells("Quantity").Value))
                ' The dealer search button is disabled once an item is listed.
                Assert.False(Control(Of Button)(frm, "btnDealersearch").Enabled)

                ' The line's RA number and reason, then saved.
                Dim drLine As DataRow = CType(dgv.Rows(0).DataBoundItem, DataRowView).Row
                drLine("RANumber") = "RA-7"
                drLine("ReturnReasonID") = 1
                Control(Of Button)(frm, "btnSaveNew").PerformClick()
                Application.DoEvents()

                Assert.Equal({"Saved successfully."}, lstMessages.ToArray())
                Assert.Matches("SaveDealerReturn DealerReturn=DataSet\[tblDealerReturn\(1\),tblDealerReturnDetail\(1\)\] strDealerCode=D1", oLog.ToString())
                ' The new return got ID 1 on the server.
                Dim dsSaved As DataSet = Common.oWS.DealerReturnSelect("D1", 1, 0)
                Dim drSaved As DataRow = dsSaved.Tables("tblDealerReturn").Rows(0)
                ' Dealer 4, status 1 and despatch method 1.
                Assert.Equal({4, 1, 1}, {CInt(drSaved("DealerID")), CInt(drSaved("DealerReturnStatusID")), CInt(drSaved("DispatchMethodID"))})
                Assert.Equal("Ann Smith", CStr(drSaved("RequestSubmittedBy")))
                Dim drSavedLine As DataRow = dsSaved.Tables("tblDealerReturnDetail").Rows(0)
                Assert.Equal({"IMEI 3544", "RA-7", "1", "1"}, {CStr(drSavedLine("TrackableDetail")), CStr(drSavedLine("RANumber")), CStr(drSavedLine("Quantity")), CStr(drSavedLine("ReturnReasonID"))})
                Assert.Equal(callarel.mCommon.mstrIncompleteText, Control(Of Label)(frm, "lblDealerReturnStatus").Text)
                Assert.Equal("Phones Direct", Control(Of LinkLabel)(frm, "lnklblDealer").Text)
                frm.Close()
            End Using
        Finally
            oDialog.Dispose()
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Exchange Rates button opens it: a rate edited on its effective date
    ''' goes to the server as an update of the current rate, and a rate given a new effective date
    ''' as a new history entry, each stamped with the signed-in user.
    ''' </summary>
    <Fact>
    Public Sub CurrencyExchangeRates_AnEditedRateIsUpdatedAndANewEffectiveDateIsAddedToTheHistory()
        Dim dsServer As New DataSet("Server")
        ' Row layout: CurrencyID, creator, updater, rate and the three texts, with EffectiveDate,
        ' UpdatedDate and CreatedDate added after them.
        Dim tblRates As DataTable = Table(dsServer, "tblCurrencyExchangeRatesToDispalyInGrid", "CurrencyID,CreatedEmployeeID,UpdatedEmployeeID", "Rate", "Name,UpdatedEmployeeName,History")
        For Each sDate As String In {"EffectiveDate", "UpdatedDate", "CreatedDate"}
            tblRates.Columns.Add(sDate, GetType(Date))
        Next
        tblRates.ExtendedProperties("Methods") = "CurrencyRatelist"
        ' The euro's rate took effect today and the dollar's five days ago.
        tblRates.Rows.Add(2, 1, 1, 1.15D, "Euro", "Admin User", "History", Today, Today.AddDays(-3), Today.AddDays(-3))
        tblRates.Rows.Add(3, 1, 1, 1.25D, "Dollar", "Admin User", "History", Today.AddDays(-5), Today.AddDays(-5), Today.AddDays(-5))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' Another user than the one who set the rates.
            cSession.LogedInEmployeeID = 7
            Using oMain As New Form, frm As New callarel.frmCurrencyExchangeRates
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.WindowState = FormWindowState.Normal
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvCurrency")
                Assert.Equal({"Euro", "Dollar"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value)).ToArray())

                ' The euro's rate typed in the grid, and the dollar's new rate from tomorrow, its row still in edit as Save is pressed.
                dgv.CurrentCell = dgv.Rows(0).Cells("Rate")
                dgv.BeginEdit(True)
                dgv.EditingControl.Text = "1.18"
                dgv.EndEdit()
                ' The dollar is given tomorrow as a new effective date.
                dgv.Rows(1).Cells("EffectiveDate").Value = Today.AddDays(1)
                dgv.Rows(1).Cells("Rate").Value = 1.3D
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()

                Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
                ' One update (the euro, same effective date), one insert (the dollar, new date)
                ' and nothing deleted.
                Assert.Contains("CurrencyRateSave DS=DataSet[ToBeDeleted(0),ToBeInserted(1),ToBeUpdated(1)] DealerCode1=D1", oLog.ToString())
                ' What the server was sent.
                Dim dsHeld As DataSet = CType(GetType(CalritroServices.Server).GetField("heldData", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oServer), DataSet)
                Dim drUpdate As DataRow = dsHeld.Tables("ToBeUpdated").Rows(0)
                ' Updated by employee 7, not by the original employee 1.
                Assert.Equal({2, 7}, {CInt(drUpdate("CurrencyID")), CInt(drUpdate("UpdatedEmployeeID"))})
                Assert.Equal(1.18D, CDec(drUpdate("Rate")))
                Dim drInsert As DataRow = dsHeld.Tables("ToBeInserted").Rows(0)
                Assert.Equal({3, 7}, {CInt(drInsert("CurrencyID")), CInt(drInsert("CreatedEmployeeID"))})
                Assert.Equal(1.3D, CDec(drInsert("Rate")))
                Assert.Equal(Today.AddDays(1), CDate(drInsert("EffectiveDate")))
                frm.Close()
            End Using
        Finally
            ' Set back to the value SignedIn gives.
            cSession.LogedInEmployeeID = 1
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A rate typed for a currency that has none yet and blanked again is left out, and the next
    ''' currency's new effective date goes to the history as that currency's entry.
    ''' </summary>
    <Fact>
    Public Sub CurrencyExchangeRates_ARateBlankedAgainLeavesTheNextNewDateToItsOwnCurrency()
        Dim dsServer As New DataSet("Server")
        Dim tblRates As DataTable = Table(dsServer, "tblCurrencyExchangeRatesToDispalyInGrid", "CurrencyID,CreatedEmployeeID,UpdatedEmployeeID", "Rate", "Name,UpdatedEmployeeName,History")
        For Each sDate As String In {"EffectiveDate", "UpdatedDate", "CreatedDate"}
            tblRates.Columns.Add(sDate, GetType(Date))
        Next
        tblRates.ExtendedProperties("Methods") = "CurrencyRatelist"
        ' The yen row has no rate, no dates and no employees yet.
        tblRates.Rows.Add(4, DBNull.Value, DBNull.Value, DBNull.Value, "Yen", DBNull.Value, "History", DBNull.Value, DBNull.Value, DBNull.Value)
        tblRates.Rows.Add(3, 1, 1, 1.25D, "Dollar", "Admin User", "History", Today.AddDays(-5), Today.AddDays(-5), Today.AddDays(-5))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCurrencyExchangeRates
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.WindowState = FormWindowState.Normal
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvCurrency")
                ' Typed and then blanked, so the yen row ends without a rate.
                dgv.Rows(0).Cells("Rate").Value = 150D
                dgv.Rows(0).Cells("Rate").Value = DBNull.Value
                dgv.Rows(1).Cells("EffectiveDate").Value = Today.AddDays(1)
                dgv.Rows(1).Cells("Rate").Value = 1.3D
                Application.DoEvents()
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()

                Assert.Equal({"Successfully saved."}, lstMessages.ToArray())
                Dim dsHeld As DataSet = CType(GetType(CalritroServices.Server).GetField("heldData", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oServer), DataSet)
                Dim drInsert As DataRow = dsHeld.Tables("ToBeInserted").Rows(0)
                ' The insert belongs to currency 3, not to the yen.
                Assert.Equal(3, CInt(drInsert("CurrencyID")))
                Assert.Equal(1.3D, CDec(drInsert("Rate")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The rate of the last currency listed, blanked in the grid, is refused on Save as any other.
    ''' </summary>
    <Fact>
    Public Sub CurrencyExchangeRates_TheLastCurrencysBlankedRateIsRefused()
        Dim dsServer As New DataSet("Server")
        Dim tblRates As DataTable = Table(dsServer, "tblCurrencyExchangeRatesToDispalyInGrid", "CurrencyID,CreatedEmployeeID,UpdatedEmployeeID", "Rate", "Name,UpdatedEmployeeName,History")
        For Each sDate As String In {"EffectiveDate", "UpdatedDate", "CreatedDate"}
            tblRates.Columns.Add(sDate, GetType(Date))
        Next
        tblRates.ExtendedProperties("Methods") = "CurrencyRatelist"
        tblRates.Rows.Add(2, 1, 1, 1.15D, "Euro", "Admin User", "History", Today, Today.AddDays(-3), Today.AddDays(-3))
        tblRates.Rows.Add(3, 1, 1, 1.25D, "Dollar", "Admin User", "History", Today.AddDays(-5), Today.AddDays(-5), Today.AddDays(-5))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using oMain As New Form, frm As New callarel.frmCurrencyExchangeRates
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.WindowState = FormWindowState.Normal
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvCurrency")
                ' Row 1 is the last currency listed.
                dgv.Rows(1).Cells("Rate").Value = DBNull.Value
                Application.DoEvents()
                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()

                Assert.Equal({"Rate cannot be blank."}, lstMessages.ToArray())
                Assert.DoesNotContain("CurrencyRateSave", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As a customer call starts a new external call-centre sale for its customer: the CV2/AVS
    ''' check of the customer's invoice address is saved with the order, and its result is handed
    ''' back to the sale screen, which shows the check done.
    ''' </summary>
    <Fact>
    Public Sub SaleExternalCallCentre_TheCv2AvsCheckIsSavedAndHandedBackToTheOrder()
        ' The blank sale schema the session caches at sign-in.
        Dim dsBlank As New DataSet
        Dim tblOrder As DataTable = Table(dsBlank, "tblSaleOrder", "SaleOrderID,CustomerID,ChannelID,SiteID,EmployeeID,SaleOrderStatusID,Cv2AvsCheckResultID,UpdatedEmployeeID,InvoiceAddressID,Cv2AvsApprovedID,IsCv2AvsCheckCompleted", "Total,TotalTax", "SaleOrderRef")
        tblOrder.Columns.Add("SaleDate", GetType(Date))
        Table(dsBlank, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity", "SellingPrice,Total")
        Dim tblCheck As DataTable = Table(dsBlank, "tblCv2AvsCheckResult", "Cv2AvsCheckResultID,CustomerID,Cv2AvsCheckResultTypeID,CreatedEmployeeID,UpdatedEmployeeID,CardTypeID", , "Reference,CardNumber,IssueNumber,SecurityCode,PostCode")
        tblCheck.Columns.Add("ValidFrom", GetType(Date))
        tblCheck.Columns.Add("ValidTo", GetType(Date))
        ' New check rows take IDs -1, -2 and so on.
        With tblCheck.Columns("Cv2AvsCheckResultID")
            .AutoIncrement = True
            .AutoIncrementSeed = -1
            .AutoIncrementStep = -1
        End With
        ' Clone copies the schema without rows, so the server starts with the same empty tables
        ' the session caches.
        Dim dsServer As DataSet = dsBlank.Clone()
        dsServer.DataSetName = "Server"
        dsServer.Tables("tblCv2AvsCheckResult").ExtendedProperties("Methods") = "SaleOrderDataList"
        ' Reference data: ID 1 of data type 8, named Passed; the result value 1 chosen below
        ' selects it.
        Table(dsServer, "tblReferenceData", "ID,DataType", , "Name").Rows.Add(1, 8, "Passed")
        Table(dsServer, "tblCardType", "CardTypeID", , "Name").Rows.Add(2, "Visa")
        ' The customer's addresses, as the sale lists them and as the check looks them up.
        Table(dsServer, "tblCustomerAddress", "AddressID", , "FullAddress").Rows.Add(10, "1 High St, Leeds")
        dsServer.Tables("tblCustomerAddress").ExtendedProperties("Methods") = "CustomerAddressList"
        Dim tblCheckAddress As DataTable = Table(dsServer, "tblAddressbyObjectType", "AddressID,Cv2AvsCheckResultID,UpdatedEmployeeID", , "DisplayAddress,PostCode")
        tblCheckAddress.ExtendedProperties("Methods") = "GetCv2AvsCheckLookUp"
        ' Address 10 with its postcode; the saved check takes its PostCode from this row.
        tblCheckAddress.Rows.Add(10, DBNull.Value, 1, "1 High St, Leeds", "LS1 1AA")
        dsServer.Tables("tblCardType").ExtendedProperties("Methods") = "GetCv2AvsCheckLookUp"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' The check's card details, a passed result, then Save; a check still open after that is closed.
        Dim oDialog As New Timer With {.Interval = 150}
        AddHandler oDialog.Tick, Sub()
                                     For Each frmCheck As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is callarel.frmCv2AvsCheck AndAlso f.Visible).ToList()
                                         ' When an "address " entry is already recorded, the check
                                         ' was still open after its Save; that is logged as "left
                                         ' open" and the form is closed, so the assertion below
                                         ' fails on the extra entry.
                                         If lstMessages.Any(Function(m) m.StartsWith("address ")) Then
                                             lstMessages.Add("left open")
                                             frmCheck.Close()
                                             Continue For
                                         End If
                                         ' lblAddress is looked up as a TextBox; its text is the
                                         ' customer's address.
                                         lstMessages.Add("address " & Control(Of TextBox)(frmCheck, "lblAddress").Text)
                                         Control(Of TextBox)(frmCheck, "txtRefernece").Text = "AUTH-77"
                                         Control(Of TextBox)(frmCheck, "txtNumber").Text = "4111111111111111"
                                         Control(Of TextBox)(frmCheck, "txtSecurityCode").Text = "123"
                                         ' Selects the Passed result.
                                         Control(Of ComboBox)(frmCheck, "cboResult").SelectedValue = 1
                                         Control(Of Button)(frmCheck, "btnSave").PerformClick()
                                     Next
                                 End Sub
        Try
            SignedIn(iPort)
            ' The cached blank schema that the sale screen builds its order from.
            cSession.dsSaleEmptyCache = dsBlank
            cSession.CompanyData = New DataSet
            Table(cSession.CompanyData, "tblCompany", "CompanyID").Columns.Add("UsePaymentIntegration", GetType(Boolean))
            cSession.CompanyData.Tables(0).Rows.Add(1, False)
            ' The site sells on the external call-centre channel (7) and has a default location.
            cSession.dsSiteChannels = New DataSet
            ' Site channel 7, active.
            Table(cSession.dsSiteChannels, "tblSiteChannel", "SiteChannelID,ChannelID,bActive").Rows.Add(1, 7, 1)
            cSession.LocationList = New DataSet
            Table(cSession.LocationList, "tblLocation", "LocationID,SiteID,IsActive,isDefault").Rows.Add(1, 1, 1, 1)
            Dim tblCustomer As DataTable = Table(New DataSet, "tblCustomer", "CustomerID", , "FirstName,LastName")
            Using oMain As New Form, frm As New callarel.frmSaleExternalCallCentre
                ' The form's default indexed property is given customer 4 and the new row; it is
                ' set before Show.
                frm(4, tblCustomer.Rows.Add(4, "Ann", "Smith")) = True
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()
                Application.DoEvents()
                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                Dim chkCv2Avs As CheckBox = Control(Of CheckBox)(frm, "chkCv2Avs")
                Assert.False(chkCv2Avs.Checked)

                oDialog.Start()
                Control(Of Button)(frm, "btnCv2AvsCheck").PerformClick()
                Application.DoEvents()
                ' Stopped at once, so it does not act on any form after this point.
                oDialog.Stop()

                ' Only the address entry was recorded, so the check closed itself on Save.
                Assert.Equal({"address 1 High St, Leeds"}, lstMessages.ToArray())
                Assert.Matches("GetCv2AvsCheckLookUp CountryID=\d+ ChannelID=1 iCusID=4 ", oLog.ToString())
                ' One order row and one check row are saved together.
                Assert.Contains("SaleOrderSave dsChanges=DataSet[tblSaleOrder(1),tblCv2AvsCheckResult(1)] ", oLog.ToString())
                Dim drSaved As DataRow = Common.oWS.SaleOrderDataList(1, "D1").Tables("tblCv2AvsCheckResult").Rows(0)
                ' Of the sixteen digits typed, the card number keeps only its last five, 11111;
                ' the security code is not kept, and the postcode comes from address 10.
                Assert.Equal({"AUTH-77", "11111", "", "LS1 1AA"}, {CStr(drSaved("Reference")), CStr(drSaved("CardNumber")), CStr(drSaved("SecurityCode")), CStr(drSaved("PostCode"))})
                Assert.Equal({4, 1}, {CInt(drSaved("CustomerID")), CInt(drSaved("Cv2AvsCheckResultTypeID"))})
                ' Handed back: the order shows its check.
                Assert.True(chkCv2Avs.Checked)
                frm.Close()
            End Using
        Finally
            oDialog.Dispose()
            oTimer.Dispose()
            cSession.dsSaleEmptyCache = Nothing
            cSession.CompanyData = Nothing
            cSession.dsSiteChannels = Nothing
            cSession.LocationList = Nothing
            cSession.ReferenceData = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' As the main window's Received Payment Batch button opens it: a cash batch of two payments
    ''' that add up to the batch total is validated; while one payment's customer is unknown it
    ''' cannot be posted, and once that customer is picked in the customer search the batch posts
    ''' one sales-ledger payment per customer under the batch reference.
    ''' </summary>
    <Fact>
    Public Sub ReceivedPaymentBatch_PostsOnePaymentPerCustomerOnceEveryCustomerIsKnown()
        Dim dsServer As New DataSet("Server")
        Dim tblCurrency As DataTable = Table(dsServer, "tblCurrency", "CurrencyID", , "Name,Symbol")
        tblCurrency.Columns.Add("bBaseCurrency", GetType(Boolean))
        tblCurrency.Rows.Add(1, "Pound", "£", True)
        ' An empty rate table.
        Table(dsServer, "tblCurrencyExchangeRatesToDispalyInGrid", "CurrencyID", "Rate").ExtendedProperties("Methods") = "CurrencyRatelist"
        Dim tblPayment As DataTable = Table(dsServer, "tblPayment", "PaymentID,PaymentMethodID,PaymentLedgerTypeID,PaymentTypeID,SiteID,WorkstationID,ShiftID,EmployeeID,CurrencyID,CreatedEmployeeID,CustomerID,IsRefund", "Amount,ExchangeRate,TotalAmountAllocated", "PaymentMethod,Reference,BatchReference,CurrencySymbol,ExternalReference,Comment")
        tblPayment.Columns.Add("PaymentDate", GetType(Date))
        ' No key, as the server sends it: a new payment's row is added before its ID is set.
        tblPayment.PrimaryKey = Nothing
        tblPayment.Columns("PaymentID").AllowDBNull = True
        ' The next reference the server hands out starts at 9001.
        Table(dsServer, "tblNextReference", "NextReference").Rows.Add(9001)
        ' The latest shift ID, 12, which each payment is expected to carry.
        Table(dsServer, "tblShift", "ShiftLastestIDSelect").Rows.Add(12)
        Dim tblFound As DataTable = Table(dsServer, "tblCustomerSearchAll", "CustomerID", , "CustomerReference,CustomerName")
        tblFound.ExtendedProperties("Methods") = "CustomerSearchAll"
        ' Customer 9, found by its reference C-9.
        tblFound.Rows.Add(9, "C-9", "Bay Phones")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        ' Picks the found customer in the customer search.
        Dim oDialog As New Timer With {.Interval = 150}
        AddHandler oDialog.Tick, Sub()
                                     For Each frmSearch As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is callarel.frmCustomerSearchAll AndAlso f.Visible).ToList()
                                         oDialog.Stop()
                                         Control(Of TextBox)(frmSearch, "txtSearch").Text = "C-9"
                                         Control(Of Button)(frmSearch, "btnSearch").PerformClick()
                                         Control(Of Button)(frmSearch, "btnSelect").PerformClick()
                                     Next
                                 End Sub
        Try
            SignedIn(iPort)
            cSession.PaymentMethod = New DataSet
            Table(cSession.PaymentMethod, "tblPaymentMethod", "PaymentMethodID", , "Name").Rows.Add(1, "Cash")
            Using oMain As New Form, frm As New callarel.frmReceivedPaymentBatch
                frm.SalestarOwner = oMain
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.True(lstMessages.Count = 0, String.Join(" | ", lstMessages))
                ' The only payment method in the session is chosen in advance.
                Assert.Equal("Cash", Control(Of ComboBox)(frm, "cmbPaymentMethod").Text)

                ' The batch and its two payments, typed in the grid: the second customer's reference is not known.
                Control(Of TextBox)(frm, "txtRefence").Text = "BATCH-1"
                ' Batch total 150.
                Control(Of callarel.CurrencyTextBox)(frm, "txtAmount").Text = "150.00"
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvPayment")
                ' The table behind the grid's DataView is edited directly.
                Dim tblLines As DataTable = CType(dgv.DataSource, DataView).Table
                ' The lines in place of the blank one the batch keeps for the next.
                tblLines.Rows.Clear()
                ' Two lines: 100 for known customer 4, and 50 for reference C-9? with customer ID
                ' 0, which is not yet known.
                For Each oLine In {New With {.Ref = "C-4", .ID = 4, .Name = "Main St Mobiles", .Amount = 100D}, New With {.Ref = "C-9?", .ID = 0, .Name = "", .Amount = 50D}}
                    Dim drLine As DataRow = tblLines.NewRow()
                    drLine("CustomerReference") = oLine.Ref
                    drLine("CustomerID") = oLine.ID
                    drLine("CustomerName") = oLine.Name
                    drLine("Amount") = oLine.Amount
                    tblLines.Rows.Add(drLine)
                    ' The grid's row added: the batch total still to allocate (Mono's grid shows no row added after its first).
                    frm.GetType().GetMethod("dgvPayment_RowsAdded", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {dgv, New DataGridViewRowsAddedEventArgs(tblLines.Rows.Count - 1, 1)})
                    Application.DoEvents()
                Next
                ' 150 minus 100 minus 50 leaves 0 to allocate.
                Assert.Equal(0D, CDec(Control(Of callarel.CurrencyTextBox)(frm, "txtAmount").Text))
                Dim btnValidate As Button = Control(Of Button)(frm, "btnValidate")
                Dim btnPost As Button = Control(Of Button)(frm, "btnPost")
                btnValidate.PerformClick()
                Application.DoEvents()
                Assert.Contains("ReceiveMakeBatchPaymentsValidate dsChanges=DataSet[tblPayment(2)] ", oLog.ToString())
                ' Post stays disabled while a line still has customer ID 0.
                Assert.False(btnPost.Enabled)

                ' The unknown customer picked with the row's search button, then validated again.
                oDialog.Start()
                ' Column 2 of row 1 holds that row's search button.
                frm.GetType().GetMethod("dgvPayment_CellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {dgv, New DataGridViewCellEventArgs(2, 1)})
                Application.DoEvents()
                ' The picked customer's name fills the row.
                Assert.Equal("Bay Phones", CStr(dgv.Rows(1).Cells("CustomerName").Value))
                btnValidate.PerformClick()
                Application.DoEvents()
                ' Every line now has a customer, so posting is enabled.
                Assert.True(btnPost.Enabled)
                Assert.Empty(lstMessages)

                btnPost.PerformClick()
                Application.DoEvents()
                Assert.Equal({"Payment details successfully saved."}, lstMessages.ToArray())
                Assert.Matches("ReceiveMakePayments dsPayments=DataSet\[tblPayment\(2\)\]", oLog.ToString())
                ' Sorted by CustomerID: 4, then 9.
                Dim arrPaid As DataRow() = Common.oWS.PaymentList(-1, "D1").Tables("tblPayment").Select("", "CustomerID")
                Assert.Equal({4, 9}, arrPaid.Select(Function(r) CInt(r("CustomerID"))).ToArray())
                Assert.Equal({100D, 50D}, arrPaid.Select(Function(r) CDec(r("Amount"))).ToArray())
                ' Each payment under the server's next reference.
                Assert.Equal({"9001", "9002"}, arrPaid.Select(Function(r) CStr(r("Reference"))).OrderBy(Function(sRef) sRef).ToArray())
                Assert.All(arrPaid, Sub(r)
                                        Assert.Equal({"BATCH-1", "Cash"}, {CStr(r("BatchReference")), CStr(r("PaymentMethod"))})
                                        ' Ledger type 1, method 1, not a refund, shift 12.
                                        Assert.Equal({1, 1, 0, 12}, {CInt(r("PaymentLedgerTypeID")), CInt(r("PaymentMethodID")), CInt(r("IsRefund")), CInt(r("ShiftID"))})
                                    End Sub)
                ' Ready for the next batch.
                Assert.Equal("", Control(Of TextBox)(frm, "txtRefence").Text)
                frm.Close()
            End Using
        Finally
            oDialog.Dispose()
            oTimer.Dispose()
            cSession.PaymentMethod = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A cheque batch: the payment is posted with the cheque number typed in its line.
    ''' </summary>
    <Fact>
    Public Sub ReceivedPaymentBatch_AChequeIsPostedWithItsNumber()
        Dim dsServer As New DataSet("Server")
        Dim tblCurrency As DataTable = Table(dsServer, "tblCurrency", "CurrencyID", , "Name,Symbol")
        tblCurrency.Columns.Add("bBaseCurrency", GetType(Boolean))
        tblCurrency.Rows.Add(1, "Pound", "£", True)
        Table(dsServer, "tblCurrencyExchangeRatesToDispalyInGrid", "CurrencyID", "Rate").ExtendedProperties("Methods") = "CurrencyRatelist"
        Dim tblPayment As DataTable = Table(dsServer, "tblPayment", "PaymentID,PaymentMethodID,PaymentLedgerTypeID,PaymentTypeID,SiteID,WorkstationID,ShiftID,EmployeeID,CurrencyID,CreatedEmployeeID,CustomerID,IsRefund", "Amount,ExchangeRate,TotalAmountAllocated", "PaymentMethod,Reference,BatchReference,CurrencySymbol,ExternalReference,Comment")
        tblPayment.Columns.Add("PaymentDate", GetType(Date))
        tblPayment.PrimaryKey = Nothing
        tblPayment.Columns("PaymentID").AllowDBNull = True
        Table(dsServer, "tblNextReference", "NextReference").Rows.Add(9001)
        Table(dsServer, "tblShift", "ShiftLastestIDSelect").Rows.Add(12)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.PaymentMethod = New DataSet
            Table(cSession.PaymentMethod, "tblPaymentMethod", "PaymentMethodID", , "Name").Rows.Add(2, "Cheque")
            Using oMain As New Form, frm As New callarel.frmReceivedPaymentBatch
                frm.SalestarOwner = oMain
                frm.Show()
                Application.DoEvents()
                ' The method is chosen by its text in the combo.
                Control(Of ComboBox)(frm, "cmbPaymentMethod").Text = "Cheque"
                Control(Of TextBox)(frm, "txtRefence").Text = "BATCH-2"
                Control(Of callarel.CurrencyTextBox)(frm, "txtAmount").Text = "100.00"
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvPayment")
                Dim tblLines As DataTable = CType(dgv.DataSource, DataView).Table
                tblLines.Rows.Clear()
                Dim drLine As DataRow = tblLines.NewRow()
                drLine("CustomerReference") = "C-4"
                drLine("CustomerID") = 4
                drLine("CustomerName") = "Main St Mobiles"
                drLine("Amount") = 100D
                ' CheuqeNo, spelt as the column is, holds the cheque number.
                drLine("CheuqeNo") = "100234"
                tblLines.Rows.Add(drLine)
                ' One row added at index 0.
                frm.GetType().GetMethod("dgvPayment_RowsAdded", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {dgv, New DataGridViewRowsAddedEventArgs(0, 1)})
                Control(Of Button)(frm, "btnValidate").PerformClick()
                Application.DoEvents()
                Control(Of Button)(frm, "btnPost").PerformClick()
                Application.DoEvents()
                Assert.Equal({"Payment details successfully saved."}, lstMessages.ToArray())
                ' The server's ExternalReference holds the cheque number.
                Assert.Equal("100234", CStr(Common.oWS.PaymentList(-1, "D1").Tables("tblPayment").Rows(0)("ExternalReference")))
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            cSession.PaymentMethod = Nothing
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The dealer's comment search (frmDealer's Find), searching up with Match case ticked, skips an
    ''' occurrence in another letter case.
    ''' </summary>
    <Fact>
    Public Sub DealerCommentSearch_SearchingUpWithMatchCaseSkipsAnotherCase()
        ' Upper-case Apple at 0, lower-case apple at 6.
        Dim rtb As New RichTextBox With {.Text = "Apple apple"}
        Using oOwner As New Form
            oOwner.Controls.Add(rtb)
            oOwner.Show()
            ' Not in a Using block, because Close on a shown modeless form also disposes it.
            Dim frm As New callarel.frmSearchTest(rtb)
            frm.CalritroOwner = oOwner
            frm.Show()
            CType(frm.Controls.Find("chkSearchUp", True)(0), CheckBox).Checked = True
            CType(frm.Controls.Find("chkMatchCase", True)(0), CheckBox).Checked = True
            frm.Controls.Find("txtSearchstr", True)(0).Text = "Apple"
            ' PerformClick runs the search at once, so no DoEvents is needed.
            CType(frm.Controls.Find("btnOK", True)(0), Button).PerformClick()
            ' Start 0: the lower-case match at 6, which comes first when searching up, was
            ' skipped.
            Assert.Equal(0, rtb.SelectionStart)
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The dealer's comment search, searching up for a whole word: "cat" inside "concatenate" is
    ''' passed over for the word "cat" before it.
    ''' </summary>
    <Fact>
    Public Sub DealerCommentSearch_SearchingUpForAWholeWordPassesOverAPartOfAWord()
        ' "cat" at index 0, and again inside concatenate at index 7.
        Dim rtb As New RichTextBox With {.Text = "cat concatenate"}
        Using oOwner As New Form
            oOwner.Controls.Add(rtb)
            oOwner.Show()
            Dim frm As New callarel.frmSearchTest(rtb)
            frm.CalritroOwner = oOwner
            frm.Show()
            CType(frm.Controls.Find("chkSearchUp", True)(0), CheckBox).Checked = True
            CType(frm.Controls.Find("chkMatchWholeWord", True)(0), CheckBox).Checked = True
            frm.Controls.Find("txtSearchstr", True)(0).Text = "cat"
            CType(frm.Controls.Find("btnOK", True)(0), Button).PerformClick()
            ' Searching up from the end reaches index 7 first; a whole-word search must pass over
            ' it and land on 0.
            Assert.Equal(0, rtb.SelectionStart)
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The dealer's comment search, searching up for a whole word that the text holds only as a part of
    ''' "cats", three letters from its start: nothing is found, and the search ends.
    ''' </summary>
    <Fact>
    Public Sub DealerCommentSearch_SearchingUpForAWholeWordThatIsOnlyAPartEnds()
        ' "cat" at index 3 is followed by an s, so it is not a whole word.
        Dim rtb As New RichTextBox With {.Text = "go cats"}
        Using oOwner As New Form
            oOwner.Controls.Add(rtb)
            oOwner.Show()
            Dim frm As New callarel.frmSearchTest(rtb)
            frm.CalritroOwner = oOwner
            frm.Show()
            CType(frm.Controls.Find("chkSearchUp", True)(0), CheckBox).Checked = True
            CType(frm.Controls.Find("chkMatchWholeWord", True)(0), CheckBox).Checked = True
            frm.Controls.Find("txtSearchstr", True)(0).Text = "cat"
            CType(frm.Controls.Find("btnOK", True)(0), Button).PerformClick()
            ' Nothing was selected as "cat".
            Assert.NotEqual("cat", rtb.SelectedText)
            frm.Close()
        End Using
    End Sub

End Class
